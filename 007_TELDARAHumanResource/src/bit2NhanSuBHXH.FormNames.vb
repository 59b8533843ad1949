''' <summary>The insurance-book record under the names QuaTrinhBHXHForm reads and sets.</summary>
Partial Public Class bit2NhanSuBHXH
    Public Sub LoadData(ByVal dr As DataRow)
        ImportFromDR(dr)
    End Sub

    Public Sub Clear()
        ResetValue()
    End Sub

    ''' <summary>The date the book was filled in (NGAY_BHXH).</summary>
    Public Property BHXH_NgayDienVaoSo As DateTime
        Get
            Return NGAY_BHXH
        End Get
        Set(ByVal value As DateTime)
            NGAY_BHXH = value
        End Set
    End Property

    ''' <summary>The date social insurance was applied for (NGAY_BATDAU).</summary>
    Public Property BHXH_DeNghiNgay As DateTime
        Get
            Return NGAY_BATDAU
        End Get
        Set(ByVal value As DateTime)
            NGAY_BATDAU = value
        End Set
    End Property

    ''' <summary>The date health insurance was applied for (NGAY_BHYT).</summary>
    Public Property BHYT_DeNghiNgay As DateTime
        Get
            Return NGAY_BHYT
        End Get
        Set(ByVal value As DateTime)
            NGAY_BHYT = value
        End Set
    End Property

    ''' <summary>The place of medical registration (ID_TRAM).</summary>
    Public Property NoiDangKyKCB As Int32
        Get
            Return ID_TRAM
        End Get
        Set(ByVal value As Int32)
            ID_TRAM = value
        End Set
    End Property

    ''' <summary>1 when the book has been issued (CO_DONG_BH).</summary>
    Public Property CoCapSoBHXH As Int32
        Get
            Return CO_DONG_BH
        End Get
        Set(ByVal value As Int32)
            CO_DONG_BH = value
        End Set
    End Property
End Class
