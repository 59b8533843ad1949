''' <summary>
''' Names of the columns and parameters that bit1LoaiDaoDuc reads and sends, one constant per name.
''' </summary>
Partial Public Class bit1LoaiDaoDuc
    Private NotInheritable Class SQLParam
        Public Const ID_DDUC As String = "ID_DDUC"
        Public Const ExID_DDUC As String = "ExID_DDUC"
        Public Const MA_DDUC As String = "MA_DDUC"
        Public Const TEN_DDUC As String = "TEN_DDUC"
    End Class
    Private NotInheritable Class FN
        Public Const ID_DDUC As String = "ID_DDUC"
        Public Const MA_DDUC As String = "MA_DDUC"
        Public Const TEN_DDUC As String = "TEN_DDUC"
    End Class
End Class
