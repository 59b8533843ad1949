''' <summary>
''' CheckQuaTrinhKhamSkBD: whether the employee's health-check history may be edited, which the
''' health-check form allows only for an employee with a labour contract (Exist_HDLD).
''' </summary>
Partial Public Class bit2QTrHDLD
    Public Function CheckQuaTrinhKhamSkBD(ByVal ID_DT As Integer) As Boolean
        Return Exist_HDLD(ID_DT)
    End Function
End Class

''' <summary>CheckExist: whether the employee has a labour contract (Exist_HDLD), as the work-history form calls it.</summary>
Partial Public Class bit2QTrHDLD
    Public Function CheckExist(ByVal ID_DT As Integer) As Boolean
        Return Exist_HDLD(ID_DT)
    End Function
End Class

''' <summary>DaKyHopDong: whether the employee has signed a labour contract (Exist_HDLD), as the allowance form calls it.</summary>
Partial Public Class bit2QTrHDLD
    Public Function DaKyHopDong(ByVal ID_DT As Integer) As Boolean
        Return Exist_HDLD(ID_DT)
    End Function
End Class
