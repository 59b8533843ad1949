''' <summary>
''' Subs and names the form's pieces call and no piece writes.
''' </summary>
Partial Public Class DanhSachSapTangLuongForm
    ''' <summary>The panel at the top of the form: the date filter.</summary>
    Private ReadOnly Property pnlHeader As Control
        Get
            Return grpFilter
        End Get
    End Property

    ''' <summary>
    ''' Applies the user's rights on the form (FormBase16.SetPermission); the header and the controls
    ''' after it are handed on in the same order.
    ''' </summary>
    Private Sub SetupForm(ByVal frm As Form, ByVal header As Control, ByVal b1 As Object, ByVal b2 As Object, ByVal b3 As Object, ByVal b4 As Object, ByVal b5 As Object, ByVal b6 As Object, ByVal b7 As Object, ByVal b8 As Object)
        Me.SetPermission(frm, b1, b2, b3, b4, b5, b6, b7, b8)
    End Sub

    ''' <summary>Shows a history form, whose ids the caller has set, beside its owner.</summary>
    Private NotInheritable Class FormHelper
        Public Shared Sub ShowForm(ByVal frm As Form, ByVal owner As Form)
            If owner.MdiParent IsNot Nothing Then
                frm.MdiParent = owner.MdiParent
                frm.Show()
            Else
                frm.Show(owner)
            End If
        End Sub
    End Class

    ''' <summary>The filter's search button is the one btnDuyet's code handles.</summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        btnDuyet = btnSearch
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>LoadData (btnDuyet) lists the pay rises again for the dates chosen.</summary>
    Public Overrides Function ActionLoadData() As Boolean
        Load_DanhSach()
        Return True
    End Function

    ''' <summary>Opens a report form (its source and dates set by the caller) as a dialog.</summary>
    Private NotInheritable Class CrystalReportViewerTemplateForm
        Public Shared Sub View(ByVal frm As Form)
            frm.ShowDialog()
        End Sub
    End Class
End Class
