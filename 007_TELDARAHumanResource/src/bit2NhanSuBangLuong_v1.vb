' Holds one set of payroll values as instance fields, with no logic of its own. Each field starts
' at zero, or at an empty string for _GhiChu, so any calculation in the class begins from known
' values. Five fields are Integer and the rest but one are Decimal, which keeps amounts in base
' ten without the binary rounding of Double. The imported grid namespace lets members of the class
' name FlexGrid types without qualifying them.
Imports C1.Win.C1FlexGrid
Partial Public Class bit2NhanSuBangLuong_v1

    ''' <summary>
    ''' Like _TT further down, these Integer fields hold whole numbers only. Under Option Strict
    ''' Off, assigning a fractional value converts it with banker's rounding, so 2.5 becomes 2 and
    ''' 3.5 becomes 4. Under Option Strict On, the same assignment does not compile without an
    ''' explicit conversion.
    ''' </summary>
    Dim _NhanVienID As Integer = 0
    Dim _SoKyHieu As Integer = 0
    Dim _HeSo As Integer = 0
    Dim _CapBacTrongQuanDoi As Integer = 0
    ''' <summary>
    ''' From here each Decimal field starts at 0D, which is also the type's default. Decimal is a
    ''' value type, so these fields are never Nothing and sums over them need no null checks.
    ''' </summary>
    Dim _LuongNgay As Decimal = 0
    Dim _LuongCoBan As Decimal = 0
    Dim _LuongThoaThuan As Decimal = 0
    Dim _HeSoLuongChuyenMon As Decimal = 0
    Dim _LuongTruong As Decimal = 0
    Dim _PhuCapKiemNhiem As Decimal = 0
    Dim _PhuCapKhac As Decimal = 0
    Dim _PhuCapHoTro As Decimal = 0
    Dim _PhuCapTrachNhiem As Decimal = 0
    Dim _BHYT As Decimal = 0
    Dim _BHTN As Decimal = 0
    Dim _BHXH As Decimal = 0
    Dim _ThuNhapChiuThue As Decimal = 0
    Dim _TamUngKy1 As Decimal = 0
    Dim _TamUngKy2 As Decimal = 0
    Dim _SanPhamTinhThuong As Decimal = 0
    Dim _DonGiaSanPham As Decimal = 0
    ''' <summary>
    ''' Because these fields are Decimal, a fractional value such as 0.5 or 0.1 is stored exactly.
    ''' Adding 0.1 ten times gives exactly 1, which is not guaranteed with Double.
    ''' </summary>
    Dim _SoNgayCongChuanTrongThang As Decimal = 0
    Dim _SoNgayCongLamThucTe As Decimal = 0
    Dim _SoNgayChuaNhapNet As Decimal = 0
    Dim _CongThuongMaiBoSung As Decimal = 0
    Dim _ThaiSanNghiOm As Decimal = 0
    Dim _TreEm As Decimal = 0
    Dim _NghiHuongTroCap As Decimal = 0
    Dim _NghiKoLuong As Decimal = 0
    Dim _NghiNgayLe As Decimal = 0
    Dim _NghiCaNgay As Decimal = 0
    Dim _NghiViec As Decimal = 0
    Dim _CongThangChuan As Decimal = 0
    Dim _CongThangLamThucTe As Decimal = 0
    Dim _CanBoCongTac As Decimal = 0
    Dim _LamThemNgayThuong As Decimal = 0
    Dim _LamThemNgayThuongAn25 As Decimal = 0
    Dim _HSPCCo As Decimal = 0
    Dim _LamThemNgayLe As Decimal = 0
    Dim _LamThemNgayLeAn75 As Decimal = 0
    Dim _HSPCCh As Decimal = 0
    Dim _NghiTuNgay As Decimal = 0
    Dim _NghiDenNgay As Decimal = 0
    Dim _NghiHuong30LuongCB As Decimal = 0
    Dim _NghiHuong40LuongCB As Decimal = 0
    Dim _NghiHuong50LuongCB As Decimal = 0
    Dim _NghiHuong70LuongCB As Decimal = 0
    Dim _LuongSanPham As Decimal = 0
    Dim _BHXH_NguoiSuDung As Decimal = 0
    Dim _ThuongHoanThanhCongViecKhoan As Decimal = 0
    Dim _ThuongTraiPhieu As Decimal = 0
    Dim _TSHC As Decimal = 0
    Dim _PTTT As Decimal = 0
    Dim _CC_TBD As Decimal = 0
    Dim _GPS As Decimal = 0
    Dim _PCXD As Decimal = 0
    Dim _TraiPhieu As Decimal = 0
    Dim _PCDD As Decimal = 0
    Dim _ThuongHoanThanhCongViec As Decimal = 0
    Dim _HoTroTien_1Ngay As Decimal = 0
    Dim _HoTroTien_NghiNgayLe As Decimal = 0
    Dim _DienThoai_VanTay As Decimal = 0
    Dim _AnCa As Decimal = 0
    Dim _DongPhuc As Decimal = 0
    Dim _ChuyenPhuCap As Decimal = 0
    Dim _KiemMoi As Decimal = 0
    Dim _ATLD As Decimal = 0
    Dim _PCCao_ThoiVu As Decimal = 0
    Dim _ChamCong_TBDD As Decimal = 0
    Dim _TSKT_PCHV As Decimal = 0
    Dim _LoVoi As Decimal = 0
    Dim _DTDD As Decimal = 0
    Dim _TonKho As Decimal = 0
    Dim _CongNo As Decimal = 0
    Dim _Cuoc As Decimal = 0
    Dim _HoTro As Decimal = 0
    Dim _CacKhoanCongThem As Decimal = 0
    Dim _CacKhoanTru As Decimal = 0
    Dim _LuongTienVeHienTai As Decimal = 0
    Dim _LuongThang9 As Decimal = 0
    Dim _HoTro100N As Decimal = 0
    Dim _ThuongKD As Decimal = 0
    Dim _TraNoNganHang As Decimal = 0
    Dim _ThuNhapKhac As Decimal = 0
    Dim _TongThuNhap As Decimal = 0
    Dim _NoTamUng As Decimal = 0
    Dim _TienViVanTay As Decimal = 0
    Dim _CacKhoanKhauTru As Decimal = 0
    Dim _CacKhoanQuanHe As Decimal = 0
    Dim _ThucLanh As Decimal = 0
    Dim _GhiChuThamKhao As Decimal = 0
    Dim _LuongTanThuy As Decimal = 0
    Dim _CacKhoanTruPhaiChuyenTraNganHang As Decimal = 0
    Dim _LuongPhaiChuyenVeQueTruyLinh As Decimal = 0
    Dim _TongTienThucChuyenVeNganHang As Decimal = 0
    Dim _TongTienThucChuyenVeCacDiaPhuong As Decimal = 0
    Dim _TongTienThucChuyenVeQueTruyLinh As Decimal = 0
    Dim _LuongTienMat As Decimal = 0
    Dim _Ck_OTTN As Decimal = 0
    Dim _Tuan_Hoa_Huong As Decimal = 0
    ''' <summary>
    ''' Visual Basic accepts a name such as _1_Tuan because a leading underscore may be followed by
    ''' a digit. The underscore cannot be dropped, since an identifier may not begin with a digit.
    ''' </summary>
    Dim _1_Tuan As Decimal = 0
    Dim _2_Tuan As Decimal = 0
    Dim _3_Tuan As Decimal = 0
    Dim _4_Tuan As Decimal = 0
    Dim _5_Tuan As Decimal = 0
    Dim _P_UNC_NH As Decimal = 0
    Dim _P_UNC_QTL As Decimal = 0
    Dim _Nop_QTL As Decimal = 0
    Dim _TamUng_Ky2_Nop_QTL As Decimal = 0
    Dim _Khoan_Chi_Tien_May_Man As Decimal = 0
    Dim _Khoan_Bu_Ve_Sinh As Decimal = 0
    Dim _HoTro_NghiNguyen_Ngay As Decimal = 0
    Dim _Xay_Nha As Decimal = 0
    ''' <summary>
    ''' _GhiChu is the only String field and starts as "" rather than Nothing. Calling its instance
    ''' members, such as Length or Trim, before any assignment therefore does not throw a
    ''' NullReferenceException.
    ''' </summary>
    Dim _GhiChu As String = ""
    Dim _Nhan_Tien_UNC As Decimal = 0
    Dim _Khoan_Thu_Ho_NV_Khac As Decimal = 0
    Dim _Khoan_Chi_Ho_NV_Khac As Decimal = 0
    Dim _TongSoTien As Decimal = 0
    Dim _BaoVeSucKhoe As Decimal = 0
    Dim _LuongBaoHiem As Decimal = 0
    Dim _LuongThuViec As Decimal = 0
    Dim _PhuCapThuViec As Decimal = 0
    Dim _TongCong As Decimal = 0
    Dim _PhuCapXangXe As Decimal = 0
    Dim _PhuCapNhaO As Decimal = 0
    Dim _PhuCapDienThoai As Decimal = 0
    Dim _ThuongLe As Decimal = 0
    Dim _ThuongTet As Decimal = 0
    Dim _ThueTNCN As Decimal = 0
    Dim _KinhPhiCongDoan As Decimal = 0
    Dim _DoanPhi As Decimal = 0
    Dim _TienPhat As Decimal = 0
    ''' <summary>
    ''' _TT is an Integer placed among Decimal fields. In arithmetic with Decimal values it widens
    ''' to Decimal without loss, but storing a Decimal result back into it needs a narrowing
    ''' conversion.
    ''' </summary>
    Dim _TT As Integer = 0
    Dim _LuongThang13 As Decimal = 0
    Dim _ThuongNangSuat As Decimal = 0
    Dim _PhuCapDocHai As Decimal = 0
    Dim _PhuCapCaDem As Decimal = 0
    Dim _LamThemCaDem As Decimal = 0
    Dim _TienAnGiuaCa As Decimal = 0
    Dim _HoTroDiLai As Decimal = 0
    Dim _HoTroNhaTro As Decimal = 0
    Dim _GiamTruGiaCanh As Decimal = 0
    ''' <summary>
    ''' A class-level Dim declares a Private field, so only the class's own members can read or
    ''' change these values.
    ''' </summary>
    Dim _GiamTruBanThan As Decimal = 0
End Class
