''' <summary>The health record under the names HoSoForm's pieces read and set.</summary>
Partial Public Class bit2NhanSuSucKhoe
    Public Property id As Integer
        Get
            Return ID_DT
        End Get
        Set(ByVal value As Integer)
            ID_DT = value
        End Set
    End Property
    Public Property txtGhiChu As String
        Get
            Return GHICHU
        End Get
        Set(ByVal value As String)
            GHICHU = value
        End Set
    End Property
    ''' <summary>Health grade, check-up count, state and conclusion (no column holds them).</summary>
    Public Property txtSucKhoe As Double
    Public Property txtKhamDinhKi As Double
    Public Property TinhTrang As String
    Public Property txtKetLuan As String
End Class
