''' <summary>
''' Names of the columns and parameters that bit2NhanSuNghiHuu reads and sends, one constant per name.
''' </summary>
Partial Public Class bit2NhanSuNghiHuu
    Private NotInheritable Class T
        Public Const ID_BP As String = "ID_BP"
        Public Const ID_DT As String = "ID_DT"
        Public Const SO_QD As String = "SO_QD"
        Public Const NGAY_QD As String = "NGAY_QD"
        Public Const NGAY_NGHI As String = "NGAY_NGHI"
        Public Const THANG_TC As String = "THANG_TC"
        Public Const GHI_CHU As String = "GHI_CHU"
    End Class
End Class
