''' <summary>The insurance record under the names HoSoForm's other-information tab calls: add/save, filling
''' from a row, clearing, and the book's issuing place and end date (no column holds them).</summary>
Partial Public Class bit2NhanSuBHXH
    Public Function Add() As Integer
        Return Insert()
    End Function

    Public Function Save() As Integer
        Return Update()
    End Function
    Public Sub SetData(ByVal dr As DataRow)
        ImportFromDR(dr)
    End Sub

    Public Sub ClearData()
        ResetValue()
    End Sub

    Public Property NoiCapSo As String
    Public Property NgayKetThuc As DateTime
End Class
