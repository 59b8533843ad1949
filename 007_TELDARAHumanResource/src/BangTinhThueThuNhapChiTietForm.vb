' Partial form class that keeps working objects, a table field and two fixed decimal amounts, and
' builds its designer controls on construction.
Partial Public Class BangTinhThueThuNhapChiTietForm

    Private _objBangTinhtinhThueThuNhap As bit2NhanSuBangTinhThueThuNhap = New bit2NhanSuBangTinhThueThuNhap()
    Private _objBangTinhtinhThueThuNhapChiTiet As bit2NhanSuBangTinhThueThuNhapChiTiet = New bit2NhanSuBangTinhThueThuNhapChiTiet()
    Private _dtbBangTinhThueThuNhapChiTiet As DataTable

    ''' <summary>
    ''' Instance fields, so each new form starts with these two amounts.
    ''' </summary>
    Private _thueNTBTDuocGiamTruGiaCanh As Decimal = 9000000D
    Private _thueNTBTDuocGiamTrucBanThan As Decimal = 3600000D
    Private _thueNTBTToResoveBeforeUpdate As bit2NhanSuBangTinhThueThuNhap = New bit2NhanSuBangTinhThueThuNhap()
    Private _bangLuongToResoveBeforeUpdate As bit2NhanSuBangLuong = New bit2NhanSuBangLuong()

    ''' <summary>
    ''' Controls exist only after InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

End Class
