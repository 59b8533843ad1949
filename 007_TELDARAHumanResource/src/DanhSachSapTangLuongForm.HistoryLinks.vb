' Adds event handlers to a form that shows employee rows in the GrList grid. Every history link
' label routes its click to GotoQuaTrinh, which reads the selected row's ID_HOSO, ID and ID_QD and
' opens the detail form matched to the clicked link. The date calendar's selection feeds the
' from/to boxes. The print button passes those same two values to a report viewer, and the browse
' button reloads the grid through LoadData.
Imports TELDARA.Report
Imports TELDARA.Report.Common

Partial Public Class DanhSachSapTangLuongForm
    Inherits TELDARA.CoreLib.FormBase16


    Private m_add_flag As Integer = 0
    Private m_edit_flag As Integer = 0
    Private m_save_flag As Integer = 0
    Private m_delete_flag As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Every link handler below forwards only the sender. GotoQuaTrinh chooses the target form from
    ''' the sender's Tag, so a handler's own name has no effect on which form opens.
    ''' </summary>
    Private Sub lnkQTPC_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQTPC.LinkClicked
        GotoQuaTrinh(sender)
    End Sub
    Private Sub lnkQTBHXH_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQTBHXH.LinkClicked
        GotoQuaTrinh(sender)
    End Sub
    Private Sub lnkQTKL_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQTKL.LinkClicked
        GotoQuaTrinh(sender)
    End Sub

    Private Sub lnkQTNP_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQTNP.LinkClicked
        GotoQuaTrinh(sender)
    End Sub
    Private Sub lnkQTKSK_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQTKSK.LinkClicked
        GotoQuaTrinh(sender)
    End Sub
    Private Sub lnkQTDT_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQTDT.LinkClicked
        GotoQuaTrinh(sender)
    End Sub

    Private Sub lnkQHMR_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQHMR.LinkClicked
        GotoQuaTrinh(sender)
    End Sub
    Private Sub lnkQTL_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQuatrinhTanggiamLuong.LinkClicked
        GotoQuaTrinh(sender)
    End Sub
    Private Sub lnkQTTHL_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQTTC.LinkClicked
        GotoQuaTrinh(sender)
    End Sub
    Private Sub lnkQTBD_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQTTCap.LinkClicked
        GotoQuaTrinh(sender)
    End Sub

    Private Sub lnkQTKT_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQTHDLD.LinkClicked
        GotoQuaTrinh(sender)
    End Sub
    Private Sub lnkQTTKTV_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQuaTrinhCongTac.LinkClicked
        GotoQuaTrinh(sender)
    End Sub

    ''' <summary>
    ''' Validates the grid selection first and then opens one detail form for that row. A click with
    ''' no data rows, or a row whose ID_HOSO is 0, shows an alert and opens nothing.
    ''' </summary>
    Public Sub GotoQuaTrinh(ByVal sender As Object)
        Dim strTag As String
        Dim IDHoso As Integer, iID As Integer, iID_QD As Integer
        Dim frm As Object

        ' Fixed rows are header rows, so this subtraction counts data rows. For example, 1 header
        ' row with Rows.Count = 1 leaves 0 data rows, which triggers the alert.
        If GrList.Rows.Count - GrList.Rows.Fixed = 0 Then
            Fx.Alert("Danh sách không có dữ liệu!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End If

        IDHoso = 0
        ' A Row value of -1 means no row is selected, and IDHoso then stays 0.
        If GrList.Row <> -1 AndAlso GrList.Rows.Count - GrList.Rows.Fixed > 0 Then
            IDHoso = CInt(GrList(GrList.Row, "ID_HOSO"))
        End If
        If IDHoso = 0 Then
            Fx.Alert("Chưa chọn hồ sơ nhân viên!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End If

        iID = CInt(GrList(GrList.Row, "ID"))
        iID_QD = CInt(GrList(GrList.Row, "ID_QD"))

        frm = Nothing
        ' Matching uses the Tag text rather than the control reference. If two links carried the
        ' same Tag, the first matching Case would win.
        strTag = sender.Tag.ToString()

        Select Case strTag
            Case CStr(lnkQuaTrinhCongTac.Tag)
                frm = New QuaTrinhCongTacForm
            Case CStr(lnkQuatrinhTanggiamLuong.Tag)
                frm = New QuaTrinhLuongForm
            Case CStr(lnkQTHDLD.Tag)
                frm = New QuaTrinhHopDongForm
            Case CStr(lnkQTTC.Tag)
                frm = New QuaTrinhThuyenChuyenForm
            Case CStr(lnkQTTCap.Tag)
                frm = New QuaTrinhThangGiamCapForm
            Case CStr(lnkQTNP.Tag)
                frm = New QuaTrinhNghiPhepForm
            Case CStr(lnkQTKL.Tag)
                frm = New QuaTrinhKyLuatForm
            Case CStr(lnkQTDT.Tag)
                frm = New QuaTrinhDaoTaoForm
            Case CStr(lnkQTPC.Tag)
                frm = New QuaTrinhPhuCapForm
            Case CStr(lnkQTKSK.Tag)
                frm = New QuaTrinhKhamSucKhoeForm
            Case CStr(lnkQHMR.Tag)
                frm = New QuanHeMoRongForm
            Case CStr(lnkQTBHXH.Tag)
                frm = New QuaTrinhBHXHForm
        End Select

        If frm IsNot Nothing Then
            ' frm is typed Object, so these property assignments bind at runtime. Each form
            ' created above must expose IDHoso, ID_QD and ID members.
            frm.IDHoso = IDHoso
            frm.ID_QD = iID_QD
            frm.ID = iID
            ' The current form is passed as the second argument, alongside the new detail form.
            FormHelper.ShowForm(frm, Me)
        End If

    End Sub


    Private Sub dNgay_HD_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dNgay_HD.Validating
        ' Copies the calendar's selected range into the from/to fields. These fields are what
        ' btnIn_Click reads when it prints.
        txtDateFrom.Value = dNgay_HD.SelectionRange.Start
        txtDateTo.Value = dNgay_HD.SelectionEnd
    End Sub

    Private Sub btnDuyet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDuyet.Click
        LoadData()
    End Sub

    Private Sub btnIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIn.Click
        Me.Cursor = Cursors.WaitCursor
        ' The data source text is the procedure name followed by the two date values, each in
        ' single quotes. CDate parses the same two values for Tu_ngay and Den_ngay, so both fields
        ' must hold text that converts to a date.
        CrystalReportViewerTemplateForm.View(New frmBaoCao1() With {.strDataSource = "CHR_DanhSachNhanVienKyNiem '" & txtDateFrom.Value & "', '" & txtDateTo.Value & "'", _
                                                                    .Tu_ngay = CDate(txtDateFrom.Value), _
                                                                    .Den_ngay = CDate(txtDateTo.Value), _
                                                                    .Loai_bao_cao = "DanhSachNhanVienKyNiem"})
        ' Restores the normal cursor once the viewer call returns.
        Me.Cursor = Cursors.Default
    End Sub

End Class
