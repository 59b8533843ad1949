''' <summary>The defaults a new salary change takes: the employee's latest KPI, completion level and decision code (from the latest row of LoadID_DT).</summary>
Partial Public Class bit2QTrTangGiamLuong
    Public Function getKPI_CN(ByVal ID_DT As Integer) As Object
        Return GiaTriMoiNhat(ID_DT, "KPI_CN")
    End Function

    Public Function getMUC_DH(ByVal ID_DT As Integer) As Object
        Return GiaTriMoiNhat(ID_DT, "MUC_DH")
    End Function

    Public Function getMa_QDDC(ByVal ID_DT As Integer) As Object
        Return GiaTriMoiNhat(ID_DT, "Ma_QDDC")
    End Function

    Private Function GiaTriMoiNhat(ByVal ID_DT As Integer, ByVal column As String) As Object
        Dim dt As DataTable = LoadID_DT(ID_DT)
        If dt Is Nothing OrElse dt.Rows.Count = 0 OrElse Not dt.Columns.Contains(column) Then Return DBNull.Value
        Return dt.Rows(dt.Rows.Count - 1)(column)
    End Function
End Class
