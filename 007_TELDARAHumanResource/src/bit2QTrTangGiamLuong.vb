' Holds a single salary-change record as a flat set of private fields, each exposed through a
' read/write property that simply returns or overwrites it. The parameterless constructor puts
' every field into a known neutral state: zero for numbers, False for flags, an empty string for
' text and Date.MinValue for dates. The other constructor copies each argument, in declaration
' order, straight into the field of the same name. No member computes, validates or links one
' value to another, so callers must keep related values, such as a flag and its rate, consistent
' themselves.
Partial Public Class bit2QTrTangGiamLuong

    Public Sub New()
        ' Runs the base constructor first, so the defaults below are applied to a fully
        ' constructed object.
        MyBase.New()
#Region " --- khởi tạo các biến --- "
        ' Identifier fields start at 0, so a fresh instance carries no key. Callers that treat 0
        ' as "not yet saved" depend on this default.
        _ID_QTTGL = 0
        _ID_DT = 0
        ' Date is a value type and cannot hold a null, so Date.MinValue serves as the "no date"
        ' value. Code checking whether a date was supplied must compare against Date.MinValue.
        _NGAY_TGL = Date.MinValue
        ' Text fields start as empty strings rather than Nothing. Reading SO_QD, NGUOI_KQD or
        ' GHI_CHU on a default instance can therefore be concatenated or measured without a null
        ' check.
        _SO_QD = ""
        _NGAY_KQD = Date.MinValue
        _NGUOI_KQD = ""
        _SO_THANG_XLL = 0
        _ID_BAC_LUONG = 0
        _ID_NGACH_LUONG = 0
        _ID_HE_SO_LUONG = 0
        ' Money and coefficient fields are Decimal and start at exactly 0. Sums built from a
        ' default instance therefore add nothing and carry no binary rounding error.
        _LUONG_CB = 0
        _HE_SO_LUONG = 0
        _MUC_LUONG = 0
        _PTR_LUONG = 0
        _HE_SO_PHU_CAP = 0
        _PC_TIEN_AN = 0
        _PC_DI_LAI = 0
        _PC_DIEN_THOAI = 0
        _PC_CHUC_VU = 0
        _PC_TRACH_NHIEM = 0
        _PC_KIEM_NHIEM = 0
        _PC_DOC_HAI = 0
        _PC_KHU_VUC = 0
        _PC_THU_HUT = 0
        _PC_THAM_NIEN = 0
        _PC_DAC_THU = 0
        _PC_CTP = 0
        _PC_UU_DAI = 0
        _PC_CHUYEN_CAN = 0
        _PC_DIEU_CHINH = 0
        _PC_NGOAI_GIO = 0
        _PC_CA1 = 0
        _PC_CA2 = 0
        _PC_CA3 = 0
        _PC_KHAC = 0
        _PHU_CAP1 = 0
        _PHU_CAP2 = 0
        _PHU_CAP3 = 0
        _PHU_CAP4 = 0
        _PHU_CAP5 = 0
        _PHU_CAP6 = 0
        _PHU_CAP7 = 0
        _PHU_CAP8 = 0
        _PHU_CAP9 = 0
        _TIEN_HO_TRO = 0
        ' Each Boolean flag here is paired with the Decimal field that follows it. Both start off,
        ' False and 0, but nothing in this class keeps them in step later. Setting a flag back to
        ' False does not reset its rate.
        _CO_BHXH = False
        _PTR_BHXH = 0
        _CO_BHYT = False
        _PTR_BHYT = 0
        _CO_BHTN = False
        _PTR_BHTN = 0
        _CO_KPCD = False
        _PTR_KPCD = 0
        _CO_THUE_TN = False
        _PTR_THUE_TN = 0
        _THUETN_GIAM_TRU_BAN_THAN = 0
        _THUETN_SO_NGUOI_PHU_THUOC = 0
        _THUETN_GIAM_TRU_PHU_THUOC = 0
        ' GHI_CHU is the last field initialised; every field in the private region has a matching
        ' default assignment in this block.
        _GHI_CHU = ""

#End Region
    End Sub

    ''' <summary>
    ''' Every parameter has exactly the same name as the field it fills. Many neighbouring
    ''' parameters share the Decimal type, so passing two of them in the wrong order still compiles
    ''' and silently stores each value in the other field. Named arguments at the call site avoid
    ''' this.
    ''' </summary>
    Public Sub New(ByVal _ID_QTTGL As Integer,
                   ByVal _ID_DT As Integer,
                   ByVal _NGAY_TGL As Date,
                   ByVal _SO_QD As String,
                   ByVal _NGAY_KQD As Date,
                   ByVal _NGUOI_KQD As String,
                   ByVal _SO_THANG_XLL As Integer,
                   ByVal _ID_BAC_LUONG As Integer,
                   ByVal _ID_NGACH_LUONG As Integer,
                   ByVal _ID_HE_SO_LUONG As Integer,
                   ByVal _LUONG_CB As Decimal,
                   ByVal _HE_SO_LUONG As Decimal,
                   ByVal _MUC_LUONG As Decimal,
                   ByVal _PTR_LUONG As Decimal,
                   ByVal _HE_SO_PHU_CAP As Decimal,
                   ByVal _PC_TIEN_AN As Decimal,
                   ByVal _PC_DI_LAI As Decimal,
                   ByVal _PC_DIEN_THOAI As Decimal,
                   ByVal _PC_CHUC_VU As Decimal,
                   ByVal _PC_TRACH_NHIEM As Decimal,
                   ByVal _PC_KIEM_NHIEM As Decimal,
                   ByVal _PC_DOC_HAI As Decimal,
                   ByVal _PC_KHU_VUC As Decimal,
                   ByVal _PC_THU_HUT As Decimal,
                   ByVal _PC_THAM_NIEN As Decimal,
                   ByVal _PC_DAC_THU As Decimal,
                   ByVal _PC_CTP As Decimal,
                   ByVal _PC_UU_DAI As Decimal,
                   ByVal _PC_CHUYEN_CAN As Decimal,
                   ByVal _PC_DIEU_CHINH As Decimal,
                   ByVal _PC_NGOAI_GIO As Decimal,
                   ByVal _PC_CA1 As Decimal,
                   ByVal _PC_CA2 As Decimal,
                   ByVal _PC_CA3 As Decimal,
                   ByVal _PC_KHAC As Decimal,
                   ByVal _PHU_CAP1 As Decimal,
                   ByVal _PHU_CAP2 As Decimal,
                   ByVal _PHU_CAP3 As Decimal,
                   ByVal _PHU_CAP4 As Decimal,
                   ByVal _PHU_CAP5 As Decimal,
                   ByVal _PHU_CAP6 As Decimal,
                   ByVal _PHU_CAP7 As Decimal,
                   ByVal _PHU_CAP8 As Decimal,
                   ByVal _PHU_CAP9 As Decimal,
                   ByVal _TIEN_HO_TRO As Decimal,
                   ByVal _CO_BHXH As Boolean,
                   ByVal _PTR_BHXH As Decimal,
                   ByVal _CO_BHYT As Boolean,
                   ByVal _PTR_BHYT As Decimal,
                   ByVal _CO_BHTN As Boolean,
                   ByVal _PTR_BHTN As Decimal,
                   ByVal _CO_KPCD As Boolean,
                   ByVal _PTR_KPCD As Decimal,
                   ByVal _CO_THUE_TN As Boolean,
                   ByVal _PTR_THUE_TN As Decimal,
                   ByVal _THUETN_GIAM_TRU_BAN_THAN As Decimal,
                   ByVal _THUETN_SO_NGUOI_PHU_THUOC As Decimal,
                   ByVal _THUETN_GIAM_TRU_PHU_THUOC As Decimal,
                   ByVal _GHI_CHU As String)
        ' Calls the base constructor before any field is copied, as the parameterless constructor
        ' does.
        MyBase.New()
        ' Me. is required on every line of this body. Inside the constructor an unqualified name
        ' such as _ID_QTTGL refers to the parameter, which shadows the field. Without Me. the
        ' assignment would copy the parameter onto itself and leave the field at its type default.
        Me._ID_QTTGL = _ID_QTTGL
        Me._ID_DT = _ID_DT
        Me._NGAY_TGL = _NGAY_TGL
        ' Strings are stored exactly as passed. A Nothing argument stays Nothing here, unlike the
        ' parameterless constructor, which guarantees an empty string.
        Me._SO_QD = _SO_QD
        Me._NGAY_KQD = _NGAY_KQD
        Me._NGUOI_KQD = _NGUOI_KQD
        Me._SO_THANG_XLL = _SO_THANG_XLL
        Me._ID_BAC_LUONG = _ID_BAC_LUONG
        Me._ID_NGACH_LUONG = _ID_NGACH_LUONG
        Me._ID_HE_SO_LUONG = _ID_HE_SO_LUONG
        ' LUONG_CB, HE_SO_LUONG and MUC_LUONG are taken independently from the arguments. The
        ' constructor never derives one from the others, so the caller decides whether they agree.
        Me._LUONG_CB = _LUONG_CB
        Me._HE_SO_LUONG = _HE_SO_LUONG
        Me._MUC_LUONG = _MUC_LUONG
        Me._PTR_LUONG = _PTR_LUONG
        Me._HE_SO_PHU_CAP = _HE_SO_PHU_CAP
        Me._PC_TIEN_AN = _PC_TIEN_AN
        Me._PC_DI_LAI = _PC_DI_LAI
        Me._PC_DIEN_THOAI = _PC_DIEN_THOAI
        Me._PC_CHUC_VU = _PC_CHUC_VU
        Me._PC_TRACH_NHIEM = _PC_TRACH_NHIEM
        Me._PC_KIEM_NHIEM = _PC_KIEM_NHIEM
        Me._PC_DOC_HAI = _PC_DOC_HAI
        Me._PC_KHU_VUC = _PC_KHU_VUC
        Me._PC_THU_HUT = _PC_THU_HUT
        Me._PC_THAM_NIEN = _PC_THAM_NIEN
        Me._PC_DAC_THU = _PC_DAC_THU
        Me._PC_CTP = _PC_CTP
        Me._PC_UU_DAI = _PC_UU_DAI
        Me._PC_CHUYEN_CAN = _PC_CHUYEN_CAN
        Me._PC_DIEU_CHINH = _PC_DIEU_CHINH
        Me._PC_NGOAI_GIO = _PC_NGOAI_GIO
        Me._PC_CA1 = _PC_CA1
        Me._PC_CA2 = _PC_CA2
        Me._PC_CA3 = _PC_CA3
        Me._PC_KHAC = _PC_KHAC
        Me._PHU_CAP1 = _PHU_CAP1
        Me._PHU_CAP2 = _PHU_CAP2
        Me._PHU_CAP3 = _PHU_CAP3
        Me._PHU_CAP4 = _PHU_CAP4
        Me._PHU_CAP5 = _PHU_CAP5
        Me._PHU_CAP6 = _PHU_CAP6
        Me._PHU_CAP7 = _PHU_CAP7
        Me._PHU_CAP8 = _PHU_CAP8
        Me._PHU_CAP9 = _PHU_CAP9
        Me._TIEN_HO_TRO = _TIEN_HO_TRO
        ' Flags and their paired rates are copied as given. For example, passing False with a rate
        ' of 8 keeps both values unchanged.
        Me._CO_BHXH = _CO_BHXH
        Me._PTR_BHXH = _PTR_BHXH
        Me._CO_BHYT = _CO_BHYT
        Me._PTR_BHYT = _PTR_BHYT
        Me._CO_BHTN = _CO_BHTN
        Me._PTR_BHTN = _PTR_BHTN
        Me._CO_KPCD = _CO_KPCD
        Me._PTR_KPCD = _PTR_KPCD
        Me._CO_THUE_TN = _CO_THUE_TN
        Me._PTR_THUE_TN = _PTR_THUE_TN
        Me._THUETN_GIAM_TRU_BAN_THAN = _THUETN_GIAM_TRU_BAN_THAN
        ' This value is declared Decimal in both the parameter and the field, so whatever Decimal
        ' the caller passes is kept unchanged.
        Me._THUETN_SO_NGUOI_PHU_THUOC = _THUETN_SO_NGUOI_PHU_THUOC
        Me._THUETN_GIAM_TRU_PHU_THUOC = _THUETN_GIAM_TRU_PHU_THUOC
        Me._GHI_CHU = _GHI_CHU
    End Sub

#Region " --- các thuộc tính riêng tư --- "
    ''' <summary>
    ''' Backing store for the public properties. Each field is read and written only through the
    ''' property with the same name minus the leading underscore, and through the two constructors.
    ''' </summary>
    Private _ID_QTTGL As Integer
    Private _ID_DT As Integer
    ''' <summary>
    ''' Date fields hold Date.MinValue until a real date is assigned by a constructor argument or a
    ''' setter.
    ''' </summary>
    Private _NGAY_TGL As Date
    Private _SO_QD As String
    Private _NGAY_KQD As Date
    Private _NGUOI_KQD As String
    Private _SO_THANG_XLL As Integer
    Private _ID_BAC_LUONG As Integer
    Private _ID_NGACH_LUONG As Integer
    Private _ID_HE_SO_LUONG As Integer
    Private _LUONG_CB As Decimal
    Private _HE_SO_LUONG As Decimal
    Private _MUC_LUONG As Decimal
    Private _PTR_LUONG As Decimal
    Private _HE_SO_PHU_CAP As Decimal
    Private _PC_TIEN_AN As Decimal
    Private _PC_DI_LAI As Decimal
    Private _PC_DIEN_THOAI As Decimal
    Private _PC_CHUC_VU As Decimal
    Private _PC_TRACH_NHIEM As Decimal
    Private _PC_KIEM_NHIEM As Decimal
    Private _PC_DOC_HAI As Decimal
    Private _PC_KHU_VUC As Decimal
    Private _PC_THU_HUT As Decimal
    Private _PC_THAM_NIEN As Decimal
    Private _PC_DAC_THU As Decimal
    Private _PC_CTP As Decimal
    Private _PC_UU_DAI As Decimal
    Private _PC_CHUYEN_CAN As Decimal
    Private _PC_DIEU_CHINH As Decimal
    Private _PC_NGOAI_GIO As Decimal
    Private _PC_CA1 As Decimal
    Private _PC_CA2 As Decimal
    Private _PC_CA3 As Decimal
    Private _PC_KHAC As Decimal
    Private _PHU_CAP1 As Decimal
    Private _PHU_CAP2 As Decimal
    Private _PHU_CAP3 As Decimal
    Private _PHU_CAP4 As Decimal
    Private _PHU_CAP5 As Decimal
    Private _PHU_CAP6 As Decimal
    Private _PHU_CAP7 As Decimal
    Private _PHU_CAP8 As Decimal
    Private _PHU_CAP9 As Decimal
    Private _TIEN_HO_TRO As Decimal
    ''' <summary>
    ''' These Boolean fields alternate with the Decimal fields they pair with. The order matches the
    ''' constructor's parameter order, which makes mismatches easier to spot when editing either
    ''' list.
    ''' </summary>
    Private _CO_BHXH As Boolean
    Private _PTR_BHXH As Decimal
    Private _CO_BHYT As Boolean
    Private _PTR_BHYT As Decimal
    Private _CO_BHTN As Boolean
    Private _PTR_BHTN As Decimal
    Private _CO_KPCD As Boolean
    Private _PTR_KPCD As Decimal
    Private _CO_THUE_TN As Boolean
    Private _PTR_THUE_TN As Decimal
    Private _THUETN_GIAM_TRU_BAN_THAN As Decimal
    Private _THUETN_SO_NGUOI_PHU_THUOC As Decimal
    Private _THUETN_GIAM_TRU_PHU_THUOC As Decimal
    Private _GHI_CHU As String
#End Region

    ''' <summary>
    ''' All properties follow one pattern: the getter returns the field and the setter overwrites
    ''' it. There is no validation, no range check and no change notification, so any Integer,
    ''' including negatives and 0, is accepted.
    ''' </summary>
    Public Property ID_QTTGL() As Integer
        Get
            Return _ID_QTTGL
        End Get
        Set(ByVal Value As Integer)
            _ID_QTTGL = Value
        End Set
    End Property

    Public Property ID_DT() As Integer
        Get
            Return _ID_DT
        End Get
        Set(ByVal Value As Integer)
            _ID_DT = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns Date.MinValue on a default instance that has never been given a date.
    ''' </summary>
    Public Property NGAY_TGL() As Date
        Get
            Return _NGAY_TGL
        End Get
        Set(ByVal Value As Date)
            _NGAY_TGL = Value
        End Set
    End Property

    ''' <summary>
    ''' May return an empty string on a default instance, but it returns Nothing if a caller assigns
    ''' Nothing through the setter or the full constructor.
    ''' </summary>
    Public Property SO_QD() As String
        Get
            Return _SO_QD
        End Get
        Set(ByVal Value As String)
            _SO_QD = Value
        End Set
    End Property

    Public Property NGAY_KQD() As Date
        Get
            Return _NGAY_KQD
        End Get
        Set(ByVal Value As Date)
            _NGAY_KQD = Value
        End Set
    End Property

    Public Property NGUOI_KQD() As String
        Get
            Return _NGUOI_KQD
        End Get
        Set(ByVal Value As String)
            _NGUOI_KQD = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored as an Integer, so any whole value, negative or zero included, passes through
    ''' unchanged.
    ''' </summary>
    Public Property SO_THANG_XLL() As Integer
        Get
            Return _SO_THANG_XLL
        End Get
        Set(ByVal Value As Integer)
            _SO_THANG_XLL = Value
        End Set
    End Property

    Public Property ID_BAC_LUONG() As Integer
        Get
            Return _ID_BAC_LUONG
        End Get
        Set(ByVal Value As Integer)
            _ID_BAC_LUONG = Value
        End Set
    End Property

    Public Property ID_NGACH_LUONG() As Integer
        Get
            Return _ID_NGACH_LUONG
        End Get
        Set(ByVal Value As Integer)
            _ID_NGACH_LUONG = Value
        End Set
    End Property

    Public Property ID_HE_SO_LUONG() As Integer
        Get
            Return _ID_HE_SO_LUONG
        End Get
        Set(ByVal Value As Integer)
            _ID_HE_SO_LUONG = Value
        End Set
    End Property

    ''' <summary>
    ''' Changing this value does not update MUC_LUONG. For example, set LUONG_CB to 1000000 and
    ''' HE_SO_LUONG to 2.34 on a default instance, and MUC_LUONG still reads 0 until it is assigned
    ''' itself.
    ''' </summary>
    Public Property LUONG_CB() As Decimal
        Get
            Return _LUONG_CB
        End Get
        Set(ByVal Value As Decimal)
            _LUONG_CB = Value
        End Set
    End Property

    Public Property HE_SO_LUONG() As Decimal
        Get
            Return _HE_SO_LUONG
        End Get
        Set(ByVal Value As Decimal)
            _HE_SO_LUONG = Value
        End Set
    End Property

    ''' <summary>
    ''' A stored value only. Its getter never recomputes it from LUONG_CB, HE_SO_LUONG or PTR_LUONG.
    ''' </summary>
    Public Property MUC_LUONG() As Decimal
        Get
            Return _MUC_LUONG
        End Get
        Set(ByVal Value As Decimal)
            _MUC_LUONG = Value
        End Set
    End Property

    ''' <summary>
    ''' Decimal keeps fractional values exact. For example, 0.1 assigned here reads back as exactly
    ''' 0.1 rather than a nearby binary approximation.
    ''' </summary>
    Public Property PTR_LUONG() As Decimal
        Get
            Return _PTR_LUONG
        End Get
        Set(ByVal Value As Decimal)
            _PTR_LUONG = Value
        End Set
    End Property

    ''' <summary>
    ''' Independent of HE_SO_LUONG. Neither setter reads or writes the other field.
    ''' </summary>
    Public Property HE_SO_PHU_CAP() As Decimal
        Get
            Return _HE_SO_PHU_CAP
        End Get
        Set(ByVal Value As Decimal)
            _HE_SO_PHU_CAP = Value
        End Set
    End Property

    ''' <summary>
    ''' This property and those below it store one amount each with no cross-checks. Totals across
    ''' them have to be summed by the caller.
    ''' </summary>
    Public Property PC_TIEN_AN() As Decimal
        Get
            Return _PC_TIEN_AN
        End Get
        Set(ByVal Value As Decimal)
            _PC_TIEN_AN = Value
        End Set
    End Property

    Public Property PC_DI_LAI() As Decimal
        Get
            Return _PC_DI_LAI
        End Get
        Set(ByVal Value As Decimal)
            _PC_DI_LAI = Value
        End Set
    End Property

    Public Property PC_DIEN_THOAI() As Decimal
        Get
            Return _PC_DIEN_THOAI
        End Get
        Set(ByVal Value As Decimal)
            _PC_DIEN_THOAI = Value
        End Set
    End Property

    Public Property PC_CHUC_VU() As Decimal
        Get
            Return _PC_CHUC_VU
        End Get
        Set(ByVal Value As Decimal)
            _PC_CHUC_VU = Value
        End Set
    End Property

    Public Property PC_TRACH_NHIEM() As Decimal
        Get
            Return _PC_TRACH_NHIEM
        End Get
        Set(ByVal Value As Decimal)
            _PC_TRACH_NHIEM = Value
        End Set
    End Property

    Public Property PC_KIEM_NHIEM() As Decimal
        Get
            Return _PC_KIEM_NHIEM
        End Get
        Set(ByVal Value As Decimal)
            _PC_KIEM_NHIEM = Value
        End Set
    End Property

    Public Property PC_DOC_HAI() As Decimal
        Get
            Return _PC_DOC_HAI
        End Get
        Set(ByVal Value As Decimal)
            _PC_DOC_HAI = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting this value affects no other field. Each allowance is stored only in its own field.
    ''' </summary>
    Public Property PC_KHU_VUC() As Decimal
        Get
            Return _PC_KHU_VUC
        End Get
        Set(ByVal Value As Decimal)
            _PC_KHU_VUC = Value
        End Set
    End Property

    ''' <summary>
    ''' Follows the same pass-through pattern as the properties before it. Whatever value is
    ''' assigned is exactly what the getter returns.
    ''' </summary>
    Public Property PC_THU_HUT() As Decimal
        Get
            Return _PC_THU_HUT
        End Get
        Set(ByVal Value As Decimal)
            _PC_THU_HUT = Value
        End Set
    End Property

End Class
