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

        Const nhanSu As String = "Nhân sự"
        AddForm(nhanSu, "Danh sách nhân sự", Function() New HumanResource.DanhSachForm())
        AddForm(nhanSu, "Danh sách hết hạn hợp đồng", Function() New HumanResource.DanhSachHetHanHopDongForm())
        AddForm(nhanSu, "Danh sách sắp tăng lương", Function() New HumanResource.DanhSachSapTangLuongForm())
        AddForm(nhanSu, "Danh sách nghỉ việc", Function() New HumanResource.DanhSachNghiViecForm())
        AddForm(nhanSu, "Danh sách nghỉ hưu", Function() New HumanResource.DanhSachNghiHuuForm())
        AddForm(nhanSu, "Danh sách tuyển dụng", Function() New HumanResource.DanhSachTuyenDungForm())
        AddForm(nhanSu, "Đề nghị hưởng chế độ ốm đau", Function() New HumanResource.DanhSachDeNghiHuongCheDoOmDauForm())
        AddForm(nhanSu, "Danh sách điều chỉnh bảo hiểm", Function() New HumanResource.DanhSachDieuChinhBaoHiemForm())
        AddForm(nhanSu, "Danh sách nhận tạm ứng", Function() New HumanResource.DanhSachTamUngReportForm())
        AddForm(nhanSu, "Quá trình tạm ứng", Function() New HumanResource.QuaTrinhTamUngForm())
        AddForm(nhanSu, "Quá trình thai sản", Function() New HumanResource.QuaTrinhThaiSanForm())
        AddForm(nhanSu, "Hệ số lương (ngạch, bậc, phụ cấp)", Function() New HumanResource.HeSoLuongForm())
        AddForm(nhanSu, "Lịch nghỉ", Function() New HumanResource.LichNghiForm())

        Const danhMucNhanSu As String = "Danh mục nhân sự"
        AddForm(danhMucNhanSu, "Biên chế", Function() New HumanResource.frmBCHE())
        AddForm(danhMucNhanSu, "Cấp bậc", Function() New HumanResource.frmCBAC())
        AddForm(danhMucNhanSu, "Trình độ chuyên môn", Function() New HumanResource.frmCMON())
        AddForm(danhMucNhanSu, "Trình độ chính trị", Function() New HumanResource.frmCTRI())
        AddForm(danhMucNhanSu, "Chức vụ", Function() New HumanResource.frmCVU())
        AddForm(danhMucNhanSu, "Dân tộc", Function() New HumanResource.frmDTOC())
        AddForm(danhMucNhanSu, "Loại hợp đồng", Function() New HumanResource.frmHDONG())
        AddForm(danhMucNhanSu, "Tính chất hợp đồng", Function() New HumanResource.frmTCHAT_HD())
        AddForm(danhMucNhanSu, "Loại nghỉ phép", Function() New HumanResource.frmHRM_LoaiNP())
        AddForm(danhMucNhanSu, "Ngạch lương", Function() New HumanResource.frmHRM_Ngach())
        AddForm(danhMucNhanSu, "Bậc lương", Function() New HumanResource.frmLST_HRM_BacLuong())
        AddForm(danhMucNhanSu, "Loại hình đào tạo", Function() New HumanResource.frmLHDT())
        AddForm(danhMucNhanSu, "Loại đối tượng", Function() New HumanResource.frmLoaiDoiTuong())
        AddForm(danhMucNhanSu, "Ngoại ngữ", Function() New HumanResource.frmNNGU())
        AddForm(danhMucNhanSu, "Tin học", Function() New HumanResource.frmTHOC())
        AddForm(danhMucNhanSu, "Trình độ văn hóa", Function() New HumanResource.frmVHOA())
        AddForm(danhMucNhanSu, "Trường đào tạo", Function() New HumanResource.frmTDTAO())
        AddForm(danhMucNhanSu, "Tôn giáo", Function() New HumanResource.frmTGIAO())
        AddForm(danhMucNhanSu, "Quan hệ gia đình", Function() New HumanResource.frmQHE())
        AddForm(danhMucNhanSu, "Thành phần gia đình", Function() New HumanResource.frmTPGD())
        AddForm(danhMucNhanSu, "Thành phần bản thân", Function() New HumanResource.frmTPBT())
        AddForm(danhMucNhanSu, "Tỉnh thành phố", Function() New HumanResource.frmTINH())
        AddForm(danhMucNhanSu, "Phường/xã", Function() New HumanResource.frmPXA())
        AddForm(danhMucNhanSu, "Tỷ giá (nhân sự)", Function() New HumanResource.frmTy_Gia())

        Const luong As String = "Chấm công, lương, thuế, bảo hiểm"
        AddForm(luong, "Bảng chấm công", Function() New HumanResource.BangChamCongForm())
        AddForm(luong, "Thiết lập kỳ tính lương", Function() New HumanResource.frmThiet_lap_tinh_luong())
        AddForm(luong, "Tham số tính lương", Function() New HumanResource.ThamSoTinhLuongForm())
        AddForm(luong, "Công thức tính lương", Function() New HumanResource.CongThucTinhLuongForm())
        AddForm(luong, "Công thức lương bộ phận", Function() New HumanResource.frmCongThucLuong_BoPhan())
        AddForm(luong, "Sao chép trường dữ liệu tháng trước", Function() New HumanResource.frmCopy_PreviousMonth())
        AddForm(luong, "Đơn giá lương", Function() New HumanResource.frmDonGiaLuong_BP())
        AddForm(luong, "Khai báo hệ số lương", Function() New HumanResource.frmHeSoLuong())
        AddForm(luong, "Chi phí lương bộ phận", Function() New HumanResource.frmChiPhiLuong_BP())
        AddForm(luong, "Định mức thuế thu nhập cá nhân", Function() New HumanResource.DinhMucThueThuNhapForm())
        AddForm(luong, "Bảo hiểm xã hội, bảo hiểm y tế", Function() New HumanResource.frm_BHXH_BHYT())
        AddForm(luong, "Tổng hợp phiếu sản phẩm", Function() New HumanResource.frmDanhsachTongHopSP())
        AddForm(luong, "Báo cáo lương sản phẩm", Function() New HumanResource.frmBaoCaoLuongSP())
        AddForm(luong, "Doanh thu bộ phận", Function() New HumanResource.frmDoanhThu_BoPhan_HRM())

        Const baoCaoLuong As String = "Báo cáo lương"
        AddForm(baoCaoLuong, "Bảng kê phiếu lương", Function() New HumanResource.BangKeLuongReportForm())
        AddForm(baoCaoLuong, "Bảng lương", Function() New HumanResource.BangLuongReportForm())
        AddForm(baoCaoLuong, "Bảng lương (mẫu 1)", Function() New HumanResource.BangLuong1ReportForm())
        AddForm(baoCaoLuong, "Bảng lương chuyển khoản", Function() New HumanResource.BangLuongChuyenKhoanReportForm())
        AddForm(baoCaoLuong, "Tổng hợp thu nhập năm", Function() New HumanResource.TongHopThuNhapNamReportForm() With {.fTieude = "Tổng hợp thu nhập năm"})
        AddForm(baoCaoLuong, "Báo cáo lương nội vụ", Function() New HumanResource.frmBC_LuongNoiVu())
        AddForm(baoCaoLuong, "Tùy chọn báo cáo", Function() New HumanResource.frmReport_Options())
        AddForm(baoCaoLuong, "Từ điển mẫu báo cáo", Function() New HumanResource.Form2())
        AddForm(baoCaoLuong, "Mặc định xuất dữ liệu", Function() New HumanResource.frmSizable640x480())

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
