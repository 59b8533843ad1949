' Holds one record of 82 values keyed by ID_DT, THANG and NAM, and moves it between this object
' and the database by passing fixed command names to Db.LoadTable or Db.Execute. To store a
' record, a caller fills the properties and calls Insert or Update, which send every property as a
' parameter in one fixed order. To read one, Load runs the load command with the key and copies
' the first returned row into the properties through GETfromDR. Load, Delete and Exist take
' optional key arguments and use the object's own key property for any argument that is zero or
' negative, so setting the key properties first lets them be called with no arguments. Every
' database method catches its own exceptions: Exist returns False, Insert, Update and Delete
' return 0, LoadTable returns Nothing, and Load returns normally.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager

''' <summary>
''' Each value sits in a private backing field behind a plain property with no validation or change
''' notification. Any value, including a negative amount or a zero key, is accepted and later sent
''' to the database as it is.
''' </summary>
Public Class bit2NhanSuBangLuong1
    ''' <summary>
    ''' _ID_DT is one of the three key values. Load, Delete and Exist send it whenever their own
    ''' ID_DT argument is zero or negative, so it has to be set before those methods are called
    ''' without arguments.
    ''' </summary>
    Private _ID_DT As Integer

    ''' <summary>
    ''' Insert, Update and the key fallback in Load, Delete and Exist all read through this property
    ''' rather than the field, so the value current at call time is the one sent.
    ''' </summary>
    Public Property ID_DT() As Integer
        Get
            Return _ID_DT
        End Get
        Set(ByVal value As Integer)
            _ID_DT = value
        End Set
    End Property

    ''' <summary>
    ''' _THANG is the second key value and follows the same fallback rule as _ID_DT: an argument of
    ''' 0 means the value stored here is used.
    ''' </summary>
    Private _THANG As Integer

    Public Property THANG() As Integer
        Get
            Return _THANG
        End Get
        Set(ByVal value As Integer)
            _THANG = value
        End Set
    End Property

    ''' <summary>
    ''' _NAM is the third key value. Besides being sent as a parameter, it is appended to the log
    ''' text written by Insert, Update and Delete.
    ''' </summary>
    Private _NAM As Integer

    Public Property NAM() As Integer
        Get
            Return _NAM
        End Get
        Set(ByVal value As Integer)
            _NAM = value
        End Set
    End Property

    ''' <summary>
    ''' _ID_BP and _ID_CTHUC are not part of the key used by Load, Delete or Exist. They travel only
    ''' through Insert, Update, the full constructor and GETfromDR.
    ''' </summary>
    Private _ID_BP As Integer

    Public Property ID_BP() As Integer
        Get
            Return _ID_BP
        End Get
        Set(ByVal value As Integer)
            _ID_BP = value
        End Set
    End Property

    Private _ID_CTHUC As Integer

    Public Property ID_CTHUC() As Integer
        Get
            Return _ID_CTHUC
        End Get
        Set(ByVal value As Integer)
            _ID_CTHUC = value
        End Set
    End Property

    ''' <summary>
    ''' _TY_GIA is stored and persisted as given. Nothing in this class multiplies it into any other
    ''' amount.
    ''' </summary>
    Private _TY_GIA As Double

    Public Property TY_GIA() As Double
        Get
            Return _TY_GIA
        End Get
        Set(ByVal value As Double)
            _TY_GIA = value
        End Set
    End Property

    ''' <summary>
    ''' _MA_DT is read by GETfromDR with ToString, so a database null arrives here as an empty
    ''' string instead of leaving the previous value in place.
    ''' </summary>
    Private _MA_DT As String

    Public Property MA_DT() As String
        Get
            Return _MA_DT
        End Get
        Set(ByVal value As String)
            _MA_DT = value
        End Set
    End Property

    ''' <summary>
    ''' _HO_TEN follows the same rule as _MA_DT: GETfromDR always overwrites it, and a null column
    ''' becomes an empty string.
    ''' </summary>
    Private _HO_TEN As String

    Public Property HO_TEN() As String
        Get
            Return _HO_TEN
        End Get
        Set(ByVal value As String)
            _HO_TEN = value
        End Set
    End Property

    ''' <summary>
    ''' The four Boolean fields starting here are read back with CType to Boolean. Their columns
    ''' must hold values that convert to Boolean, and a null column leaves the current value
    ''' unchanged.
    ''' </summary>
    Private _LOAI_TIEN As Boolean

    Public Property LOAI_TIEN() As Boolean
        Get
            Return _LOAI_TIEN
        End Get
        Set(ByVal value As Boolean)
            _LOAI_TIEN = value
        End Set
    End Property

    Private _TINH_THUE As Boolean

    Public Property TINH_THUE() As Boolean
        Get
            Return _TINH_THUE
        End Get
        Set(ByVal value As Boolean)
            _TINH_THUE = value
        End Set
    End Property

    Private _CHECK_BHXH As Boolean

    Public Property CHECK_BHXH() As Boolean
        Get
            Return _CHECK_BHXH
        End Get
        Set(ByVal value As Boolean)
            _CHECK_BHXH = value
        End Set
    End Property

    Private _CHECK_BHYT As Boolean

    Public Property CHECK_BHYT() As Boolean
        Get
            Return _CHECK_BHYT
        End Get
        Set(ByVal value As Boolean)
            _CHECK_BHYT = value
        End Set
    End Property

    ''' <summary>
    ''' _MUC_LUONG, _LCB, _HE_SO_LUONG and _PTR_LUONG are independent Doubles. The class never
    ''' derives one from another or from the coefficient.
    ''' </summary>
    Private _MUC_LUONG As Double

    Public Property MUC_LUONG() As Double
        Get
            Return _MUC_LUONG
        End Get
        Set(ByVal value As Double)
            _MUC_LUONG = value
        End Set
    End Property

    Private _LCB As Double

    Public Property LCB() As Double
        Get
            Return _LCB
        End Get
        Set(ByVal value As Double)
            _LCB = value
        End Set
    End Property

    Private _HE_SO_LUONG As Double

    Public Property HE_SO_LUONG() As Double
        Get
            Return _HE_SO_LUONG
        End Get
        Set(ByVal value As Double)
            _HE_SO_LUONG = value
        End Set
    End Property

    Private _PTR_LUONG As Double

    Public Property PTR_LUONG() As Double
        Get
            Return _PTR_LUONG
        End Get
        Set(ByVal value As Double)
            _PTR_LUONG = value
        End Set
    End Property

    ''' <summary>
    ''' The seventeen PC_ fields from _PC_CV to _PC_KHAC are each stored, sent and read separately
    ''' under a parameter and a column of the same name. They occupy parameter indices 16 to 32.
    ''' </summary>
    Private _PC_CV As Double

    Public Property PC_CV() As Double
        Get
            Return _PC_CV
        End Get
        Set(ByVal value As Double)
            _PC_CV = value
        End Set
    End Property

    Private _PC_UD As Double

    Public Property PC_UD() As Double
        Get
            Return _PC_UD
        End Get
        Set(ByVal value As Double)
            _PC_UD = value
        End Set
    End Property

    Private _PC_TRN As Double

    Public Property PC_TRN() As Double
        Get
            Return _PC_TRN
        End Get
        Set(ByVal value As Double)
            _PC_TRN = value
        End Set
    End Property

    Private _PC_TH As Double

    Public Property PC_TH() As Double
        Get
            Return _PC_TH
        End Get
        Set(ByVal value As Double)
            _PC_TH = value
        End Set
    End Property

    Private _PC_DH As Double

    Public Property PC_DH() As Double
        Get
            Return _PC_DH
        End Get
        Set(ByVal value As Double)
            _PC_DH = value
        End Set
    End Property

    Private _PC_KV As Double

    Public Property PC_KV() As Double
        Get
            Return _PC_KV
        End Get
        Set(ByVal value As Double)
            _PC_KV = value
        End Set
    End Property

    Private _PC_DT As Double

    Public Property PC_DT() As Double
        Get
            Return _PC_DT
        End Get
        Set(ByVal value As Double)
            _PC_DT = value
        End Set
    End Property

    Private _PC_DC As Double

    Public Property PC_DC() As Double
        Get
            Return _PC_DC
        End Get
        Set(ByVal value As Double)
            _PC_DC = value
        End Set
    End Property

    Private _PC_CC As Double

    Public Property PC_CC() As Double
        Get
            Return _PC_CC
        End Get
        Set(ByVal value As Double)
            _PC_CC = value
        End Set
    End Property

    Private _PC_CTP As Double

    Public Property PC_CTP() As Double
        Get
            Return _PC_CTP
        End Get
        Set(ByVal value As Double)
            _PC_CTP = value
        End Set
    End Property

    Private _PC_TX As Double

    Public Property PC_TX() As Double
        Get
            Return _PC_TX
        End Get
        Set(ByVal value As Double)
            _PC_TX = value
        End Set
    End Property

    Private _PC_TC As Double

    Public Property PC_TC() As Double
        Get
            Return _PC_TC
        End Get
        Set(ByVal value As Double)
            _PC_TC = value
        End Set
    End Property

    Private _PC_TC3 As Double

    Public Property PC_TC3() As Double
        Get
            Return _PC_TC3
        End Get
        Set(ByVal value As Double)
            _PC_TC3 = value
        End Set
    End Property

    Private _PC_TG As Double

    Public Property PC_TG() As Double
        Get
            Return _PC_TG
        End Get
        Set(ByVal value As Double)
            _PC_TG = value
        End Set
    End Property

    Private _PC_NG As Double

    Public Property PC_NG() As Double
        Get
            Return _PC_NG
        End Get
        Set(ByVal value As Double)
            _PC_NG = value
        End Set
    End Property

    Private _PC_TN As Double

    Public Property PC_TN() As Double
        Get
            Return _PC_TN
        End Get
        Set(ByVal value As Double)
            _PC_TN = value
        End Set
    End Property

    Private _PC_KHAC As Double

    Public Property PC_KHAC() As Double
        Get
            Return _PC_KHAC
        End Get
        Set(ByVal value As Double)
            _PC_KHAC = value
        End Set
    End Property

    ''' <summary>
    ''' _TONG_PC is not computed from the PC_ fields anywhere in this class. It changes only when
    ''' this property is set or loaded, so editing a PC_ value leaves the stored total as it was.
    ''' </summary>
    Private _TONG_PC As Double

    Public Property TONG_PC() As Double
        Get
            Return _TONG_PC
        End Get
        Set(ByVal value As Double)
            _TONG_PC = value
        End Set
    End Property

    ''' <summary>
    ''' _PHEP_NAM and _PHEP_DA_NGHI are plain Doubles. No difference between them is computed or
    ''' checked, so a _PHEP_DA_NGHI larger than _PHEP_NAM is accepted.
    ''' </summary>
    Private _PHEP_NAM As Double

    Public Property PHEP_NAM() As Double
        Get
            Return _PHEP_NAM
        End Get
        Set(ByVal value As Double)
            _PHEP_NAM = value
        End Set
    End Property

    Private _PHEP_DA_NGHI As Double

    Public Property PHEP_DA_NGHI() As Double
        Get
            Return _PHEP_DA_NGHI
        End Get
        Set(ByVal value As Double)
            _PHEP_DA_NGHI = value
        End Set
    End Property

    ''' <summary>
    ''' _C1 starts sixteen numbered pairs, C1/T1 through C16/T16. Each pair stays adjacent in the
    ''' fields, in the constructor arguments, in the Insert and Update arrays (C at even indices 36
    ''' to 66, T at the next odd index) and in GETfromDR. Adding a pair means adding it in all of
    ''' these places and growing both parameter arrays.
    ''' </summary>
    Private _C1 As Double

    Public Property C1() As Double
        Get
            Return _C1
        End Get
        Set(ByVal value As Double)
            _C1 = value
        End Set
    End Property

    Private _T1 As Double

    Public Property T1() As Double
        Get
            Return _T1
        End Get
        Set(ByVal value As Double)
            _T1 = value
        End Set
    End Property

    Private _C2 As Double

    Public Property C2() As Double
        Get
            Return _C2
        End Get
        Set(ByVal value As Double)
            _C2 = value
        End Set
    End Property

    Private _T2 As Double

    Public Property T2() As Double
        Get
            Return _T2
        End Get
        Set(ByVal value As Double)
            _T2 = value
        End Set
    End Property

    Private _C3 As Double

    Public Property C3() As Double
        Get
            Return _C3
        End Get
        Set(ByVal value As Double)
            _C3 = value
        End Set
    End Property

    Private _T3 As Double

    Public Property T3() As Double
        Get
            Return _T3
        End Get
        Set(ByVal value As Double)
            _T3 = value
        End Set
    End Property

    Private _C4 As Double

    Public Property C4() As Double
        Get
            Return _C4
        End Get
        Set(ByVal value As Double)
            _C4 = value
        End Set
    End Property

    Private _T4 As Double

    Public Property T4() As Double
        Get
            Return _T4
        End Get
        Set(ByVal value As Double)
            _T4 = value
        End Set
    End Property

    Private _C5 As Double

    Public Property C5() As Double
        Get
            Return _C5
        End Get
        Set(ByVal value As Double)
            _C5 = value
        End Set
    End Property

    Private _T5 As Double

    Public Property T5() As Double
        Get
            Return _T5
        End Get
        Set(ByVal value As Double)
            _T5 = value
        End Set
    End Property

    Private _C6 As Double

    Public Property C6() As Double
        Get
            Return _C6
        End Get
        Set(ByVal value As Double)
            _C6 = value
        End Set
    End Property

    Private _T6 As Double

    Public Property T6() As Double
        Get
            Return _T6
        End Get
        Set(ByVal value As Double)
            _T6 = value
        End Set
    End Property

    Private _C7 As Double

    Public Property C7() As Double
        Get
            Return _C7
        End Get
        Set(ByVal value As Double)
            _C7 = value
        End Set
    End Property

    Private _T7 As Double

    Public Property T7() As Double
        Get
            Return _T7
        End Get
        Set(ByVal value As Double)
            _T7 = value
        End Set
    End Property

    Private _C8 As Double

    Public Property C8() As Double
        Get
            Return _C8
        End Get
        Set(ByVal value As Double)
            _C8 = value
        End Set
    End Property

    Private _T8 As Double

    Public Property T8() As Double
        Get
            Return _T8
        End Get
        Set(ByVal value As Double)
            _T8 = value
        End Set
    End Property

    Private _C9 As Double

    Public Property C9() As Double
        Get
            Return _C9
        End Get
        Set(ByVal value As Double)
            _C9 = value
        End Set
    End Property

    Private _T9 As Double

    Public Property T9() As Double
        Get
            Return _T9
        End Get
        Set(ByVal value As Double)
            _T9 = value
        End Set
    End Property

    Private _C10 As Double

    Public Property C10() As Double
        Get
            Return _C10
        End Get
        Set(ByVal value As Double)
            _C10 = value
        End Set
    End Property

    Private _T10 As Double

    Public Property T10() As Double
        Get
            Return _T10
        End Get
        Set(ByVal value As Double)
            _T10 = value
        End Set
    End Property

    Private _C11 As Double

    Public Property C11() As Double
        Get
            Return _C11
        End Get
        Set(ByVal value As Double)
            _C11 = value
        End Set
    End Property

    Private _T11 As Double

    Public Property T11() As Double
        Get
            Return _T11
        End Get
        Set(ByVal value As Double)
            _T11 = value
        End Set
    End Property

    Private _C12 As Double

    Public Property C12() As Double
        Get
            Return _C12
        End Get
        Set(ByVal value As Double)
            _C12 = value
        End Set
    End Property

    Private _T12 As Double

    Public Property T12() As Double
        Get
            Return _T12
        End Get
        Set(ByVal value As Double)
            _T12 = value
        End Set
    End Property

    Private _C13 As Double

    Public Property C13() As Double
        Get
            Return _C13
        End Get
        Set(ByVal value As Double)
            _C13 = value
        End Set
    End Property

    Private _T13 As Double

    Public Property T13() As Double
        Get
            Return _T13
        End Get
        Set(ByVal value As Double)
            _T13 = value
        End Set
    End Property

    Private _C14 As Double

    Public Property C14() As Double
        Get
            Return _C14
        End Get
        Set(ByVal value As Double)
            _C14 = value
        End Set
    End Property

    Private _T14 As Double

    Public Property T14() As Double
        Get
            Return _T14
        End Get
        Set(ByVal value As Double)
            _T14 = value
        End Set
    End Property

    Private _C15 As Double

    Public Property C15() As Double
        Get
            Return _C15
        End Get
        Set(ByVal value As Double)
            _C15 = value
        End Set
    End Property

    Private _T15 As Double

    Public Property T15() As Double
        Get
            Return _T15
        End Get
        Set(ByVal value As Double)
            _T15 = value
        End Set
    End Property

    Private _C16 As Double

    Public Property C16() As Double
        Get
            Return _C16
        End Get
        Set(ByVal value As Double)
            _C16 = value
        End Set
    End Property

    Private _T16 As Double

    Public Property T16() As Double
        Get
            Return _T16
        End Get
        Set(ByVal value As Double)
            _T16 = value
        End Set
    End Property

    ''' <summary>
    ''' _THUONG through _TAM_UNG are more Doubles persisted as given. None of them is added to or
    ''' subtracted from another value in this class.
    ''' </summary>
    Private _THUONG As Double

    Public Property THUONG() As Double
        Get
            Return _THUONG
        End Get
        Set(ByVal value As Double)
            _THUONG = value
        End Set
    End Property

    Private _PHAT As Double

    Public Property PHAT() As Double
        Get
            Return _PHAT
        End Get
        Set(ByVal value As Double)
            _PHAT = value
        End Set
    End Property

    Private _BHXH As Double

    Public Property BHXH() As Double
        Get
            Return _BHXH
        End Get
        Set(ByVal value As Double)
            _BHXH = value
        End Set
    End Property

    Private _BHYT As Double

    Public Property BHYT() As Double
        Get
            Return _BHYT
        End Get
        Set(ByVal value As Double)
            _BHYT = value
        End Set
    End Property

    Private _TRUY_LINH As Double

    Public Property TRUY_LINH() As Double
        Get
            Return _TRUY_LINH
        End Get
        Set(ByVal value As Double)
            _TRUY_LINH = value
        End Set
    End Property

    Private _TAM_UNG As Double

    Public Property TAM_UNG() As Double
        Get
            Return _TAM_UNG
        End Get
        Set(ByVal value As Double)
            _TAM_UNG = value
        End Set
    End Property

    Private _KyII As Double

    Public Property KyII() As Double
        Get
            Return _KyII
        End Get
        Set(ByVal value As Double)
            _KyII = value
        End Set
    End Property

    ''' <summary>
    ''' _TONG_LUONG, like _TONG_PC, is not totalled here. It holds whatever was last set or loaded.
    ''' </summary>
    Private _TONG_LUONG As Double

    Public Property TONG_LUONG() As Double
        Get
            Return _TONG_LUONG
        End Get
        Set(ByVal value As Double)
            _TONG_LUONG = value
        End Set
    End Property

    ''' <summary>
    ''' _PTR_THUE, _LUONG_THUE and _THUE_TN are stored independently. No rate is applied to any
    ''' amount by this class, even when _TINH_THUE is True.
    ''' </summary>
    Private _PTR_THUE As Double

    Public Property PTR_THUE() As Double
        Get
            Return _PTR_THUE
        End Get
        Set(ByVal value As Double)
            _PTR_THUE = value
        End Set
    End Property

    Private _LUONG_THUE As Double

    Public Property LUONG_THUE() As Double
        Get
            Return _LUONG_THUE
        End Get
        Set(ByVal value As Double)
            _LUONG_THUE = value
        End Set
    End Property

    Private _THUE_TN As Double

    Public Property THUE_TN() As Double
        Get
            Return _THUE_TN
        End Get
        Set(ByVal value As Double)
            _THUE_TN = value
        End Set
    End Property

    ''' <summary>
    ''' _THUC_LINH and _TIENVN are also only stored and loaded, never derived from the other amounts
    ''' or from _TY_GIA.
    ''' </summary>
    Private _THUC_LINH As Double

    Public Property THUC_LINH() As Double
        Get
            Return _THUC_LINH
        End Get
        Set(ByVal value As Double)
            _THUC_LINH = value
        End Set
    End Property

    Private _TIENVN As Double

    Public Property TIENVN() As Double
        Get
            Return _TIENVN
        End Get
        Set(ByVal value As Double)
            _TIENVN = value
        End Set
    End Property

    ''' <summary>
    ''' _GHI_CHU is the last value in every ordered list, at parameter index 81. It is read with
    ''' ToString, so a null value becomes an empty string.
    ''' </summary>
    Private _GHI_CHU As String

    Public Property GHI_CHU() As String
        Get
            Return _GHI_CHU
        End Get
        Set(ByVal value As String)
            _GHI_CHU = value
        End Set
    End Property


    ''' <summary>
    ''' Sets every field explicitly to zero, False or an empty string. This is what Insert sends if
    ''' a caller fills nothing. Strings start as empty rather than Nothing.
    ''' </summary>
    Public Sub New()
        _ID_DT = 0
        _THANG = 0
        _NAM = 0
        _ID_BP = 0
        _ID_CTHUC = 0
        _TY_GIA = 0
        _MA_DT = ""
        _HO_TEN = ""
        _LOAI_TIEN = False
        _TINH_THUE = False
        _CHECK_BHXH = False
        _CHECK_BHYT = False
        _MUC_LUONG = 0
        _LCB = 0
        _HE_SO_LUONG = 0
        _PTR_LUONG = 0
        _PC_CV = 0
        _PC_UD = 0
        _PC_TRN = 0
        _PC_TH = 0
        _PC_DH = 0
        _PC_KV = 0
        _PC_DT = 0
        _PC_DC = 0
        _PC_CC = 0
        _PC_CTP = 0
        _PC_TX = 0
        _PC_TC = 0
        _PC_TC3 = 0
        _PC_TG = 0
        _PC_NG = 0
        _PC_TN = 0
        _PC_KHAC = 0
        _TONG_PC = 0
        _PHEP_NAM = 0
        _PHEP_DA_NGHI = 0
        _C1 = 0
        _T1 = 0
        _C2 = 0
        _T2 = 0
        _C3 = 0
        _T3 = 0
        _C4 = 0
        _T4 = 0
        _C5 = 0
        _T5 = 0
        _C6 = 0
        _T6 = 0
        _C7 = 0
        _T7 = 0
        _C8 = 0
        _T8 = 0
        _C9 = 0
        _T9 = 0
        _C10 = 0
        _T10 = 0
        _C11 = 0
        _T11 = 0
        _C12 = 0
        _T12 = 0
        _C13 = 0
        _T13 = 0
        _C14 = 0
        _T14 = 0
        _C15 = 0
        _T15 = 0
        _C16 = 0
        _T16 = 0
        _THUONG = 0
        _PHAT = 0
        _BHXH = 0
        _BHYT = 0
        _TRUY_LINH = 0
        _TAM_UNG = 0
        _KyII = 0
        _TONG_LUONG = 0
        _PTR_THUE = 0
        _LUONG_THUE = 0
        _THUE_TN = 0
        _THUC_LINH = 0
        _TIENVN = 0
        _GHI_CHU = ""
    End Sub

    ''' <summary>
    ''' Takes all 82 values in the same order as the Insert parameters and copies them straight into
    ''' the fields, bypassing the property setters. No value is checked, and a Nothing string stays
    ''' Nothing here, unlike the empty strings the default constructor gives.
    ''' </summary>
    Public Sub New(ByVal ID_DT As Integer, ByVal THANG As Integer, ByVal NAM As Integer, ByVal ID_BP As Integer, _
                   ByVal ID_CTHUC As Integer, ByVal TY_GIA As Double, ByVal MA_DT As String, ByVal HO_TEN As String, _
                   ByVal LOAI_TIEN As Boolean, ByVal TINH_THUE As Boolean, ByVal CHECK_BHXH As Boolean, ByVal CHECK_BHYT As Boolean, _
                   ByVal MUC_LUONG As Double, ByVal LCB As Double, ByVal HE_SO_LUONG As Double, ByVal PTR_LUONG As Double, _
                   ByVal PC_CV As Double, ByVal PC_UD As Double, ByVal PC_TRN As Double, ByVal PC_TH As Double, _
                   ByVal PC_DH As Double, ByVal PC_KV As Double, ByVal PC_DT As Double, ByVal PC_DC As Double, _
                   ByVal PC_CC As Double, ByVal PC_CTP As Double, ByVal PC_TX As Double, ByVal PC_TC As Double, _
                   ByVal PC_TC3 As Double, ByVal PC_TG As Double, ByVal PC_NG As Double, ByVal PC_TN As Double, _
                   ByVal PC_KHAC As Double, ByVal TONG_PC As Double, ByVal PHEP_NAM As Double, ByVal PHEP_DA_NGHI As Double, _
                   ByVal C1 As Double, ByVal T1 As Double, ByVal C2 As Double, ByVal T2 As Double, _
                   ByVal C3 As Double, ByVal T3 As Double, ByVal C4 As Double, ByVal T4 As Double, _
                   ByVal C5 As Double, ByVal T5 As Double, ByVal C6 As Double, ByVal T6 As Double, _
                   ByVal C7 As Double, ByVal T7 As Double, ByVal C8 As Double, ByVal T8 As Double, _
                   ByVal C9 As Double, ByVal T9 As Double, ByVal C10 As Double, ByVal T10 As Double, _
                   ByVal C11 As Double, ByVal T11 As Double, ByVal C12 As Double, ByVal T12 As Double, _
                   ByVal C13 As Double, ByVal T13 As Double, ByVal C14 As Double, ByVal T14 As Double, _
                   ByVal C15 As Double, ByVal T15 As Double, ByVal C16 As Double, ByVal T16 As Double, _
                   ByVal THUONG As Double, ByVal PHAT As Double, ByVal BHXH As Double, ByVal BHYT As Double, _
                   ByVal TRUY_LINH As Double, ByVal TAM_UNG As Double, ByVal KyII As Double, ByVal TONG_LUONG As Double, _
                   ByVal PTR_THUE As Double, ByVal LUONG_THUE As Double, ByVal THUE_TN As Double, ByVal THUC_LINH As Double, _
                   ByVal TIENVN As Double, ByVal GHI_CHU As String)
        _ID_DT = ID_DT
        _THANG = THANG
        _NAM = NAM
        _ID_BP = ID_BP
        _ID_CTHUC = ID_CTHUC
        _TY_GIA = TY_GIA
        _MA_DT = MA_DT
        _HO_TEN = HO_TEN
        _LOAI_TIEN = LOAI_TIEN
        _TINH_THUE = TINH_THUE
        _CHECK_BHXH = CHECK_BHXH
        _CHECK_BHYT = CHECK_BHYT
        _MUC_LUONG = MUC_LUONG
        _LCB = LCB
        _HE_SO_LUONG = HE_SO_LUONG
        _PTR_LUONG = PTR_LUONG
        _PC_CV = PC_CV
        _PC_UD = PC_UD
        _PC_TRN = PC_TRN
        _PC_TH = PC_TH
        _PC_DH = PC_DH
        _PC_KV = PC_KV
        _PC_DT = PC_DT
        _PC_DC = PC_DC
        _PC_CC = PC_CC
        _PC_CTP = PC_CTP
        _PC_TX = PC_TX
        _PC_TC = PC_TC
        _PC_TC3 = PC_TC3
        _PC_TG = PC_TG
        _PC_NG = PC_NG
        _PC_TN = PC_TN
        _PC_KHAC = PC_KHAC
        ' The total is taken as passed. The constructor does not check it against the PC_
        ' arguments just assigned.
        _TONG_PC = TONG_PC
        _PHEP_NAM = PHEP_NAM
        _PHEP_DA_NGHI = PHEP_DA_NGHI
        ' The Cn/Tn pairs are assigned in interleaved order to match the argument list. Because
        ' every one of them is a Double, swapping two positional arguments still compiles but
        ' stores values in the wrong fields.
        _C1 = C1
        _T1 = T1
        _C2 = C2
        _T2 = T2
        _C3 = C3
        _T3 = T3
        _C4 = C4
        _T4 = T4
        _C5 = C5
        _T5 = T5
        _C6 = C6
        _T6 = T6
        _C7 = C7
        _T7 = T7
        _C8 = C8
        _T8 = T8
        _C9 = C9
        _T9 = T9
        _C10 = C10
        _T10 = T10
        _C11 = C11
        _T11 = T11
        _C12 = C12
        _T12 = T12
        _C13 = C13
        _T13 = T13
        _C14 = C14
        _T14 = T14
        _C15 = C15
        _T15 = T15
        _C16 = C16
        _T16 = T16
        _THUONG = THUONG
        _PHAT = PHAT
        _BHXH = BHXH
        _BHYT = BHYT
        _TRUY_LINH = TRUY_LINH
        _TAM_UNG = TAM_UNG
        _KyII = KyII
        _TONG_LUONG = TONG_LUONG
        _PTR_THUE = PTR_THUE
        _LUONG_THUE = LUONG_THUE
        _THUE_TN = THUE_TN
        _THUC_LINH = THUC_LINH
        _TIENVN = TIENVN
        _GHI_CHU = GHI_CHU
    End Sub


    ''' <summary>
    ''' Fills this object from the first row the load command returns for the resolved key. Each
    ''' optional argument replaces the matching property only when it is greater than zero. For
    ''' example, Load(0, 4) on an object whose ID_DT is 9 sends ID_DT 9, THANG 4 and the object's
    ''' own NAM.
    ''' </summary>
    Public Sub Load(Optional ByVal ID_DT As Integer = 0, _
                   Optional ByVal THANG As Integer = 0, _
                   Optional ByVal NAM As Integer = 0)

        ' dt stays unassigned if Db.LoadTable throws, but the catch takes over before dt is used.
        Dim dt As DataTable
        ' Exist uses the same command name, so a rename has to be made in both places and in
        ' LoadTable.
        Dim strSQL As String = "ADMIN_CN_Load_BaoHiem_HRM_TL_LUONG_BANG_Current"
        Try
            ' Dim prm(2) declares an upper bound of 2, so the array holds exactly three
            ' parameters.
            Dim prm(2) As DbParameter
            ' IIf evaluates both branches and returns Object, so DbParameter receives a boxed
            ' Integer either way. A negative argument is treated like 0 and falls back to
            ' Me.ID_DT.
            prm(0) = New DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            ' THANG follows the same rule, so passing 0 is how a caller keeps the object's own
            ' value.
            prm(1) = New DbParameter("@THANG", IIf(THANG > 0, THANG, Me.THANG), False)
            prm(2) = New DbParameter("@NAM", IIf(NAM > 0, NAM, Me.NAM), False)

            dt = Db.LoadTable(strSQL, prm, False)
            ' Only row 0 is copied and any further rows are ignored. With no rows, the object
            ' keeps all its current values, so the object alone does not show whether anything was
            ' found; Exist answers that. When a row is found, GETfromDR also overwrites the key
            ' properties with the row's values.
            If dt.Rows.Count > 0 Then GETfromDR(dt.Rows(0))
        Catch ex As Exception
            ' The exception message goes to LogHelper.SaveToFile and Fx.Alert and is then
            ' swallowed, so Load returns normally after a failure.
            LogHelper.SaveToFile(ex.Message, "bit2NhanSuBangLuong.Create", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub


    ''' <summary>
    ''' Runs the same command name as Load but calls the two-argument Db.LoadTable overload with no
    ''' key parameters. It returns the table itself instead of copying a row into this object. The
    ''' result is Nothing when the call throws, so callers must check for Nothing before reading
    ''' Rows.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim strSQL As String = "ADMIN_CN_Load_BaoHiem_HRM_TL_LUONG_BANG_Current"
        ' Initialised to Nothing so the function has a defined return value on the failure path.
        Dim dtTM As DataTable = Nothing
        Try
            ' On success, dtTM is whatever table Db.LoadTable returns, and this object's fields
            ' are not touched.
            dtTM = Db.LoadTable(strSQL, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit2NhanSuBangLuong.Create", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dtTM
    End Function

    ''' <summary>
    ''' Sends all 82 property values to the insert command and returns the Integer from Db.Execute.
    ''' 0 comes back both when the call throws and whenever Db.Execute itself returns 0, so a 0
    ''' result alone does not tell the two apart.
    ''' </summary>
    Public Function Insert() As Integer
        Dim result As Integer = 0
        Dim strSQL As String = "ADMIN_CN_Insert_BaoHiem_HRM_TL_LUONG_BANG_Current"
        Try
            ' prm(81) gives 82 slots, indices 0 to 81. Each slot is filled below, in the same
            ' order as the property declarations, with ID_DT, THANG and NAM first.
            Dim prm(81) As DbParameter
            ' Values are read from the properties at call time, so changes made after Load and
            ' before Insert are what get sent.
            prm(0) = New DbParameter("@ID_DT", ID_DT, False)
            prm(1) = New DbParameter("@THANG", THANG, False)
            prm(2) = New DbParameter("@NAM", NAM, False)
            prm(3) = New DbParameter("@ID_BP", ID_BP, False)
            prm(4) = New DbParameter("@ID_CTHUC", ID_CTHUC, False)
            prm(5) = New DbParameter("@TY_GIA", TY_GIA, False)
            ' MA_DT, HO_TEN and GHI_CHU are the only string parameters. After the full constructor
            ' they may be Nothing, whereas after the default constructor or GETfromDR they are at
            ' least empty strings.
            prm(6) = New DbParameter("@MA_DT", MA_DT, False)
            prm(7) = New DbParameter("@HO_TEN", HO_TEN, False)
            ' The four Boolean properties go out as Boolean values at indices 8 to 11.
            prm(8) = New DbParameter("@LOAI_TIEN", LOAI_TIEN, False)
            prm(9) = New DbParameter("@TINH_THUE", TINH_THUE, False)
            prm(10) = New DbParameter("@CHECK_BHXH", CHECK_BHXH, False)
            prm(11) = New DbParameter("@CHECK_BHYT", CHECK_BHYT, False)
            prm(12) = New DbParameter("@MUC_LUONG", MUC_LUONG, False)
            prm(13) = New DbParameter("@LCB", LCB, False)
            prm(14) = New DbParameter("@HE_SO_LUONG", HE_SO_LUONG, False)
            prm(15) = New DbParameter("@PTR_LUONG", PTR_LUONG, False)
            prm(16) = New DbParameter("@PC_CV", PC_CV, False)
            prm(17) = New DbParameter("@PC_UD", PC_UD, False)
            prm(18) = New DbParameter("@PC_TRN", PC_TRN, False)
            prm(19) = New DbParameter("@PC_TH", PC_TH, False)
            prm(20) = New DbParameter("@PC_DH", PC_DH, False)
            prm(21) = New DbParameter("@PC_KV", PC_KV, False)
            prm(22) = New DbParameter("@PC_DT", PC_DT, False)
            prm(23) = New DbParameter("@PC_DC", PC_DC, False)
            prm(24) = New DbParameter("@PC_CC", PC_CC, False)
            prm(25) = New DbParameter("@PC_CTP", PC_CTP, False)
            prm(26) = New DbParameter("@PC_TX", PC_TX, False)
            prm(27) = New DbParameter("@PC_TC", PC_TC, False)
            prm(28) = New DbParameter("@PC_TC3", PC_TC3, False)
            prm(29) = New DbParameter("@PC_TG", PC_TG, False)
            prm(30) = New DbParameter("@PC_NG", PC_NG, False)
            prm(31) = New DbParameter("@PC_TN", PC_TN, False)
            prm(32) = New DbParameter("@PC_KHAC", PC_KHAC, False)
            ' TONG_PC is sent exactly as set; the PC_ values at indices 16 to 32 are not summed
            ' into it.
            prm(33) = New DbParameter("@TONG_PC", TONG_PC, False)
            prm(34) = New DbParameter("@PHEP_NAM", PHEP_NAM, False)
            prm(35) = New DbParameter("@PHEP_DA_NGHI", PHEP_DA_NGHI, False)
            ' Me.C1 and plain C1 refer to the same property here, since Insert has no parameter
            ' named C1, so the qualifier changes nothing.
            prm(36) = New DbParameter("@C1", Me.C1, False)
            prm(37) = New DbParameter("@T1", T1, False)
            prm(38) = New DbParameter("@C2", C2, False)
            prm(39) = New DbParameter("@T2", T2, False)
            prm(40) = New DbParameter("@C3", C3, False)
            prm(41) = New DbParameter("@T3", T3, False)
            prm(42) = New DbParameter("@C4", C4, False)
            prm(43) = New DbParameter("@T4", T4, False)
            prm(44) = New DbParameter("@C5", C5, False)
            prm(45) = New DbParameter("@T5", T5, False)
            prm(46) = New DbParameter("@C6", C6, False)
            prm(47) = New DbParameter("@T6", T6, False)
            prm(48) = New DbParameter("@C7", C7, False)
            prm(49) = New DbParameter("@T7", T7, False)
            prm(50) = New DbParameter("@C8", C8, False)
            prm(51) = New DbParameter("@T8", T8, False)
            prm(52) = New DbParameter("@C9", C9, False)
            prm(53) = New DbParameter("@T9", T9, False)
            prm(54) = New DbParameter("@C10", C10, False)
            prm(55) = New DbParameter("@T10", T10, False)
            prm(56) = New DbParameter("@C11", C11, False)
            prm(57) = New DbParameter("@T11", T11, False)
            prm(58) = New DbParameter("@C12", C12, False)
            prm(59) = New DbParameter("@T12", T12, False)
            prm(60) = New DbParameter("@C13", C13, False)
            prm(61) = New DbParameter("@T13", T13, False)
            prm(62) = New DbParameter("@C14", C14, False)
            prm(63) = New DbParameter("@T14", T14, False)
            prm(64) = New DbParameter("@C15", C15, False)
            prm(65) = New DbParameter("@T15", T15, False)
            prm(66) = New DbParameter("@C16", C16, False)
            prm(67) = New DbParameter("@T16", T16, False)
            prm(68) = New DbParameter("@THUONG", THUONG, False)
            prm(69) = New DbParameter("@PHAT", PHAT, False)
            prm(70) = New DbParameter("@BHXH", BHXH, False)
            prm(71) = New DbParameter("@BHYT", BHYT, False)
            prm(72) = New DbParameter("@TRUY_LINH", TRUY_LINH, False)
            prm(73) = New DbParameter("@TAM_UNG", TAM_UNG, False)
            prm(74) = New DbParameter("@KyII", KyII, False)
            ' TONG_LUONG here, and THUC_LINH at index 79, are likewise sent as set, not recomputed
            ' from the other parameters.
            prm(75) = New DbParameter("@TONG_LUONG", TONG_LUONG, False)
            prm(76) = New DbParameter("@PTR_THUE", PTR_THUE, False)
            prm(77) = New DbParameter("@LUONG_THUE", LUONG_THUE, False)
            prm(78) = New DbParameter("@THUE_TN", THUE_TN, False)
            prm(79) = New DbParameter("@THUC_LINH", THUC_LINH, False)
            prm(80) = New DbParameter("@TIENVN", TIENVN, False)
            prm(81) = New DbParameter("@GHI_CHU", GHI_CHU, False)
            ' result holds whatever Db.Execute returns and stays 0 if it throws.
            result = Db.Execute(strSQL, prm, False)
            ' The SaveToDB entry, with code 21 and the NAM property appended to the text, is
            ' written only when Db.Execute returned without throwing. A failed insert adds no
            ' entry here.
            LogHelper.SaveToDB(21, "Thêm bảng lương " & NAM, "", "", "", "")
        Catch ex As Exception
            ' If SaveToDB itself throws after a successful Execute, this catch still runs, and
            ' result keeps the value Db.Execute already returned.
            LogHelper.SaveToFile(ex.Message, "bit2NhanSuBangLuong.Create", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Sends the same 82 parameters in the same order as Insert, but to the update command. The two
    ''' arrays have to stay identical when a field is added or removed. ID_DT, THANG and NAM are
    ''' sent directly from the properties, with no optional-argument fallback as in Load and Delete.
    ''' </summary>
    Public Function Update() As Integer
        Dim result As Integer = 0
        ' Only this command name and the log code below differ from Insert.
        Dim strSQL As String = "ADMIN_CN_Update_BaoHiem_HRM_TL_LUONG_BANG_Current"
        Try
            Dim prm(81) As DbParameter
            prm(0) = New DbParameter("@ID_DT", ID_DT, False)
            prm(1) = New DbParameter("@THANG", THANG, False)
            prm(2) = New DbParameter("@NAM", NAM, False)
            prm(3) = New DbParameter("@ID_BP", ID_BP, False)
            prm(4) = New DbParameter("@ID_CTHUC", ID_CTHUC, False)
            prm(5) = New DbParameter("@TY_GIA", TY_GIA, False)
            prm(6) = New DbParameter("@MA_DT", MA_DT, False)
            prm(7) = New DbParameter("@HO_TEN", HO_TEN, False)
            prm(8) = New DbParameter("@LOAI_TIEN", LOAI_TIEN, False)
            prm(9) = New DbParameter("@TINH_THUE", TINH_THUE, False)
            prm(10) = New DbParameter("@CHECK_BHXH", CHECK_BHXH, False)
            prm(11) = New DbParameter("@CHECK_BHYT", CHECK_BHYT, False)
            prm(12) = New DbParameter("@MUC_LUONG", MUC_LUONG, False)
            prm(13) = New DbParameter("@LCB", LCB, False)
            prm(14) = New DbParameter("@HE_SO_LUONG", HE_SO_LUONG, False)
            prm(15) = New DbParameter("@PTR_LUONG", PTR_LUONG, False)
            prm(16) = New DbParameter("@PC_CV", PC_CV, False)
            prm(17) = New DbParameter("@PC_UD", PC_UD, False)
            prm(18) = New DbParameter("@PC_TRN", PC_TRN, False)
            prm(19) = New DbParameter("@PC_TH", PC_TH, False)
            prm(20) = New DbParameter("@PC_DH", PC_DH, False)
            prm(21) = New DbParameter("@PC_KV", PC_KV, False)
            prm(22) = New DbParameter("@PC_DT", PC_DT, False)
            prm(23) = New DbParameter("@PC_DC", PC_DC, False)
            prm(24) = New DbParameter("@PC_CC", PC_CC, False)
            prm(25) = New DbParameter("@PC_CTP", PC_CTP, False)
            prm(26) = New DbParameter("@PC_TX", PC_TX, False)
            prm(27) = New DbParameter("@PC_TC", PC_TC, False)
            prm(28) = New DbParameter("@PC_TC3", PC_TC3, False)
            prm(29) = New DbParameter("@PC_TG", PC_TG, False)
            prm(30) = New DbParameter("@PC_NG", PC_NG, False)
            prm(31) = New DbParameter("@PC_TN", PC_TN, False)
            prm(32) = New DbParameter("@PC_KHAC", PC_KHAC, False)
            prm(33) = New DbParameter("@TONG_PC", TONG_PC, False)
            prm(34) = New DbParameter("@PHEP_NAM", PHEP_NAM, False)
            prm(35) = New DbParameter("@PHEP_DA_NGHI", PHEP_DA_NGHI, False)
            ' As in Insert, Me.C1 is the same property as C1.
            prm(36) = New DbParameter("@C1", Me.C1, False)
            prm(37) = New DbParameter("@T1", T1, False)
            prm(38) = New DbParameter("@C2", C2, False)
            prm(39) = New DbParameter("@T2", T2, False)
            prm(40) = New DbParameter("@C3", C3, False)
            prm(41) = New DbParameter("@T3", T3, False)
            prm(42) = New DbParameter("@C4", C4, False)
            prm(43) = New DbParameter("@T4", T4, False)
            prm(44) = New DbParameter("@C5", C5, False)
            prm(45) = New DbParameter("@T5", T5, False)
            prm(46) = New DbParameter("@C6", C6, False)
            prm(47) = New DbParameter("@T6", T6, False)
            prm(48) = New DbParameter("@C7", C7, False)
            prm(49) = New DbParameter("@T7", T7, False)
            prm(50) = New DbParameter("@C8", C8, False)
            prm(51) = New DbParameter("@T8", T8, False)
            prm(52) = New DbParameter("@C9", C9, False)
            prm(53) = New DbParameter("@T9", T9, False)
            prm(54) = New DbParameter("@C10", C10, False)
            prm(55) = New DbParameter("@T10", T10, False)
            prm(56) = New DbParameter("@C11", C11, False)
            prm(57) = New DbParameter("@T11", T11, False)
            prm(58) = New DbParameter("@C12", C12, False)
            prm(59) = New DbParameter("@T12", T12, False)
            prm(60) = New DbParameter("@C13", C13, False)
            prm(61) = New DbParameter("@T13", T13, False)
            prm(62) = New DbParameter("@C14", C14, False)
            prm(63) = New DbParameter("@T14", T14, False)
            prm(64) = New DbParameter("@C15", C15, False)
            prm(65) = New DbParameter("@T15", T15, False)
            prm(66) = New DbParameter("@C16", C16, False)
            prm(67) = New DbParameter("@T16", T16, False)
            prm(68) = New DbParameter("@THUONG", THUONG, False)
            prm(69) = New DbParameter("@PHAT", PHAT, False)
            prm(70) = New DbParameter("@BHXH", BHXH, False)
            prm(71) = New DbParameter("@BHYT", BHYT, False)
            prm(72) = New DbParameter("@TRUY_LINH", TRUY_LINH, False)
            prm(73) = New DbParameter("@TAM_UNG", TAM_UNG, False)
            prm(74) = New DbParameter("@KyII", KyII, False)
            prm(75) = New DbParameter("@TONG_LUONG", TONG_LUONG, False)
            prm(76) = New DbParameter("@PTR_THUE", PTR_THUE, False)
            prm(77) = New DbParameter("@LUONG_THUE", LUONG_THUE, False)
            prm(78) = New DbParameter("@THUE_TN", THUE_TN, False)
            prm(79) = New DbParameter("@THUC_LINH", THUC_LINH, False)
            prm(80) = New DbParameter("@TIENVN", TIENVN, False)
            prm(81) = New DbParameter("@GHI_CHU", GHI_CHU, False)
            ' result keeps Db.Execute's return value, or 0 if it throws.
            result = Db.Execute(strSQL, prm, False)
            ' Log code 31 separates this entry from the insert entry (21) and the delete entry
            ' (40). The text again ends with the NAM property.
            LogHelper.SaveToDB(31, "Sửa bảng lương " & NAM, "", "", "", "")
        Catch ex As Exception
            ' Same handling as Insert: the exception is swallowed and the caller sees only the
            ' returned value.
            LogHelper.SaveToFile(ex.Message, "bit2NhanSuBangLuong.Create", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Deletes by the resolved three-part key. Arguments default to 0, so Delete() uses all three
    ''' key properties of this object, while Delete(5) overrides only ID_DT with 5 and keeps this
    ''' object's THANG and NAM. This object's fields are not cleared afterwards.
    ''' </summary>
    Public Function Delete(Optional ByVal ID_DT As Integer = 0, Optional ByVal THANG As Integer = 0, _
                           Optional ByVal NAM As Integer = 0) As Integer
        Dim result As Integer = 0
        Dim strSQL As String = "ADMIN_CN_Delete_BaoHiem_HRM_TL_LUONG_BANG_Current"
        Try
            ' Three slots, indices 0 to 2, one for each key value.
            Dim prm(2) As DbParameter
            ' When both the argument and the key property are 0, the value sent is 0. No check
            ' here stops a delete with a zero key.
            prm(0) = New DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            prm(1) = New DbParameter("@THANG", IIf(THANG > 0, THANG, Me.THANG), False)
            prm(2) = New DbParameter("@NAM", IIf(NAM > 0, NAM, Me.NAM), False)
            ' result holds Db.Execute's return value, or 0 if it throws.
            result = Db.Execute(strSQL, prm, False)
            ' The log text resolves NAM with the same IIf rule as the parameter, so the logged
            ' value matches what was sent. Code 40 marks the entry as a delete.
            LogHelper.SaveToDB(40, "Xóa bảng lương " & IIf(NAM > 0, NAM, Me.NAM), "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit2NhanSuBangLuong.Create", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return result
    End Function


    ''' <summary>
    ''' Checks whether the load command returns any row for the resolved key. It uses the same
    ''' fallback rule as Load and does not change this object.
    ''' </summary>
    Public Function Exist(Optional ByVal ID_DT As Integer = 0, Optional ByVal THANG As Integer = 0, _
                          Optional ByVal NAM As Integer = 0) As Boolean
        ' Same command name as Load, so both methods see the same rows for the same key.
        Dim strSQL As String = "ADMIN_CN_Load_BaoHiem_HRM_TL_LUONG_BANG_Current"
        Try
            Dim prm(2) As DbParameter
            prm(0) = New DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            prm(1) = New DbParameter("@THANG", IIf(THANG > 0, THANG, Me.THANG), False)
            prm(2) = New DbParameter("@NAM", IIf(NAM > 0, NAM, Me.NAM), False)

            ' Only the row count is used. The table is neither kept nor copied into this object.
            If Db.LoadTable(strSQL, prm, False).Rows.Count > 0 Then Return True
        Catch ex As Exception
            ' Unlike the other methods, a failure here goes to LogService.Error with the method
            ' name taken by reflection, and no alert is raised. The method then falls through to
            ' return False, so an error looks the same as a missing record.
            LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
        ' Reached both when no row matched and after a caught exception.
        Return False
    End Function

    ''' <summary>
    ''' Copies the row's columns into this object by name, so the row has to contain every column
    ''' named below. If one is missing, the indexer throws and the catch runs: fields assigned
    ''' before that column keep their new values and later ones keep their old values. Numeric and
    ''' Boolean columns are skipped when null, leaving the previous value, but the three string
    ''' columns are always overwritten.
    ''' </summary>
    Public Sub GETfromDR(ByVal drlstLuong As DataRow)
        Try
            ' CType converts the boxed column value to Integer. A value that cannot convert throws
            ' InvalidCastException and stops the copy at this column.
            If Not IsDBNull(drlstLuong("ID_DT")) Then Me.ID_DT = CType(drlstLuong("ID_DT"), Integer)
            If Not IsDBNull(drlstLuong("THANG")) Then Me.THANG = CType(drlstLuong("THANG"), Integer)
            If Not IsDBNull(drlstLuong("NAM")) Then Me.NAM = CType(drlstLuong("NAM"), Integer)
            If Not IsDBNull(drlstLuong("ID_BP")) Then Me.ID_BP = CType(drlstLuong("ID_BP"), Integer)
            If Not IsDBNull(drlstLuong("ID_CTHUC")) Then Me.ID_CTHUC = CType(drlstLuong("ID_CTHUC"), Integer)
            If Not IsDBNull(drlstLuong("TY_GIA")) Then Me.TY_GIA = CType(drlstLuong("TY_GIA"), Double)
            ' ToString on DBNull gives an empty string, so unlike the guarded columns above, MA_DT
            ' is replaced even when the column is null.
            Me.MA_DT = drlstLuong("MA_DT").ToString()
            Me.HO_TEN = drlstLuong("HO_TEN").ToString()
            ' CType to Boolean also accepts numeric column values, converting 0 to False and any
            ' other number to True.
            If Not IsDBNull(drlstLuong("LOAI_TIEN")) Then Me.LOAI_TIEN = CType(drlstLuong("LOAI_TIEN"), Boolean)
            If Not IsDBNull(drlstLuong("TINH_THUE")) Then Me.TINH_THUE = CType(drlstLuong("TINH_THUE"), Boolean)
            If Not IsDBNull(drlstLuong("CHECK_BHXH")) Then Me.CHECK_BHXH = CType(drlstLuong("CHECK_BHXH"), Boolean)
            If Not IsDBNull(drlstLuong("CHECK_BHYT")) Then Me.CHECK_BHYT = CType(drlstLuong("CHECK_BHYT"), Boolean)
            If Not IsDBNull(drlstLuong("MUC_LUONG")) Then Me.MUC_LUONG = CType(drlstLuong("MUC_LUONG"), Double)
            If Not IsDBNull(drlstLuong("LCB")) Then Me.LCB = CType(drlstLuong("LCB"), Double)
            If Not IsDBNull(drlstLuong("HE_SO_LUONG")) Then Me.HE_SO_LUONG = CType(drlstLuong("HE_SO_LUONG"), Double)
            If Not IsDBNull(drlstLuong("PTR_LUONG")) Then Me.PTR_LUONG = CType(drlstLuong("PTR_LUONG"), Double)
            If Not IsDBNull(drlstLuong("PC_CV")) Then Me.PC_CV = CType(drlstLuong("PC_CV"), Double)
            If Not IsDBNull(drlstLuong("PC_UD")) Then Me.PC_UD = CType(drlstLuong("PC_UD"), Double)
            If Not IsDBNull(drlstLuong("PC_TRN")) Then Me.PC_TRN = CType(drlstLuong("PC_TRN"), Double)
            If Not IsDBNull(drlstLuong("PC_TH")) Then Me.PC_TH = CType(drlstLuong("PC_TH"), Double)
            If Not IsDBNull(drlstLuong("PC_DH")) Then Me.PC_DH = CType(drlstLuong("PC_DH"), Double)
            If Not IsDBNull(drlstLuong("PC_KV")) Then Me.PC_KV = CType(drlstLuong("PC_KV"), Double)
            If Not IsDBNull(drlstLuong("PC_DT")) Then Me.PC_DT = CType(drlstLuong("PC_DT"), Double)
            If Not IsDBNull(drlstLuong("PC_DC")) Then Me.PC_DC = CType(drlstLuong("PC_DC"), Double)
            If Not IsDBNull(drlstLuong("PC_CC")) Then Me.PC_CC = CType(drlstLuong("PC_CC"), Double)
            If Not IsDBNull(drlstLuong("PC_CTP")) Then Me.PC_CTP = CType(drlstLuong("PC_CTP"), Double)
            If Not IsDBNull(drlstLuong("PC_TX")) Then Me.PC_TX = CType(drlstLuong("PC_TX"), Double)
            If Not IsDBNull(drlstLuong("PC_TC")) Then Me.PC_TC = CType(drlstLuong("PC_TC"), Double)
            If Not IsDBNull(drlstLuong("PC_TC3")) Then Me.PC_TC3 = CType(drlstLuong("PC_TC3"), Double)
            If Not IsDBNull(drlstLuong("PC_TG")) Then Me.PC_TG = CType(drlstLuong("PC_TG"), Double)
            If Not IsDBNull(drlstLuong("PC_NG")) Then Me.PC_NG = CType(drlstLuong("PC_NG"), Double)
            If Not IsDBNull(drlstLuong("PC_TN")) Then Me.PC_TN = CType(drlstLuong("PC_TN"), Double)
            If Not IsDBNull(drlstLuong("PC_KHAC")) Then Me.PC_KHAC = CType(drlstLuong("PC_KHAC"), Double)
            ' TONG_PC is read as stored and is not recomputed from the PC_ columns copied just
            ' above.
            If Not IsDBNull(drlstLuong("TONG_PC")) Then Me.TONG_PC = CType(drlstLuong("TONG_PC"), Double)
            If Not IsDBNull(drlstLuong("PHEP_NAM")) Then Me.PHEP_NAM = CType(drlstLuong("PHEP_NAM"), Double)
            If Not IsDBNull(drlstLuong("PHEP_DA_NGHI")) Then Me.PHEP_DA_NGHI = CType(drlstLuong("PHEP_DA_NGHI"), Double)
            ' C1 through T16 are read in their declared interleaved order. Each column is looked
            ' up by name, so the order only matters for which fields are already set if an
            ' exception stops the copy part-way.
            If Not IsDBNull(drlstLuong("C1")) Then Me.C1 = CType(drlstLuong("C1"), Double)
            If Not IsDBNull(drlstLuong("T1")) Then Me.T1 = CType(drlstLuong("T1"), Double)
            If Not IsDBNull(drlstLuong("C2")) Then Me.C2 = CType(drlstLuong("C2"), Double)
            If Not IsDBNull(drlstLuong("T2")) Then Me.T2 = CType(drlstLuong("T2"), Double)
            If Not IsDBNull(drlstLuong("C3")) Then Me.C3 = CType(drlstLuong("C3"), Double)
            If Not IsDBNull(drlstLuong("T3")) Then Me.T3 = CType(drlstLuong("T3"), Double)
            If Not IsDBNull(drlstLuong("C4")) Then Me.C4 = CType(drlstLuong("C4"), Double)
            If Not IsDBNull(drlstLuong("T4")) Then Me.T4 = CType(drlstLuong("T4"), Double)
            If Not IsDBNull(drlstLuong("C5")) Then Me.C5 = CType(drlstLuong("C5"), Double)
            If Not IsDBNull(drlstLuong("T5")) Then Me.T5 = CType(drlstLuong("T5"), Double)
            If Not IsDBNull(drlstLuong("C6")) Then Me.C6 = CType(drlstLuong("C6"), Double)
            If Not IsDBNull(drlstLuong("T6")) Then Me.T6 = CType(drlstLuong("T6"), Double)
            If Not IsDBNull(drlstLuong("C7")) Then Me.C7 = CType(drlstLuong("C7"), Double)
            If Not IsDBNull(drlstLuong("T7")) Then Me.T7 = CType(drlstLuong("T7"), Double)
            If Not IsDBNull(drlstLuong("C8")) Then Me.C8 = CType(drlstLuong("C8"), Double)
            If Not IsDBNull(drlstLuong("T8")) Then Me.T8 = CType(drlstLuong("T8"), Double)
            If Not IsDBNull(drlstLuong("C9")) Then Me.C9 = CType(drlstLuong("C9"), Double)
            If Not IsDBNull(drlstLuong("T9")) Then Me.T9 = CType(drlstLuong("T9"), Double)
            If Not IsDBNull(drlstLuong("C10")) Then Me.C10 = CType(drlstLuong("C10"), Double)
            If Not IsDBNull(drlstLuong("T10")) Then Me.T10 = CType(drlstLuong("T10"), Double)
            If Not IsDBNull(drlstLuong("C11")) Then Me.C11 = CType(drlstLuong("C11"), Double)
            If Not IsDBNull(drlstLuong("T11")) Then Me.T11 = CType(drlstLuong("T11"), Double)
            If Not IsDBNull(drlstLuong("C12")) Then Me.C12 = CType(drlstLuong("C12"), Double)
            If Not IsDBNull(drlstLuong("T12")) Then Me.T12 = CType(drlstLuong("T12"), Double)
            If Not IsDBNull(drlstLuong("C13")) Then Me.C13 = CType(drlstLuong("C13"), Double)
            If Not IsDBNull(drlstLuong("T13")) Then Me.T13 = CType(drlstLuong("T13"), Double)
            If Not IsDBNull(drlstLuong("C14")) Then Me.C14 = CType(drlstLuong("C14"), Double)
            If Not IsDBNull(drlstLuong("T14")) Then Me.T14 = CType(drlstLuong("T14"), Double)
            If Not IsDBNull(drlstLuong("C15")) Then Me.C15 = CType(drlstLuong("C15"), Double)
            If Not IsDBNull(drlstLuong("T15")) Then Me.T15 = CType(drlstLuong("T15"), Double)
            If Not IsDBNull(drlstLuong("C16")) Then Me.C16 = CType(drlstLuong("C16"), Double)
            If Not IsDBNull(drlstLuong("T16")) Then Me.T16 = CType(drlstLuong("T16"), Double)
            If Not IsDBNull(drlstLuong("THUONG")) Then Me.THUONG = CType(drlstLuong("THUONG"), Double)
            If Not IsDBNull(drlstLuong("PHAT")) Then Me.PHAT = CType(drlstLuong("PHAT"), Double)
            If Not IsDBNull(drlstLuong("BHXH")) Then Me.BHXH = CType(drlstLuong("BHXH"), Double)
            If Not IsDBNull(drlstLuong("BHYT")) Then Me.BHYT = CType(drlstLuong("BHYT"), Double)
            If Not IsDBNull(drlstLuong("TRUY_LINH")) Then Me.TRUY_LINH = CType(drlstLuong("TRUY_LINH"), Double)
            If Not IsDBNull(drlstLuong("TAM_UNG")) Then Me.TAM_UNG = CType(drlstLuong("TAM_UNG"), Double)
            ' The column name must match the mixed-case KyII spelling used in the Insert and
            ' Update parameters.
            If Not IsDBNull(drlstLuong("KyII")) Then Me.KyII = CType(drlstLuong("KyII"), Double)
            ' TONG_LUONG, like TONG_PC, is taken from the row as stored rather than summed from
            ' the other amounts.
            If Not IsDBNull(drlstLuong("TONG_LUONG")) Then Me.TONG_LUONG = CType(drlstLuong("TONG_LUONG"), Double)
            If Not IsDBNull(drlstLuong("PTR_THUE")) Then Me.PTR_THUE = CType(drlstLuong("PTR_THUE"), Double)
            If Not IsDBNull(drlstLuong("LUONG_THUE")) Then Me.LUONG_THUE = CType(drlstLuong("LUONG_THUE"), Double)
            If Not IsDBNull(drlstLuong("THUE_TN")) Then Me.THUE_TN = CType(drlstLuong("THUE_TN"), Double)
            If Not IsDBNull(drlstLuong("THUC_LINH")) Then Me.THUC_LINH = CType(drlstLuong("THUC_LINH"), Double)
            If Not IsDBNull(drlstLuong("TIENVN")) Then Me.TIENVN = CType(drlstLuong("TIENVN"), Double)
            ' GHI_CHU is the last assignment, so it is reached only when every earlier column was
            ' present and convertible.
            Me.GHI_CHU = drlstLuong("GHI_CHU").ToString()


        Catch ex As Exception
            ' The exception goes to LogHelper.SaveToFile and Fx.Alert and is swallowed. Load,
            ' which calls this method, therefore returns normally with the object possibly only
            ' partly updated.
            LogHelper.SaveToFile(ex.Message, "bit2NhanSuBangLuong.Create", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
End Class
