' Lists employees whose labour contracts are about to expire, lets the user open a related history
' form for the selected row, and prints a report for a chosen date range. The GotoQuaTrinh method
' reads the employee, unit and contract ids from the selected grid row. It then picks a history
' form by matching the clicked link's Tag against each link's Name, and opens that form with the
' three ids already set. Every link click handler routes through GotoQuaTrinh. The calendar's
' selection fills the two date pickers, and the print button passes those same dates to the
' report.
Partial Public Class DanhSachHetHanHopDongForm
    Inherits TELDARA.CoreLib.FormBase16

    Private qp5df8bGKMf As Integer
    Private LRgdf0KVrdp As Integer
    Private J4pdfz1MqO8 As Integer
    Private JQJdegnQ1Qx As Integer

    Public Sub New()
        InitializeComponent()
        qp5df8bGKMf = 0
        LRgdf0KVrdp = 0
        J4pdfz1MqO8 = 0
        JQJdegnQ1Qx = 0
    End Sub

    ''' <summary>
    ''' Sender is late-bound, so its Tag is read at run time and must be non-null and must equal the
    ''' Name of one of the link labels.
    ''' </summary>
    Public Sub GotoQuaTrinh(sender As Object)
        ' Data rows are the total rows minus the fixed header rows. For example, with 1 fixed row
        ' and a Count of 1, there are 0 data rows, so the alert is shown and nothing opens.
        If grdHSNS.Rows.Count - grdHSNS.Rows.Fixed = 0 Then
            Fx.Alert("Nhân viên chưa tồn tại trong bảng Quá trình thăng giảm cấp. Vui lòng thêm quá trình thăng giảm cấp trước khi sử dụng thông tin trên các hợp đồng sắp hết hạn", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Exit Sub
        End If

        Dim nId As Integer = 0
        ' A Row of -1 means no row is selected, so nId stays 0. A row whose nvId is 0 also ends at
        ' the second alert.
        If grdHSNS.Row <> -1 Then
            If grdHSNS.Rows.Count - grdHSNS.Rows.Fixed > 0 Then
                nId = CInt(grdHSNS(grdHSNS.Row, "nvId"))
            End If
        End If

        If nId = 0 Then
            Fx.Alert("Nhân viên chưa tồn tại trong bảng Quá trình thăng giảm cấp. Vui lòng điều chỉnh thêm quá trình thăng cấp và cập nhật thông tin vào bảng Vị trí ngạch bậc!", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Exit Sub
        End If

        ' The unit and contract ids come from the same selected row as the employee id, so the
        ' opened form gets a consistent set of ids.
        Dim nDvId As Integer = CInt(grdHSNS(grdHSNS.Row, "dvId"))
        Dim nHdId As Integer = CInt(grdHSNS(grdHSNS.Row, "hdId"))
        Dim vFrmType As Object = Nothing
        ' If the Tag matches no link Name, vFrmType stays Nothing and the method ends without
        ' opening anything.
        Dim arg As String = sender.Tag.ToString()
        If arg = Me.lnkQuaTrinhCongTac.Name Then
            vFrmType = New QuaTrinhCongTacForm()
        ElseIf arg = Me.lnkQuatrinhTanggiamLuong.Name Then
            vFrmType = New QuaTrinhLuongForm()
        ElseIf arg = Me.lnkQTHDLD.Name Then
            vFrmType = New QuaTrinhHopDongForm()
        ElseIf arg = Me.lnkQTTC.Name Then
            vFrmType = New QuaTrinhThuyenChuyenForm()
        ElseIf arg = Me.lnkQTTCap.Name Then
            vFrmType = New QuaTrinhThangGiamCapForm()
        ElseIf arg = Me.lnkQTNP.Name Then
            vFrmType = New QuaTrinhNghiPhepForm()
        ElseIf arg = Me.lnkQTKL.Name Then
            vFrmType = New QuaTrinhKyLuatForm()
        ElseIf arg = Me.lnkQTDT.Name Then
            vFrmType = New QuaTrinhDaoTaoForm()
        ElseIf arg = Me.lnkQTPC.Name Then
            vFrmType = New QuaTrinhPhuCapForm()
        ElseIf arg = Me.lnkQTKSK.Name Then
            vFrmType = New QuaTrinhKhamSucKhoeForm()
        ElseIf arg = Me.lnkQHMR.Name Then
            vFrmType = New QuanHeMoRongForm()
        ElseIf arg = Me.lnkQTBHXH.Name Then
            vFrmType = New QuaTrinhBHXHForm()
        End If

        ' The three properties are set late-bound on Object, so each form type created above must
        ' expose NhanVienID, HopDongID and DonViID, or the call fails at run time. They are
        ' assigned before OpenFormHasIDParam_Ext so the form has its ids when it opens.
        If Not vFrmType Is Nothing Then
            vFrmType.NhanVienID = nId
            vFrmType.HopDongID = nHdId
            vFrmType.DonViID = nDvId
            Call OpenFormHasIDParam_Ext(vFrmType, Me)
        End If
    End Sub

#Region "Events"
    ''' <summary>
    ''' Each handler only forwards the clicked link. The matching form is chosen in GotoQuaTrinh
    ''' from that link's Tag.
    ''' </summary>
    Private Sub lnkQuaTrinhCongTac_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQuaTrinhCongTac.LinkClicked
        GotoQuaTrinh(sender)
    End Sub

    Private Sub lnkQuaTrinhHopDong_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQTHDLD.LinkClicked
        GotoQuaTrinh(sender)
    End Sub

    Private Sub lnkQuaTrinhPhuCap_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQTPC.LinkClicked
        GotoQuaTrinh(sender)
    End Sub

    Private Sub lnkQuaTrinhLuong_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQuatrinhTanggiamLuong.LinkClicked
        GotoQuaTrinh(sender)
    End Sub

    Private Sub lnkQuaTrinhDaoTao_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQTDT.LinkClicked
        GotoQuaTrinh(sender)
    End Sub

    Private Sub lnkQuaTrinhBHXH_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQTBHXH.LinkClicked
        GotoQuaTrinh(sender)
    End Sub

    Private Sub lnkQuaTrinhKyLuat_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQTKL.LinkClicked
        GotoQuaTrinh(sender)
    End Sub

    Private Sub lnkQuaTrinhNghiPhep_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQTNP.LinkClicked
        GotoQuaTrinh(sender)
    End Sub

    Private Sub lnkQuaTrinhKhamSucKhoe_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQTKSK.LinkClicked
        GotoQuaTrinh(sender)
    End Sub

    Private Sub lnkQHMR_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQHMR.LinkClicked
        GotoQuaTrinh(sender)
    End Sub

    Private Sub lnkQuaTrinhThuyenChuyen_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQTTC.LinkClicked
        GotoQuaTrinh(sender)
    End Sub

    Private Sub lnkQTThangGiamCap_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQTTCap.LinkClicked
        GotoQuaTrinh(sender)
    End Sub
#End Region

#Region "Methods"
    ''' <summary>
    ''' When the calendar loses focus, the start and end of its selection are copied into c1d_BD and
    ''' c1d_KT. The report uses those two values as its date range.
    ''' </summary>
    Private Sub dNgay_HD_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles dNgay_HD.Validating
        c1d_BD.Value = dNgay_HD.SelectionRange.Start
        c1d_KT.Value = dNgay_HD.SelectionEnd
    End Sub

    ''' <summary>
    ''' ReleaseForm runs once the form has closed.
    ''' </summary>
    Private Sub DanhSachHetHanHopDongForm_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        Call ReleaseForm()
    End Sub

    Private Sub btnIn_Click(sender As Object, e As System.EventArgs) Handles btnIn.Click
        Me.Cursor = Cursors.WaitCursor
        ' Both dates are turned into text inside quotes in the exec string for
        ' rpt_ct_DanhSachHetHanHopDong. The same values are converted with CDate for Tu_ngay and
        ' Den_ngay, and Loai_bao_cao is fixed at "QT_SYLY".
        dt.OpenReportPlus(New frmBaoCao1 With {.strDataSource = "exec rpt_ct_DanhSachHetHanHopDong '" & c1d_BD.Value & "','" & c1d_KT.Value & "'", .Tu_ngay = CDate(c1d_BD.Value), .Den_ngay = CDate(c1d_KT.Value), .Loai_bao_cao = "QT_SYLY"})
        Me.Cursor = Cursors.Default
    End Sub

#End Region

End Class
