''' <summary>The relatives list of one employee and the relation kinds, under the names HoSoForm's relatives tab calls.</summary>
Partial Public Class bit2NhanSuQHGD
    Public Function Load_QHGD(ByVal ID_DT As Integer) As DataTable
        Return LoadQHGD(ID_DT)
    End Function

    Public Function GetData() As DataTable
        Return Get_Qhe()
    End Function
End Class
