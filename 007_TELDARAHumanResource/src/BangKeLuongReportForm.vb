' Lets the user pick a date range and an employee, then opens a preview of the report defined in
' RptThuLaoHoaHong.xml. The employee picker resolves typed text through bit2NhanSuHoSo.SelectList
' and fills the name box from the matched row. Both report buttons first call LayDieuKien, which
' writes the filter into the shared sWhere field. That field is then handed to the report as its
' source, so it must be rebuilt before each preview.
Imports TELDARA.Report.Common
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Public Class BangKeLuongReportForm
    ''' <summary>
    ''' Handed to each SelectList lookup on the employee picker.
    ''' </summary>
    Private NguoiDung As DataTable
#Region " CONSTRUCTOR "
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
#End Region

#Region " EVENTS "

    ''' <summary>
    ''' F12 and F2 run the two report buttons and Escape closes the form. Any other key is passed to
    ''' Fx.HandleNextTAB.
    ''' </summary>
    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F12
                btnOK_Click(Me.btnOK, e)
            Case Keys.F2
                btnThueThuNhap_Click(Me.btnThueThuNhap, e)
            Case Keys.Escape
                btnClose_Click(Me.btnClose, e)
            Case Else
                TELDARA.CoreLib.Fx.HandleNextTAB(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' Both date pickers start at today, so an untouched form covers a single-day range.
    ''' </summary>
    Private Sub BangKeLuongReportForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Me.c1dTU_THANG.Value = DateTime.Today
        Me.c1dDEN_NGAY.Value = DateTime.Today
    End Sub

    Private Sub c1ddMA_DT_ModalButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddMA_DT.ModalButtonClick
        Dim o As New bit2NhanSuHoSo
        o.SelectList(Me, sender, NguoiDung, MADT_NAME, MADT_SAVE, Nothing, False)
    End Sub

    ''' <summary>
    ''' Clearing the text resets Tag to 0, which LayDieuKien treats as no employee filter.
    ''' </summary>
    Private Sub c1ddMA_DT_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddMA_DT.Validated
        If sender.Text = "" Then
            sender.Tag = 0
            Me.txtTEN_DT.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Passing the typed value makes SelectList look for a matching row. A match fills the employee
    ''' name, and no match cancels validation so focus stays on the picker.
    ''' </summary>
    Private Sub c1ddMA_DT_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles c1ddMA_DT.Validating
        If sender.Text <> "" Then
            Dim _dr As DataRow
            Dim o As New bit2NhanSuHoSo
            _dr = o.SelectList(Me, sender, NguoiDung, MADT_NAME, MADT_SAVE, sender.Value, False)
            If _dr IsNot Nothing Then
                Me.txtTEN_DT.Text = CStr(_dr.Item(HOTENDT_NAME))
            Else
                ' Hides the control's own error text while the cancel still blocks the focus
                ' change.
                sender.ErrorInfo.ShowErrorMessage = False
                e.Cancel = True
            End If
        End If

    End Sub

#End Region
    ''' <summary>
    ''' Written only by LayDieuKien and read by both report buttons.
    ''' </summary>
    Dim sWhere As String = ""
    ''' <summary>
    ''' Rebuilds sWhere from scratch, using the formatted start and end dates twice. The employee
    ''' key from Tag is appended only when it is nonzero.
    ''' </summary>
    Private Sub LayDieuKien()
        sWhere = "" & TIL(Me.c1dTU_THANG.Value) & "" & TIL(Me.c1dDEN_NGAY.Value) & "" & "" & TIL(Me.c1dTU_THANG.Value) & "" & TIL(Me.c1dDEN_NGAY.Value) & ""
        If DataHelper.GetValue(Me.c1ddMA_DT.Tag, 0) <> 0 Then sWhere &= "" & Me.c1ddMA_DT.Tag
        sWhere &= ""
    End Sub


    Private Sub btnThueThuNhap_Click(sender As Object, e As EventArgs) Handles btnThueThuNhap.Click
        Try
            ' An empty employee code stops here with a message before any filter is built.
            If Me.c1ddMA_DT.Text = "" Then
                Fx.Alert(msg1000100, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                Exit Sub
            Else
                Cursor = Cursors.WaitCursor
            End If
            Call LayDieuKien()
            Dim frm As New ReportsClass
            frm.DefinitionFile = App.ReportFolder & "RptThuLaoHoaHong.xml"
            frm.Name = "BC Tổng hợp tiền thu nhập của nhân viên "
            frm.ReportSource = sWhere
            ' The cursor is restored before the preview opens, and the Catch restores it too if
            ' any step fails.
            Cursor = Cursors.Default
            frm.ShowPreview(Me)
        Catch ex As Exception
            Cursor = Cursors.Default
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same steps as btnThueThuNhap_Click: check the employee, rebuild sWhere, then
    ''' preview RptThuLaoHoaHong.xml.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Try
            If Me.c1ddMA_DT.Text = "" Then
                Fx.Alert(msg1000100, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                Exit Sub
            Else
                Cursor = Cursors.WaitCursor
            End If
            Call LayDieuKien()
            Dim frm As New ReportsClass
            frm.DefinitionFile = App.ReportFolder & "RptThuLaoHoaHong.xml"
            frm.Name = "BC Tổng hợp tiền thu nhập của nhân viên "
            frm.ReportSource = sWhere
            Cursor = Cursors.Default
            frm.ShowPreview(Me)
        Catch ex As Exception
            Cursor = Cursors.Default
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try

    End Sub
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
