''' <summary>
''' The staff member's work status as the staff lists set it (TrangThai, also read as Status), and
''' Save, which writes the record (Update).
''' </summary>
Partial Public Class bit2NhanSuHoSo
    Public Property TrangThai As Integer

    Public Property Status As Integer
        Get
            Return TrangThai
        End Get
        Set(ByVal value As Integer)
            TrangThai = value
        End Set
    End Property

    Public Function Save() As Integer
        Return Update()
    End Function
End Class
