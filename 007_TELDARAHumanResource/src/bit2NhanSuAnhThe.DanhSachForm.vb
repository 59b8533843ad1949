''' <summary>The staff photo under the names the staff list's photo piece sets.</summary>
Partial Public Class bit2NhanSuAnhThe
    Public Property ID_NhanSu As Integer
        Get
            Return ID_DT
        End Get
        Set(ByVal value As Integer)
            ID_DT = value
        End Set
    End Property

    Public Property TenFile As String
        Get
            Return FILENAME
        End Get
        Set(ByVal value As String)
            FILENAME = value
        End Set
    End Property

    Public Property AnhThe As Byte()
        Get
            Return ANH
        End Get
        Set(ByVal value As Byte())
            ANH = value
        End Set
    End Property

    Public Function AddNew() As Integer
        Return Insert()
    End Function
End Class
