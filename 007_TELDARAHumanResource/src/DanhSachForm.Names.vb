''' <summary>
''' Names of the columns and parameters that DanhSachForm reads and sends, one constant per name:
''' the list's columns (spLoadDanhSach) and the department tree's key column (id).
''' </summary>
Partial Public Class DanhSachForm
    Private NotInheritable Class MyNames
        Public Const ID_BP As String = "id"
        Public Const ID As String = "ID_DT"
        Public Const Ma_NV As String = "MA_DT"
        Public Const Ho_Ten As String = "HO_TEN"
    End Class
End Class
