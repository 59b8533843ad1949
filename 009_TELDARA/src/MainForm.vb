Imports TELDARA.CoreLib

''' <summary>
''' The main window: one menu per part, each holding the part's forms that no other form opens.
''' </summary>
Public Class MainForm
    Inherits Form

    Private ReadOnly mMenu As New MenuStrip()
    Private ReadOnly mStatus As New StatusStrip()

    Public Sub New()
        Text = "TELDARA"
        Size = New Size(1024, 720)
        WindowState = FormWindowState.Maximized
        MainMenuStrip = mMenu
        Controls.Add(mMenu)
        Controls.Add(mStatus)
        mStatus.Items.Add(String.Format("{0} ({1}) - {2}", SessionHelper.UserFullName, SessionHelper.UserName, SessionHelper.TEN_DV))

        Const danhMuc As String = "Danh mục"
        AddForm(danhMuc, "Quốc gia", Function() New Dictionary.QuocGiaForm())
        AddForm(danhMuc, "Tỉnh/thành phố", Function() New Dictionary.TinhThanhPhoForm())
        AddForm(danhMuc, "Tiền tệ", Function() New Dictionary.TienTeForm())
        AddForm(danhMuc, "Tỷ giá", Function() New Dictionary.TyGiaForm())
        AddForm(danhMuc, "Đơn vị tính", Function() New Dictionary.DonViTinhForm())
        AddForm(danhMuc, "Kho", Function() New Dictionary.KhoForm())
        AddForm(danhMuc, "Nhóm thuế GTGT", Function() New Dictionary.NhomVATForm())
        AddForm(danhMuc, "Yếu tố chi phí", Function() New Dictionary.YeuToPhiForm())
        AddForm(danhMuc, "Kỳ kế toán", Function() New Dictionary.KyKeToanForm())
        AddForm(danhMuc, "Hệ thống tài khoản", Function() New Dictionary.TaiKhoanForm())
        AddForm(danhMuc, "Cây tài khoản", Function() New Dictionary.TaiKhoanTreeForm())
        AddForm(danhMuc, "Hàng hóa, vật tư, nguồn lực", Function() New Dictionary.NguonLucForm())

        Const baoCao As String = "Báo cáo"
        AddForm(baoCao, "Báo cáo", Function() New Report.Common.JReportForm())
        AddForm(baoCao, "Báo cáo (mẫu chung)", Function() New Report.Common.ReportFormBase())
        AddForm(baoCao, "Mẫu in chứng từ", Function() New Report.Common.MauInChungTuForm())
        AddForm(baoCao, "Tìm kiếm chứng từ", Function() New Report.Common.TimKiemChungTuForm())
        AddForm(baoCao, "Tổng hợp số liệu, khóa sổ", Function() New Report.Common.TongHopSoLieuForm())
        AddForm(baoCao, "Kiểm tra lỗi", Function() New Report.Common.KiemTraLoiForm())

        Const baoCaoNhanSu As String = "Báo cáo nhân sự"
        AddForm(baoCaoNhanSu, "Danh sách nhân sự", Function() New HumanRource.Report.frmNhanSuDanhSach_Report())
        AddForm(baoCaoNhanSu, "Danh bạ nhân sự", Function() New HumanRource.Report.frmReportNhanSuTongHop() With {.m_FormType = "00020"})
        AddForm(baoCaoNhanSu, "Nhân sự đến hạn bảo hiểm", Function() New HumanRource.Report.frmNhanSuDenHanBaoHiem_Report())
        AddForm(baoCaoNhanSu, "Nhân sự đến tuổi nghỉ hưu", Function() New HumanRource.Report.frmNhanSuDenTuoiNghiHuu_Report())
        AddForm(baoCaoNhanSu, "Thống kê theo độ tuổi", Function() New HumanRource.Report.frmNhanSuThongKeTheoDoTuoi_Report())
        AddForm(baoCaoNhanSu, "Thống kê theo sinh nhật", Function() New HumanRource.Report.frmNhanSuThongKeTheoSinhNhat_Report())
        AddForm(baoCaoNhanSu, "Chọn cột hiển thị", Function() New HumanRource.Report.frmHienThiBaoCaoDong())
    End Sub

    ''' <summary>Adds an item to the part's menu that creates the form and shows it.</summary>
    Private Sub AddForm(menu As String, caption As String, create As Func(Of Form))
        Dim top As ToolStripMenuItem = mMenu.Items.OfType(Of ToolStripMenuItem).FirstOrDefault(Function(m) m.Text = menu)
        If top Is Nothing Then
            top = New ToolStripMenuItem(menu)
            mMenu.Items.Add(top)
        End If
        top.DropDownItems.Add(caption, Nothing, Sub() create().Show())
    End Sub
End Class
