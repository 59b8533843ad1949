''' <summary>
''' Names of the columns and parameters that DanhSachForm reads and sends, one constant per name.
''' </summary>
Partial Public Class DanhSachForm
    Private NotInheritable Class MyNames
        Public Const ID_BP As String = "ID_BP"
        Public Const ID As String = "ID"
        Public Const Ma_NV As String = "Ma_NV"
        Public Const Ho_Ten As String = "Ho_Ten"
    End Class
End Class
