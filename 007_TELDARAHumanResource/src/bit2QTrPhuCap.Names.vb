''' <summary>The record id under the name QuaTrinhPhuCapForm sets it.</summary>
Partial Public Class bit2QTrPhuCap
    Public Property ID As Integer
        Get
            Return ID_PC
        End Get
        Set(ByVal value As Integer)
            ID_PC = value
        End Set
    End Property
End Class
