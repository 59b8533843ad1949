''' <summary>
''' Names of the columns and parameters that DanhSachNghiViecForm reads and sends, one constant per name.
''' </summary>
Partial Public Class DanhSachNghiViecForm
    Private NotInheritable Class NGHIVIEC
        Public Const ID As String = "ID"
        Public Const HOTEN As String = "HOTEN"
        Public Const MANHANVIEN As String = "MANHANVIEN"
        Public Const LYDONGHI As String = "LYDONGHI"
        Public Const HEPNUGUI As String = "HEPNUGUI"
        Public Const SODIENTHOAI As String = "SODIENTHOAI"
        Public Const QTNL As String = "QTNL"
        Public Const CHECKED As String = "CHECKED"
    End Class
    Private NotInheritable Class NghiViecColumns
        Public NotInheritable Class Col
            Public Const ma_nv As String = "ma_nv"
            Public Const ho_ten As String = "ho_ten"
            Public Const NgayNghiViec As String = "NgayNghiViec"
            Public Const TuNgay As String = "TuNgay"
            Public Const Loaingaynghi As String = "Loaingaynghi"
            Public Const Noiphanphat As String = "Noiphanphat"
            Public Const TrangThai As String = "TrangThai"
        End Class
    End Class
End Class
