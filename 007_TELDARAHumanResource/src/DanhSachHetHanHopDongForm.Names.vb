''' <summary>
''' Subs and names the form's pieces call and no piece writes.
''' </summary>
Partial Public Class DanhSachHetHanHopDongForm
    ''' <summary>The form's program code: its class name, the key its rights are stored under.</summary>
    Private ReadOnly Property ProgramID As String
        Get
            Return Me.GetType().Name
        End Get
    End Property

    ''' <summary>
    ''' Applies the user's rights on the form named by programId (FormBase16.SetPermission); the
    ''' controls after it are handed on in the same order.
    ''' </summary>
    Private Sub DanhSachNhanVienHetHanHDBC(ByVal frm As Form, ByVal programId As String, ByVal b1 As Object, ByVal b2 As Object, ByVal b3 As Object, ByVal b4 As Object, ByVal b5 As Object, ByVal b6 As Object, ByVal b7 As Object, ByVal b8 As Object)
        Me.SetPermission(frm, b1, b2, b3, b4, b5, b6, b7, b8)
    End Sub

    ''' <summary>Shows a history form, whose ids the caller has set, beside this one.</summary>
    Private Sub OpenFormHasIDParam_Ext(ByVal frm As Form, ByVal owner As Form)
        If owner.MdiParent IsNot Nothing Then
            frm.MdiParent = owner.MdiParent
            frm.Show()
        Else
            frm.Show(owner)
        End If
    End Sub

    ''' <summary>Frees the tables the form loaded, once it has closed.</summary>
    Private Sub ReleaseForm()
        If _dt IsNot Nothing Then _dt.Dispose()
        _dt = Nothing
    End Sub

    ''' <summary>Opens a report form (its source and dates set by the caller) as a dialog.</summary>
    Private NotInheritable Class dt
        Public Shared Sub OpenReportPlus(ByVal frm As Form)
            frm.ShowDialog()
        End Sub
    End Class
End Class

''' <summary>
''' The names the pieces read (DanhSachHetHanHopDongForm.Designer.vb) joined to the controls InitializeComponent builds (DanhSachHetHanHopDongForm.Layout.Designer.vb):
''' the list grid, the from/to dates, the calendar and the count label.
''' </summary>
Partial Public Class DanhSachHetHanHopDongForm
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        grdHSNS = c1w1dNgayHetHan
        c1d_BD = dtpFromDate
        c1d_KT = dtpToDate
        dNgay_HD = MonthCalendar1
        lblCount = lblDanhSach
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>The filter button under the dates lists the contracts again for the dates chosen.</summary>
    Private Sub btnFilter_Click(sender As Object, e As EventArgs) Handles btnFilter.Click
        BindingToGrid()
    End Sub
End Class
