''' <summary>
''' Column names of HRM_DonGiaLuongMem that clsHRM_DonGiaLuongMem sends as parameter names and reads
''' from rows and grid columns.
''' </summary>
Partial Public Class clsHRM_DonGiaLuongMem
    Private NotInheritable Class str
        Public Const prmID_DGLM As String = "ID_DGLM"
        Public Const prmNGAY_AP_DUNG As String = "NGAY_AP_DUNG"
        Public Const prmGIA_TRI As String = "GIA_TRI"
        Public Const prmID_BP As String = "ID_BP"
        Public Const prmGHI_CHU As String = "GHI_CHU"
    End Class
End Class
