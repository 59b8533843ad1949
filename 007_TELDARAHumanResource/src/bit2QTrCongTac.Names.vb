''' <summary>
''' The fields under the names QuaTrinhCongTacForm sets them (employee, from/to dates, place, post,
''' work, note).
''' </summary>
Partial Public Class bit2QTrCongTac
    Public Property MaNhanVien As Integer
        Get
            Return ID_DT
        End Get
        Set(ByVal value As Integer)
            ID_DT = value
        End Set
    End Property

    Public Property TuNgay As Date
        Get
            Return TU_NGAY
        End Get
        Set(ByVal value As Date)
            TU_NGAY = value
        End Set
    End Property

    Public Property DenNgay As Date
        Get
            Return DEN_NGAY
        End Get
        Set(ByVal value As Date)
            DEN_NGAY = value
        End Set
    End Property

    Public Property NoiCongTac As String
        Get
            Return NOI_LAM_VIEC
        End Get
        Set(ByVal value As String)
            NOI_LAM_VIEC = value
        End Set
    End Property

    Public Property ChucVu As String
        Get
            Return CHUC_VU
        End Get
        Set(ByVal value As String)
            CHUC_VU = value
        End Set
    End Property

    Public Property CongViec As String
        Get
            Return CONG_VIEC
        End Get
        Set(ByVal value As String)
            CONG_VIEC = value
        End Set
    End Property

    Public Property GhiChu As String
        Get
            Return GHI_CHU
        End Get
        Set(ByVal value As String)
            GHI_CHU = value
        End Set
    End Property
End Class
