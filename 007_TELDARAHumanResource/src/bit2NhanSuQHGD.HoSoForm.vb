''' <summary>The relatives list of one employee and the relation kinds, under the names HoSoForm's relatives tab calls.</summary>
Partial Public Class bit2NhanSuQHGD
    ''' <summary>The relatives tab reads the relation's name (TEN) as QHGD_TEN_QHGD.</summary>
    Public Function Load_QHGD(ByVal ID_DT As Integer) As DataTable
        Return RelationNameAs(LoadQHGD(ID_DT))
    End Function

    Public Function GetData() As DataTable
        Return RelationNameAs(Get_Qhe())
    End Function

    Private Shared Function RelationNameAs(ByVal dt As DataTable) As DataTable
        If dt.Columns.Contains("TEN") Then dt.Columns("TEN").ColumnName = "QHGD_TEN_QHGD"
        Return dt
    End Function
End Class
