''' <summary>The staff photo under the names HoSoForm's photo save sets.</summary>
Partial Public Class bit2NhanSuAnhThe
    Public Function Add() As Integer
        Return Insert()
    End Function

    Public Function Save() As Integer
        Return Update()
    End Function
    Public Property ID_NhanVien As Integer
        Get
            Return ID_DT
        End Get
        Set(ByVal value As Integer)
            ID_DT = value
        End Set
    End Property
    Public Property DuongDan As String
        Get
            Return FILENAME
        End Get
        Set(ByVal value As String)
            FILENAME = value
        End Set
    End Property
    Public Property HinhAnh As Byte()
        Get
            Return ANH
        End Get
        Set(ByVal value As Byte())
            ANH = value
        End Set
    End Property
End Class
