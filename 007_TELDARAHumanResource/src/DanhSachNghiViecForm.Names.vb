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
End Class
