''' <summary>
''' Names of the columns and parameters that QuaTrinhPhuCapForm reads and sends, one constant per name.
''' </summary>
Partial Public Class QuaTrinhPhuCapForm
    Private NotInheritable Class SqlConstNames
        Public Const el_PhuCapCoBan As String = "el_PhuCapCoBan"
        Public Const el_TrachNhiem As String = "el_TrachNhiem"
        Public Const el_ChuyenCan As String = "el_ChuyenCan"
        Public Const el_SuPhuctap As String = "el_SuPhuctap"
        Public Const el_Kiemnhiem As String = "el_Kiemnhiem"
        Public Const el_CVQuantrong As String = "el_CVQuantrong"
        Public Const el_NghiemTrong As String = "el_NghiemTrong"
        Public Const el_ChucVuCapDanh As String = "el_ChucVuCapDanh"
        Public Const el_HetHan As String = "el_HetHan"
        Public Const el_ThuyenChuyenChucDanh As String = "el_ThuyenChuyenChucDanh"
        Public Const el_HieuSuat As String = "el_HieuSuat"
        Public Const el_HieuQua As String = "el_HieuQua"
        Public Const el_KeHoach As String = "el_KeHoach"
        Public Const el_CongCu As String = "el_CongCu"
        Public Const el_ThamNien As String = "el_ThamNien"
        Public Const el_Tochuc As String = "el_Tochuc"
        Public Const el_ViecKhac As String = "el_ViecKhac"
        Public Const el_Benngoai As String = "el_Benngoai"
        Public Const el_TroCapKinhDoanh As String = "el_TroCapKinhDoanh"
        Public Const el_NoCuPhaiThu As String = "el_NoCuPhaiThu"
        Public Const itm_NhomDanhMuc As String = "itm_NhomDanhMuc"
    End Class
End Class
