''' <summary>The allowance record under the names HoSoForm's other-information tab reads and sets: add/save, the
''' allowance amounts under their long names, and the fields this record's table has no column for.</summary>
Partial Public Class bit2QTrPhuCap
    Public Function Add() As Integer
        Return Insert()
    End Function

    Public Function Save() As Integer
        Return Update()
    End Function
    Public Property ID_NhanSu As Integer
        Get
            Return ID_DT
        End Get
        Set(ByVal value As Integer)
            ID_DT = value
        End Set
    End Property
    Public Property NgayHieuLuc As Date
        Get
            Return NGAY_AD
        End Get
        Set(ByVal value As Date)
            NGAY_AD = value
        End Set
    End Property
    Public Property NgayTao As Date
        Get
            Return NGAY_AD
        End Get
        Set(ByVal value As Date)
            NGAY_AD = value
        End Set
    End Property
    Public Property PhuCapChucVu As Double
        Get
            Return PC_CVU
        End Get
        Set(ByVal value As Double)
            PC_CVU = value
        End Set
    End Property
    Public Property PC_CHUC_VU As Double
        Get
            Return PC_CVU
        End Get
        Set(ByVal value As Double)
            PC_CVU = value
        End Set
    End Property
    Public Property PhuCapTrachNhiem As Double
        Get
            Return PC_TRACH_NHIEM
        End Get
        Set(ByVal value As Double)
            PC_TRACH_NHIEM = value
        End Set
    End Property
    Public Property PhuCapDocHai As Double
        Get
            Return PC_DOC_HAI
        End Get
        Set(ByVal value As Double)
            PC_DOC_HAI = value
        End Set
    End Property
    Public Property PhuCapKhuVuc As Double
        Get
            Return PC_KHU_VUC
        End Get
        Set(ByVal value As Double)
            PC_KHU_VUC = value
        End Set
    End Property
    Public Property PhuCapThamNien As Double
        Get
            Return PC_TN
        End Get
        Set(ByVal value As Double)
            PC_TN = value
        End Set
    End Property
    Public Property PC_THAM_NIEN As Double
        Get
            Return PC_TN
        End Get
        Set(ByVal value As Double)
            PC_TN = value
        End Set
    End Property
    Public Property PhuCapVuotKhung As Double
        Get
            Return TN_VK
        End Get
        Set(ByVal value As Double)
            TN_VK = value
        End Set
    End Property
    Public Property PhuCapUuDai As Double
        Get
            Return PC_UDAI
        End Get
        Set(ByVal value As Double)
            PC_UDAI = value
        End Set
    End Property
    Public Property PhuCapDacBiet As Double
        Get
            Return PC_DAC_THU
        End Get
        Set(ByVal value As Double)
            PC_DAC_THU = value
        End Set
    End Property
    Public Property PhuCapThuHut As Double
        Get
            Return PC_THU_HUT
        End Get
        Set(ByVal value As Double)
            PC_THU_HUT = value
        End Set
    End Property
    Public Property PhuCapKhac As Double
        Get
            Return PC_KHAC
        End Get
        Set(ByVal value As Double)
            PC_KHAC = value
        End Set
    End Property
    ''' <summary>Kind, form, scale and step of the allowance, its coefficient and amount (no column holds them).</summary>
    Public Property ID_LoaiPhuCap As Integer
    Public Property ID_HinhThuc As Integer
    Public Property ID_Ngach As Integer
    Public Property ID_Bac As Integer
    Public Property HeSo As Double
    Public Property MucPhuCap As Double
    Public Property PhuCapLuuDong As Double
    Public Property PC_LUU_DONG As Double
    Public Property PC_DIEN_THOAI As Double
    Public Property PC_XANG_XE As Double
    Public Property PC_AN_TRUA As Double
    Public Property PC_NHA_O As Double
    Public Property HSL_CB As Double
    Public Property HSL_CV As Double
    Public Property HSL_KV As Double
    Public Property HSL_TN As Double
    Public Property HSL_DH As Double
End Class
