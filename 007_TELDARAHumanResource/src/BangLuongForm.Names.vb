''' <summary>
''' Names of the columns and parameters that BangLuongForm reads and sends, one constant per name.
''' </summary>
Partial Public Class BangLuongForm
    Private NotInheritable Class CN
        Public Const ID_BP As String = "ID_BP"
        Public Const TEN_BP As String = "TEN_BP"
    End Class
End Class
