''' <summary>
''' Names of the columns and parameters that bit2NhanSuBHXH reads and sends, one constant per name.
''' </summary>
Partial Public Class bit2NhanSuBHXH
    Private NotInheritable Class GetName
        Public Const ID_BHXH As String = "ID_BHXH"
        Public Const ID_DT As String = "ID_DT"
        Public Const MA_BHXH As String = "MA_BHXH"
        Public Const NGAY_BHXH As String = "NGAY_BHXH"
        Public Const MA_BHYT As String = "MA_BHYT"
        Public Const NGAY_BHYT As String = "NGAY_BHYT"
        Public Const NGAY_BATDAU As String = "NGAY_BATDAU"
        Public Const GHI_CHU As String = "GHI_CHU"
        Public Const ID_TRAM As String = "ID_TRAM"
        Public Const DONG_BH As String = "DONG_BH"
    End Class
End Class
