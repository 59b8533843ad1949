''' <summary>
''' Names of the columns and parameters that bit2PSSanXuat_Class reads and sends, one constant per name.
''' </summary>
Partial Public Class bit2PSSanXuat_Class
    Private NotInheritable Class SQLFieldNames
        Public Const ID_PS As String = "ID_PS"
        Public Const SO_CT As String = "SO_CT"
        Public Const NGAY_CT As String = "NGAY_CT"
        Public Const ID_BP As String = "ID_BP"
        Public Const GHI_CHU As String = "GHI_CHU"
        Public Const PT_TINHLUONG As String = "PT_TINHLUONG"
    End Class
    Private NotInheritable Class SQLParamNames
        Public Const ID_PS As String = "ID_PS"
        Public Const SO_CT As String = "SO_CT"
        Public Const NGAY_CT As String = "NGAY_CT"
        Public Const ID_BP As String = "ID_BP"
        Public Const GHI_CHU As String = "GHI_CHU"
        Public Const PT_TINHLUONG As String = "PT_TINHLUONG"
        Public Const TU_NGAY As String = "TU_NGAY"
        Public Const DEN_NGAY As String = "DEN_NGAY"
    End Class
End Class
