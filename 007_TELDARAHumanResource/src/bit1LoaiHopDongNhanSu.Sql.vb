Partial Public Class bit1LoaiHopDongNhanSu
    ''' <summary>
    ''' The contract types as frmPrint_Options lists them (ID_LoaiHD, TenLoaiHD, LoaiHD).
    ''' </summary>
    Public Const SQL_PHAN_QUYEN As String = "SELECT ID_HDONG AS ID_LoaiHD, TEN_HDONG AS TenLoaiHD, MA_HDONG AS LoaiHD FROM bit1LoaiHopDongNhanSu ORDER BY MA_HDONG"
End Class
