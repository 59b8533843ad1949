''' <summary>KiemTraHopDong: whether the employee has a labour contract (Exist_HDLD), as the leave form calls it.</summary>
Partial Public Class bit2QTrHDLD
    Public Function KiemTraHopDong(ByVal ID_DT As Integer) As Boolean
        Return Exist_HDLD(ID_DT)
    End Function
End Class
