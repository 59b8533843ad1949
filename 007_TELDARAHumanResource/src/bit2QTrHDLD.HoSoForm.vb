''' <summary>Add/save of the labour-contract record under the names HoSoForm calls.</summary>
Partial Public Class bit2QTrHDLD
    Public Function Add() As Integer
        Return Insert()
    End Function

    Public Function Save() As Integer
        Return Update()
    End Function
End Class
