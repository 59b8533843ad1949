Namespace CoreLib

    ''' <summary>Kinds of resources (bit1LoaiNguonLuc.BIT_LOAI_NL bits); 0 is every kind.</summary>
    Public Enum eLoaiNguonLuc As Integer
        TatCa = 0
        ''' <summary>Works (LA_CTR, 8).</summary>
        HA_TANG = 8
        ''' <summary>Services (LA_DV, 64).</summary>
        DICH_VU = 64
        ''' <summary>Contracts (LA_HD, 512): the funding sources of receipts.</summary>
        HopDong = 512
        ''' <summary>Kinds held in stock: materials, auxiliary materials, semi-finished goods, products, goods, tools (1+2+4+16+32+256).</summary>
        eTonKho = 311
    End Enum

    ''' <summary>Kinds of business operations (bit1NghiepVu.BIT_NVU bits); NONE is no filter.</summary>
    Public Enum BIT_NVU As Integer
        NONE = 0
        NHAP = 1
        XUAT = 2
        MUA = 4
        BAN = 8
        TAT_CA = 15
    End Enum

    ''' <summary>Voucher groups (bit1NghiepVu.BIT_NHOM_CT bits); None is no filter.</summary>
    Public Enum eNhomChungTu As Integer
        None = 0
        TAT_CA = Integer.MaxValue
    End Enum

    ''' <summary>Which accounts a chart-of-accounts list shows.</summary>
    Public Enum eTKA As Integer
        All = 0
        [Default] = 0
        DetailOnly = 1
    End Enum

    ''' <summary>Kinds of business partners (bit1DoiTuong flags ISKH, ISNCC, NHAN_VIEN).</summary>
    Public Enum eLoaiDoiTuong As Integer
        KhachHang = 1
        NhaCungCap = 2
        NhanVien = 3
    End Enum

End Namespace

Namespace CoreLib

    ''' <summary>Form states under the names the forms use; add and edit carry ActionState's codes 21 and 31.</summary>
    Public Enum EnumAction As Integer
        [Default] = 0
        Cancel = 1
        Sum = 2
        Add = 21
        Edit = 31
        Delete = 40
    End Enum

    Public Enum EActionState As Integer
        actionStateLoad = 0
        Normal = 0
        actionStateNew = 21
        Insert = 21
        actionStateUpdate = 31
        Update = 31
    End Enum

    Public Enum enmAction As Integer
        adActionNone = 0
        adAddNew = 21
        ACT_ADD = 21
        adEdit = 31
        ACT_EDIT = 31
        ''' <summary>The form was opened by another form to pick or add a row.</summary>
        adOutSide = 99
    End Enum

    Public Enum e_Action As Integer
        AddNew = 21
        Update = 31
    End Enum

    ''' <summary>The value a combo keeps for its select list.</summary>
    Public Enum SelectListMode As Integer
        IDvalue = 1
    End Enum

    Public Enum eLanguage As Integer
        Vietnamese = 0
        English = 1
    End Enum

    ''' <summary>App.LanguageMode values.</summary>
    Public Enum eLanguageMode As Integer
        vi = 0
        en = 1
    End Enum

    ''' <summary>What changed on the server, told to the forms listening to DataChanged.</summary>
    Public Enum eSeverDataAction As Integer
        FinanceYear = 100
    End Enum

    ''' <summary>What a DataChanged event reports (the ActionState codes).</summary>
    Public Enum DataActions As Integer
        Insert = 21
        Update = 31
        Delete = 40
    End Enum

    ''' <summary>A change a form made: the object changed and the action (ActionState code or eSeverDataAction).</summary>
    Public Class DataActionEventArgs
        Inherits EventArgs

        Public Sub New(ByVal data As Object, ByVal action As Integer)
            Me.Data = data
            Me.Action = action
        End Sub

        Public ReadOnly Property Data As Object
        Public ReadOnly Property Action As Integer

        Public ReadOnly Property DataAction As DataActions
            Get
                Return CType(Action, DataActions)
            End Get
        End Property
    End Class

End Namespace

Namespace CoreLib

    ''' <summary>Form states (ActionState codes) under the names TienTeForm uses.</summary>
    Public Enum eAction As Integer
        None = 0
        AddNew = 21
        Edit = 31
    End Enum

    ''' <summary>Stock pricing methods (bit1NguonLuc.MA_CTG); the names are shown as the methods' names.</summary>
    Public Enum ePPTinhGia As Integer
        BINH_QUAN_CA_KY = 1
        BINH_QUAN_LIEN_HOAN = 2
        NHAP_TRUOC_XUAT_TRUOC = 3
        NHAP_SAU_XUAT_TRUOC = 4
        HANG_TON_CUOI_KY = 5
        GIA_THUC_TE_DICH_DANH = 6
    End Enum

    ''' <summary>App.LanguageMode 0: the texts as written (Vietnamese), no localized names.</summary>
    Public Enum LanguageMode As Integer
        None = 0
        NgonNguMacDinh = 0
    End Enum

    Public Enum LanguageModes As Integer
        None = 0
        Origin = 0
    End Enum

    Public Enum enumLanguageMode As Integer
        NoLocalized = 0
    End Enum

    ''' <summary>sysLog action codes under the names the classes use: 21 insert, 31 update, 40 delete.</summary>
    Public Enum LogAction As Integer
        Create = 21
        Insert = 21
        Edit = 31
        Update = 31
        Delete = 40
    End Enum

    Public Enum ActionType As Integer
        Insert = 21
        InsertNew = 21
        Modi = 31
        Edit = 31
        Update = 31
        Delete = 40
    End Enum

    Public Enum ActionLogType As Integer
        Insert = 21
        Updated = 31
        Delete = 40
    End Enum

    Public Enum LogFunction As Integer
        Insert = 21
        Update = 31
        Delete = 40
    End Enum

    Public Enum eLog As Integer
        ThemMoi = 21
        SuaDoi = 31
        Xoa = 40
    End Enum

    Public Enum eLogTable As Integer
        INSERT_RECORD = 21
        UPDATE_RECORD = 31
        DELETE_RECORD = 40
    End Enum

    Public NotInheritable Class CommonConstants
        Public Enum enuLogDBActionType As Integer
            LogDBInsert = 21
            LogDBUpdate = 31
            LogDBDelete = 40
        End Enum
    End Class

    ''' <summary>Select-list modes under other names (see eSelectListMode).</summary>
    Public Enum SelectMode As Integer
        MustExistText = 0
        AllowText = 1
    End Enum

    Public Enum eShowSelectList As Integer
        None = 0
        EditMode = 1
    End Enum

    ''' <summary>Picture helpers.</summary>
    Public NotInheritable Class ImageHelper
        ''' <summary>A copy of the image drawn at the given size with the given interpolation.</summary>
        Public Shared Function ResizeImage(ByVal image As Image, ByVal width As Integer, ByVal height As Integer,
                                           Optional ByVal mode As Drawing2D.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic) As Image
            If image Is Nothing Then Return Nothing
            Dim b As New Bitmap(Math.Max(1, width), Math.Max(1, height))
            Using g As Graphics = Graphics.FromImage(b)
                g.InterpolationMode = mode
                g.DrawImage(image, 0, 0, b.Width, b.Height)
            End Using
            Return b
        End Function
    End Class

End Namespace

' In the root namespace: the dictionaries' combos use it with only TELDARA.Controls/Extensions imported.
''' <summary>What a combo's select list does, in the numbers the designers set: nothing (None, SelectOnly: 0), or
''' the list for typed text that matches no row, an empty box allowed (SelectOrAdd, RemoveBound, SharpColumns: 1).</summary>
Public Enum eSelectListMode As Integer
    None = 0
    SelectOnly = 0
    SelectOrAdd = 1
    RemoveBound = 1
    SharpColumns = 1
End Enum


Namespace CoreLib

    ''' <summary>Detail-form states (ActionState codes; copies have their own codes).</summary>
    Public Enum ActionStateEnum As Integer
        DoNothing = 0
        Adding = 21
        ActionCopy = 22
        ActionCopyLoad = 23
        ActionAddSaved = 24
        Editing = 31
        ActionEdit = 31
    End Enum

    Public Enum FormStateEnum As Integer
        ADD = 21
        EDIT = 31
    End Enum

    ''' <summary>Marks of a row's RowState column: 0 and up are kept (added/edited), below 0 deleted (filtered out with "RowState >= 0").</summary>
    Public Enum RowStateEnum As Integer
        NewRow = 0
        DeletedRow = -1
    End Enum

    ''' <summary>Standard messages of Fx.ReturnMsgString.</summary>
    Public Enum enumMessage As Integer
        ExistCode = 1
    End Enum

    Public Enum eLogType As Integer
        Insert = 21
        Update = 31
        Delete = 40
    End Enum

    Public Enum eLogAction As Integer
        Insert = 21
        Update = 31
        Delete = 40
    End Enum

    ''' <summary>Flags of ReportInfo.TransactionType.</summary>
    Public Enum TransactionTypes As Integer
        InKho = 32
    End Enum

    ''' <summary>App.FontMode: None keeps the report definitions' own fonts.</summary>
    Public Enum FontMode As Integer
        None = 0
        Program = 1
    End Enum

    ''' <summary>Balance kinds of the account ledgers (their names are the balance columns).</summary>
    Public Enum eLaySoDu As Integer
        DauKy = 0
        DKN = 1
        DKC = 2
        DK = 3
        PSN = 4
        PSC = 5
        CKN = 6
        CKC = 7
        CK = 8
    End Enum

    ''' <summary>Account detail flags summed into @BIT_LOAI_TK.</summary>
    Public Enum BIT_TKA As Integer
        BIT_TKDU = 1
        BIT_KDU_TK = 1
        BIT_TKCT = 2
        BIT_TK_NOT_CT = 2
        BIT_TKDT = 4
        BIT_DT = 4
        BIT_TKSP = 8
        BIT_SP = 8
        BIT_TKKM = 16
        BIT_KM = 16
        BIT_TKVV = 32
        BIT_VV = 32
        BIT_TKYTP = 64
        BIT_YTP = 64
    End Enum

    ''' <summary>sysLog action codes as Enums.ActionType.</summary>
    Public NotInheritable Class Enums
        Public Enum ActionType As Integer
            Insert = 21
            Edit = 31
            Delete = 40
        End Enum
    End Class

    ''' <summary>Flag arithmetic on Integer flag sets.</summary>
    Public NotInheritable Class FlagsHelper
        Public Shared Function AddFlag(ByVal value As Integer, ByVal flag As Integer) As Integer
            Return value Or flag
        End Function
    End Class

End Namespace
