''' <summary>
''' Column names of HRM_DTHU_BP that clsHRM_Doanhthu_Bophan reads from a row.
''' </summary>
Partial Public Class clsHRM_Doanhthu_Bophan
    Private NotInheritable Class HRM_DTHU_BP
        Public Const ID_BP As String = "ID_BP"
        Public Const ID_DTHU As String = "ID_DTHU"
    End Class
End Class
