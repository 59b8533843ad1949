''' <summary>
''' The SQL text, column names and log texts clsHRM_CongThuc_TinhLuong_Main reads by key; they are
''' entries of My.Resources SQL.
''' </summary>
Partial Public Class clsHRM_CongThuc_TinhLuong_Main
    Private NotInheritable Class Languages
        Public Shared Function Resource(ByVal key As String) As String
            Return My.Resources.SQL.ResourceManager.GetString(key)
        End Function
    End Class
End Class
