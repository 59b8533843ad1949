''' <summary>
''' The unit column names that the human-resources forms (007) read under their own names.
''' </summary>
Partial Public Class DonViClass
    Public NotInheritable Class codeDonVi
        Public Const ID_DonVi As String = "ID_DV"
        Public Const fld_maso As String = "MA_DV"
        Public Const fld_Ten As String = "TEN_DV"
    End Class
End Class
