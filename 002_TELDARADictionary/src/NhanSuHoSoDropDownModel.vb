' Maps one row of the bit2NhanSuHoSo table onto an object with one property per column, and moves
' that row between the object and the database through Db. Load fetches a row by ID_DT and hands
' it to ImportFromDR, or clears every field through ResetValue when no row comes back. Insert
' writes every column except ID_DT and stores the key the database generated back into ID_DT, so
' Update, Delete and Exist can then target the same row through that property. Each failure is
' logged and alerted to the user. The write methods and ExistExID then rethrow, while Load,
' LoadTable, Exist, ImportFromDR and ResetValue swallow the error and carry on.
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.LogManager

''' <summary>
''' Each property below is a plain get/set over its private field with no checks, so values reach
''' the queries exactly as callers assigned them.
''' </summary>
Public Class NhanSuHoSoDropDownModel
    ''' <summary>
    ''' Row key. Insert fills it from the identity value read back after the INSERT. Update uses it
    ''' as its WHERE key, and Load, Delete and Exist fall back to it when they get no positive
    ''' argument.
    ''' </summary>
    Private mID_DT As Int32
    Private mGID_DT As Guid
    Private mID_BP As Int32
    Private mID_DV As Int32
    Private mMA_HS As String
    Private mMA_DT As String
    Private mTEN_DT As String
    Private mBI_DANH As String
    Private mDIA_CHI As String
    Private mMS_THUE As String
    Private mDIEN_THOAI As String
    Private mE_MAIL As String
    Private mWEB_SITE As String
    Private mSO_TKNH As String
    Private mNGAN_HANG As String
    ''' <summary>
    ''' Date fields hold DateTime.MinValue whenever they were never set or the column was NULL,
    ''' because Nothing for a DateTime is its default value.
    ''' </summary>
    Private mNGAY_SINH As DateTime
    Private mNOI_SINH As String
    Private mSO_CMT As String
    Private mNGAY_CAP_CMT As DateTime
    Private mNOI_CAP_CMT As String
    Private mNGAY_VAO_CTY As DateTime
    Private mGIOI_TINH As Int32
    Private mGHI_CHU As String
    Private mDIEN_GIAI As String
    Private mTT_HN As Int32
    Private mID_QGIA As Int32
    Private mID_TINH As Int32
    Private mID_DTOC As Int32
    Private mID_TGIAO As Int32
    Private mDIA_CHI_QQ As String
    Private mID_TINH_QQ As Int32
    Private mID_HUYEN_QQ As Int32
    Private mID_PXA_QQ As Int32
    Private mDIA_CHI_HK As String
    Private mID_TINH_HK As Int32
    Private mID_HUYEN_HK As Int32
    Private mID_PXA_HK As Int32
    Private mID_CDCS As Int32
    Private mNGAY_TAO As DateTime
    Private mNGAY_SUA As DateTime
    ''' <summary>
    ''' Not used by any query or by ImportFromDR, the constructors or ResetValue, so it keeps
    ''' whatever a caller last assigned for the life of the object.
    ''' </summary>
    Private _GHI_CHU_CDCS As String
    ''' <summary>
    ''' Every SQL string in this class names the table literally, so changing this value does not
    ''' change which table Load, Insert, Update, Delete or the Exist checks use.
    ''' </summary>
    Private m_TableName As String = "bit2NhanSuHoSo"

    ''' <summary>
    ''' Sets the same defaults as ResetValue: 0 for integers, "" for strings, Guid.Empty for GID_DT
    ''' (Nothing on a Guid) and DateTime.MinValue for dates, so a new object matches the state Load
    ''' leaves behind when no row is found.
    ''' </summary>
    Public Sub New()
        ID_DT = 0
        GID_DT = Nothing
        ID_BP = 0
        ID_DV = 0
        MA_HS = ""
        MA_DT = ""
        TEN_DT = ""
        BI_DANH = ""
        DIA_CHI = ""
        MS_THUE = ""
        DIEN_THOAI = ""
        E_MAIL = ""
        WEB_SITE = ""
        SO_TKNH = ""
        NGAN_HANG = ""
        NGAY_SINH = Nothing
        NOI_SINH = ""
        SO_CMT = ""
        NGAY_CAP_CMT = Nothing
        NOI_CAP_CMT = ""
        NGAY_VAO_CTY = Nothing
        GIOI_TINH = 0
        GHI_CHU = ""
        DIEN_GIAI = ""
        TT_HN = 0
        ID_QGIA = 0
        ID_TINH = 0
        ID_DTOC = 0
        ID_TGIAO = 0
        DIA_CHI_QQ = ""
        ID_TINH_QQ = 0
        ID_HUYEN_QQ = 0
        ID_PXA_QQ = 0
        DIA_CHI_HK = ""
        ID_TINH_HK = 0
        ID_HUYEN_HK = 0
        ID_PXA_HK = 0
        ID_CDCS = 0
        NGAY_TAO = Nothing
        NGAY_SUA = Nothing
    End Sub

    ''' <summary>
    ''' Fills all 40 fields, ID_DT included, in field order without touching the database. Many
    ''' neighbouring parameters share a type (Int32 ids, strings), so a swapped pair compiles
    ''' silently and lands in the wrong column on the next Insert or Update.
    ''' </summary>
    Public Sub New(_ID_DT As Int32, _GID_DT As Guid, _ID_BP As Int32, _ID_DV As Int32, _MA_HS As String, _MA_DT As String, _TEN_DT As String, _BI_DANH As String, _DIA_CHI As String, _MS_THUE As String, _DIEN_THOAI As String, _E_MAIL As String, _WEB_SITE As String, _SO_TKNH As String, _NGAN_HANG As String, _NGAY_SINH As DateTime, _NOI_SINH As String, _SO_CMT As String, _NGAY_CAP_CMT As DateTime, _NOI_CAP_CMT As String, _NGAY_VAO_CTY As DateTime, _GIOI_TINH As Int32, _GHI_CHU As String, _DIEN_GIAI As String, _TT_HN As Int32, _ID_QGIA As Int32, _ID_TINH As Int32, _ID_DTOC As Int32, _ID_TGIAO As Int32, _DIA_CHI_QQ As String, _ID_TINH_QQ As Int32, _ID_HUYEN_QQ As Int32, _ID_PXA_QQ As Int32, _DIA_CHI_HK As String, _ID_TINH_HK As Int32, _ID_HUYEN_HK As Int32, _ID_PXA_HK As Int32, _ID_CDCS As Int32, _NGAY_TAO As DateTime, _NGAY_SUA As DateTime)
        ID_DT = _ID_DT
        GID_DT = _GID_DT
        ID_BP = _ID_BP
        ID_DV = _ID_DV
        MA_HS = _MA_HS
        MA_DT = _MA_DT
        TEN_DT = _TEN_DT
        BI_DANH = _BI_DANH
        DIA_CHI = _DIA_CHI
        MS_THUE = _MS_THUE
        DIEN_THOAI = _DIEN_THOAI
        E_MAIL = _E_MAIL
        WEB_SITE = _WEB_SITE
        SO_TKNH = _SO_TKNH
        NGAN_HANG = _NGAN_HANG
        NGAY_SINH = _NGAY_SINH
        NOI_SINH = _NOI_SINH
        SO_CMT = _SO_CMT
        NGAY_CAP_CMT = _NGAY_CAP_CMT
        NOI_CAP_CMT = _NOI_CAP_CMT
        NGAY_VAO_CTY = _NGAY_VAO_CTY
        GIOI_TINH = _GIOI_TINH
        GHI_CHU = _GHI_CHU
        DIEN_GIAI = _DIEN_GIAI
        TT_HN = _TT_HN
        ID_QGIA = _ID_QGIA
        ID_TINH = _ID_TINH
        ID_DTOC = _ID_DTOC
        ID_TGIAO = _ID_TGIAO
        DIA_CHI_QQ = _DIA_CHI_QQ
        ID_TINH_QQ = _ID_TINH_QQ
        ID_HUYEN_QQ = _ID_HUYEN_QQ
        ID_PXA_QQ = _ID_PXA_QQ
        DIA_CHI_HK = _DIA_CHI_HK
        ID_TINH_HK = _ID_TINH_HK
        ID_HUYEN_HK = _ID_HUYEN_HK
        ID_PXA_HK = _ID_PXA_HK
        ID_CDCS = _ID_CDCS
        NGAY_TAO = _NGAY_TAO
        NGAY_SUA = _NGAY_SUA
    End Sub

    ''' <summary>
    ''' The key shared by every single-row method here: a value of 0 means the object is not yet
    ''' tied to a stored row, which is the state after construction, ResetValue or a Load that found
    ''' nothing.
    ''' </summary>
    Public Property ID_DT() As Int32
        Get
            Return mID_DT
        End Get
        Set(value As Int32)
            mID_DT = value
        End Set
    End Property

    ''' <summary>
    ''' Insert writes this value as it stands and generates no Guid itself, so a record the caller
    ''' never filled in is stored with Guid.Empty.
    ''' </summary>
    Public Property GID_DT() As Guid
        Get
            Return mGID_DT
        End Get
        Set(value As Guid)
            mGID_DT = value
        End Set
    End Property

    Public Property ID_BP() As Int32
        Get
            Return mID_BP
        End Get
        Set(value As Int32)
            mID_BP = value
        End Set
    End Property

    Public Property ID_DV() As Int32
        Get
            Return mID_DV
        End Get
        Set(value As Int32)
            mID_DV = value
        End Set
    End Property

    Public Property MA_HS() As String
        Get
            Return mMA_HS
        End Get
        Set(value As String)
            mMA_HS = value
        End Set
    End Property

    ''' <summary>
    ''' The code compared by ExistExID when checking whether another row already uses it.
    ''' </summary>
    Public Property MA_DT() As String
        Get
            Return mMA_DT
        End Get
        Set(value As String)
            mMA_DT = value
        End Set
    End Property

    Public Property TEN_DT() As String
        Get
            Return mTEN_DT
        End Get
        Set(value As String)
            mTEN_DT = value
        End Set
    End Property

    Public Property BI_DANH() As String
        Get
            Return mBI_DANH
        End Get
        Set(value As String)
            mBI_DANH = value
        End Set
    End Property

    Public Property DIA_CHI() As String
        Get
            Return mDIA_CHI
        End Get
        Set(value As String)
            mDIA_CHI = value
        End Set
    End Property

    Public Property MS_THUE() As String
        Get
            Return mMS_THUE
        End Get
        Set(value As String)
            mMS_THUE = value
        End Set
    End Property

    Public Property DIEN_THOAI() As String
        Get
            Return mDIEN_THOAI
        End Get
        Set(value As String)
            mDIEN_THOAI = value
        End Set
    End Property

    Public Property E_MAIL() As String
        Get
            Return mE_MAIL
        End Get
        Set(value As String)
            mE_MAIL = value
        End Set
    End Property

    Public Property WEB_SITE() As String
        Get
            Return mWEB_SITE
        End Get
        Set(value As String)
            mWEB_SITE = value
        End Set
    End Property

    Public Property SO_TKNH() As String
        Get
            Return mSO_TKNH
        End Get
        Set(value As String)
            mSO_TKNH = value
        End Set
    End Property

    Public Property NGAN_HANG() As String
        Get
            Return mNGAN_HANG
        End Get
        Set(value As String)
            mNGAN_HANG = value
        End Set
    End Property

    Public Property NGAY_SINH() As DateTime
        Get
            Return mNGAY_SINH
        End Get
        Set(value As DateTime)
            mNGAY_SINH = value
        End Set
    End Property

    Public Property NOI_SINH() As String
        Get
            Return mNOI_SINH
        End Get
        Set(value As String)
            mNOI_SINH = value
        End Set
    End Property

    Public Property SO_CMT() As String
        Get
            Return mSO_CMT
        End Get
        Set(value As String)
            mSO_CMT = value
        End Set
    End Property

    Public Property NGAY_CAP_CMT() As DateTime
        Get
            Return mNGAY_CAP_CMT
        End Get
        Set(value As DateTime)
            mNGAY_CAP_CMT = value
        End Set
    End Property

    Public Property NOI_CAP_CMT() As String
        Get
            Return mNOI_CAP_CMT
        End Get
        Set(value As String)
            mNOI_CAP_CMT = value
        End Set
    End Property

    Public Property NGAY_VAO_CTY() As DateTime
        Get
            Return mNGAY_VAO_CTY
        End Get
        Set(value As DateTime)
            mNGAY_VAO_CTY = value
        End Set
    End Property

    Public Property GIOI_TINH() As Int32
        Get
            Return mGIOI_TINH
        End Get
        Set(value As Int32)
            mGIOI_TINH = value
        End Set
    End Property

    Public Property GHI_CHU() As String
        Get
            Return mGHI_CHU
        End Get
        Set(value As String)
            mGHI_CHU = value
        End Set
    End Property

    Public Property DIEN_GIAI() As String
        Get
            Return mDIEN_GIAI
        End Get
        Set(value As String)
            mDIEN_GIAI = value
        End Set
    End Property

    Public Property TT_HN() As Int32
        Get
            Return mTT_HN
        End Get
        Set(value As Int32)
            mTT_HN = value
        End Set
    End Property

    Public Property ID_QGIA() As Int32
        Get
            Return mID_QGIA
        End Get
        Set(value As Int32)
            mID_QGIA = value
        End Set
    End Property

    Public Property ID_TINH() As Int32
        Get
            Return mID_TINH
        End Get
        Set(value As Int32)
            mID_TINH = value
        End Set
    End Property

    Public Property ID_DTOC() As Int32
        Get
            Return mID_DTOC
        End Get
        Set(value As Int32)
            mID_DTOC = value
        End Set
    End Property

    Public Property ID_TGIAO() As Int32
        Get
            Return mID_TGIAO
        End Get
        Set(value As Int32)
            mID_TGIAO = value
        End Set
    End Property

    Public Property DIA_CHI_QQ() As String
        Get
            Return mDIA_CHI_QQ
        End Get
        Set(value As String)
            mDIA_CHI_QQ = value
        End Set
    End Property

    Public Property ID_TINH_QQ() As Int32
        Get
            Return mID_TINH_QQ
        End Get
        Set(value As Int32)
            mID_TINH_QQ = value
        End Set
    End Property

    Public Property ID_HUYEN_QQ() As Int32
        Get
            Return mID_HUYEN_QQ
        End Get
        Set(value As Int32)
            mID_HUYEN_QQ = value
        End Set
    End Property

    Public Property ID_PXA_QQ() As Int32
        Get
            Return mID_PXA_QQ
        End Get
        Set(value As Int32)
            mID_PXA_QQ = value
        End Set
    End Property

    Public Property DIA_CHI_HK() As String
        Get
            Return mDIA_CHI_HK
        End Get
        Set(value As String)
            mDIA_CHI_HK = value
        End Set
    End Property

    Public Property ID_TINH_HK() As Int32
        Get
            Return mID_TINH_HK
        End Get
        Set(value As Int32)
            mID_TINH_HK = value
        End Set
    End Property

    Public Property ID_HUYEN_HK() As Int32
        Get
            Return mID_HUYEN_HK
        End Get
        Set(value As Int32)
            mID_HUYEN_HK = value
        End Set
    End Property

    Public Property ID_PXA_HK() As Int32
        Get
            Return mID_PXA_HK
        End Get
        Set(value As Int32)
            mID_PXA_HK = value
        End Set
    End Property

    Public Property ID_CDCS() As Int32
        Get
            Return mID_CDCS
        End Get
        Set(value As Int32)
            mID_CDCS = value
        End Set
    End Property

    ''' <summary>
    ''' No method in this class stamps NGAY_TAO or NGAY_SUA. Insert and Update write whatever the
    ''' caller set, and Update also rewrites NGAY_TAO from the object, so it must hold the loaded
    ''' value when an edit is saved.
    ''' </summary>
    Public Property NGAY_TAO() As DateTime
        Get
            Return mNGAY_TAO
        End Get
        Set(value As DateTime)
            mNGAY_TAO = value
        End Set
    End Property

    Public Property NGAY_SUA() As DateTime
        Get
            Return mNGAY_SUA
        End Get
        Set(value As DateTime)
            mNGAY_SUA = value
        End Set
    End Property

    ''' <summary>
    ''' An omitted argument arrives as 0 (Nothing for Int32), which triggers the fallback to the
    ''' object's own ID_DT.
    ''' </summary>
    Public Sub Load(Optional _ID_DT As Int32 = Nothing)
        Dim _sql As String = "SELECT * FROM [bit2NhanSuHoSo] WHERE (ID_DT = @ID_DT)"
        Try
            Dim _Params As New List(Of DbParameter)()
            ' IIf evaluates both branches and returns Object. For example, Load(15) queries key
            ' 15, while Load(), Load(0) or Load(-3) query the current ID_DT.
            _Params.Add(New DbParameter("@ID_DT", IIf(_ID_DT > 0, _ID_DT, ID_DT), False))
            Dim _dt As DataTable = Db.LoadTable(_sql, _Params, False)
            ' Only the first returned row is imported; any further rows with the same ID_DT are
            ' ignored.
            If _dt.Rows.Count > 0 Then
                ImportFromDR(_dt.Rows(0))
            Else
                ' A missing row clears every field, ID_DT included, so after loading an unknown
                ' key ID_DT reads 0 rather than the requested value; callers can test that to tell
                ' found from not found.
                ResetValue()
            End If
        Catch ex As Exception
            ' Read errors are logged, shown to the user and swallowed. The fields are reset as
            ' for a missing row, and the caller is not told the load failed.
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ResetValue()
        End Try
    End Sub

    ''' <summary>
    ''' Returns every row of the table with no filter or ordering. On failure the error is logged
    ''' and alerted and Nothing is returned, so callers must check for Nothing before using the
    ''' result.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim _Result As DataTable = Nothing
        Dim _sql As String = "SELECT * FROM [bit2NhanSuHoSo]"
        Try
            _Result = Db.LoadTable(_sql, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return _Result
    End Function

    Public Function Insert() As Int32
        Dim _Result As Int32 = 0
        ' ID_DT is left out of the column list so the database assigns it; the second statement
        ' returns @@IDENTITY, the last identity value generated in this session in any scope, with
        ' ISNULL turning a missing value into 0.
        Dim _sql As String = "INSERT INTO [bit2NhanSuHoSo] (GID_DT, ID_BP, ID_DV, MA_HS, MA_DT, TEN_DT, BI_DANH, DIA_CHI, MS_THUE, DIEN_THOAI, E_MAIL, WEB_SITE, SO_TKNH, NGAN_HANG, NGAY_SINH, NOI_SINH, SO_CMT, NGAY_CAP_CMT, NOI_CAP_CMT, NGAY_VAO_CTY, GIOI_TINH, GHI_CHU, DIEN_GIAI, TT_HN, ID_QGIA, ID_TINH, ID_DTOC, ID_TGIAO, DIA_CHI_QQ, ID_TINH_QQ, ID_HUYEN_QQ, ID_PXA_QQ, DIA_CHI_HK, ID_TINH_HK, ID_HUYEN_HK, ID_PXA_HK, ID_CDCS, NGAY_TAO, NGAY_SUA)  VALUES (@GID_DT, @ID_BP, @ID_DV, @MA_HS, @MA_DT, @TEN_DT, @BI_DANH, @DIA_CHI, @MS_THUE, @DIEN_THOAI, @E_MAIL, @WEB_SITE, @SO_TKNH, @NGAN_HANG, @NGAY_SINH, @NOI_SINH, @SO_CMT, @NGAY_CAP_CMT, @NOI_CAP_CMT, @NGAY_VAO_CTY, @GIOI_TINH, @GHI_CHU, @DIEN_GIAI, @TT_HN, @ID_QGIA, @ID_TINH, @ID_DTOC, @ID_TGIAO, @DIA_CHI_QQ, @ID_TINH_QQ, @ID_HUYEN_QQ, @ID_PXA_QQ, @DIA_CHI_HK, @ID_TINH_HK, @ID_HUYEN_HK, @ID_PXA_HK, @ID_CDCS, @NGAY_TAO, @NGAY_SUA);SELECT IsNULL(@@IDENTITY,0)"
        Try
            Dim _Params As New List(Of DbParameter)()
            _Params.Add(New DbParameter("@GID_DT", GID_DT, False))
            _Params.Add(New DbParameter("@ID_BP", ID_BP, False))
            _Params.Add(New DbParameter("@ID_DV", ID_DV, False))
            _Params.Add(New DbParameter("@MA_HS", MA_HS, False))
            _Params.Add(New DbParameter("@MA_DT", MA_DT, False))
            _Params.Add(New DbParameter("@TEN_DT", TEN_DT, False))
            _Params.Add(New DbParameter("@BI_DANH", BI_DANH, False))
            _Params.Add(New DbParameter("@DIA_CHI", DIA_CHI, False))
            _Params.Add(New DbParameter("@MS_THUE", MS_THUE, False))
            _Params.Add(New DbParameter("@DIEN_THOAI", DIEN_THOAI, False))
            _Params.Add(New DbParameter("@E_MAIL", E_MAIL, False))
            _Params.Add(New DbParameter("@WEB_SITE", WEB_SITE, False))
            _Params.Add(New DbParameter("@SO_TKNH", SO_TKNH, False))
            _Params.Add(New DbParameter("@NGAN_HANG", NGAN_HANG, False))
            _Params.Add(New DbParameter("@NGAY_SINH", NGAY_SINH, False))
            _Params.Add(New DbParameter("@NOI_SINH", NOI_SINH, False))
            _Params.Add(New DbParameter("@SO_CMT", SO_CMT, False))
            _Params.Add(New DbParameter("@NGAY_CAP_CMT", NGAY_CAP_CMT, False))
            _Params.Add(New DbParameter("@NOI_CAP_CMT", NOI_CAP_CMT, False))
            _Params.Add(New DbParameter("@NGAY_VAO_CTY", NGAY_VAO_CTY, False))
            _Params.Add(New DbParameter("@GIOI_TINH", GIOI_TINH, False))
            _Params.Add(New DbParameter("@GHI_CHU", GHI_CHU, False))
            _Params.Add(New DbParameter("@DIEN_GIAI", DIEN_GIAI, False))
            _Params.Add(New DbParameter("@TT_HN", TT_HN, False))
            _Params.Add(New DbParameter("@ID_QGIA", ID_QGIA, False))
            _Params.Add(New DbParameter("@ID_TINH", ID_TINH, False))
            _Params.Add(New DbParameter("@ID_DTOC", ID_DTOC, False))
            _Params.Add(New DbParameter("@ID_TGIAO", ID_TGIAO, False))
            _Params.Add(New DbParameter("@DIA_CHI_QQ", DIA_CHI_QQ, False))
            _Params.Add(New DbParameter("@ID_TINH_QQ", ID_TINH_QQ, False))
            _Params.Add(New DbParameter("@ID_HUYEN_QQ", ID_HUYEN_QQ, False))
            _Params.Add(New DbParameter("@ID_PXA_QQ", ID_PXA_QQ, False))
            _Params.Add(New DbParameter("@DIA_CHI_HK", DIA_CHI_HK, False))
            _Params.Add(New DbParameter("@ID_TINH_HK", ID_TINH_HK, False))
            _Params.Add(New DbParameter("@ID_HUYEN_HK", ID_HUYEN_HK, False))
            _Params.Add(New DbParameter("@ID_PXA_HK", ID_PXA_HK, False))
            _Params.Add(New DbParameter("@ID_CDCS", ID_CDCS, False))
            _Params.Add(New DbParameter("@NGAY_TAO", NGAY_TAO, False))
            _Params.Add(New DbParameter("@NGAY_SUA", NGAY_SUA, False))
            ' The scalar is converted with CInt and copied into ID_DT, then the result is replaced
            ' by 1. The method therefore returns 1 on success and the caller reads the new key
            ' from ID_DT; if the database assigns 42, ID_DT becomes 42 and Insert returns 1.
            _Result = CInt(Db.ExecuteScalar(_sql, _Params, False))
            ID_DT = _Result
            _Result = 1
            'Save log for insert
            LogHelper.SaveToDB(LogAction.Insert, "Thêm mới bản ghi ID_DT=" & ID_DT.ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' The caller receives a plain Exception carrying only the message text, without the
            ' original exception type or stack trace, and the user has already seen the alert by
            ' the time the caller catches it.
            Throw New Exception(ex.Message)
        End Try
        Return _Result
    End Function

    ''' <summary>
    ''' Every one of the 39 non-key columns is written from the current properties, so any field
    ''' that was not loaded or set first overwrites the stored value with its default ("" , 0,
    ''' Guid.Empty or DateTime.MinValue). Call Load, or set every property, before changing fields
    ''' and saving.
    ''' </summary>
    Public Function Update() As Int32
        Dim _Result As Int32 = 0
        Dim _sql As String = "UPDATE [bit2NhanSuHoSo] SET  GID_DT = @GID_DT,  ID_BP = @ID_BP,  ID_DV = @ID_DV,  MA_HS = @MA_HS,  MA_DT = @MA_DT,  TEN_DT = @TEN_DT,  BI_DANH = @BI_DANH,  DIA_CHI = @DIA_CHI,  MS_THUE = @MS_THUE,  DIEN_THOAI = @DIEN_THOAI,  E_MAIL = @E_MAIL,  WEB_SITE = @WEB_SITE,  SO_TKNH = @SO_TKNH,  NGAN_HANG = @NGAN_HANG,  NGAY_SINH = @NGAY_SINH,  NOI_SINH = @NOI_SINH,  SO_CMT = @SO_CMT,  NGAY_CAP_CMT = @NGAY_CAP_CMT,  NOI_CAP_CMT = @NOI_CAP_CMT,  NGAY_VAO_CTY = @NGAY_VAO_CTY,  GIOI_TINH = @GIOI_TINH,  GHI_CHU = @GHI_CHU,  DIEN_GIAI = @DIEN_GIAI,  TT_HN = @TT_HN,  ID_QGIA = @ID_QGIA,  ID_TINH = @ID_TINH,  ID_DTOC = @ID_DTOC,  ID_TGIAO = @ID_TGIAO,  DIA_CHI_QQ = @DIA_CHI_QQ,  ID_TINH_QQ = @ID_TINH_QQ,  ID_HUYEN_QQ = @ID_HUYEN_QQ,  ID_PXA_QQ = @ID_PXA_QQ,  DIA_CHI_HK = @DIA_CHI_HK,  ID_TINH_HK = @ID_TINH_HK,  ID_HUYEN_HK = @ID_HUYEN_HK,  ID_PXA_HK = @ID_PXA_HK,  ID_CDCS = @ID_CDCS,  NGAY_TAO = @NGAY_TAO,  NGAY_SUA = @NGAY_SUA  WHERE (ID_DT = @ID_DT)"
        Try
            Dim _Params As New List(Of DbParameter)()
            ' ID_DT only selects the row in the WHERE clause; it is never itself changed by this
            ' statement. If it is 0 the UPDATE matches only rows whose key is 0.
            _Params.Add(New DbParameter("@ID_DT", ID_DT, False))
            _Params.Add(New DbParameter("@GID_DT", GID_DT, False))
            _Params.Add(New DbParameter("@ID_BP", ID_BP, False))
            _Params.Add(New DbParameter("@ID_DV", ID_DV, False))
            _Params.Add(New DbParameter("@MA_HS", MA_HS, False))
            _Params.Add(New DbParameter("@MA_DT", MA_DT, False))
            _Params.Add(New DbParameter("@TEN_DT", TEN_DT, False))
            _Params.Add(New DbParameter("@BI_DANH", BI_DANH, False))
            _Params.Add(New DbParameter("@DIA_CHI", DIA_CHI, False))
            _Params.Add(New DbParameter("@MS_THUE", MS_THUE, False))
            _Params.Add(New DbParameter("@DIEN_THOAI", DIEN_THOAI, False))
            _Params.Add(New DbParameter("@E_MAIL", E_MAIL, False))
            _Params.Add(New DbParameter("@WEB_SITE", WEB_SITE, False))
            _Params.Add(New DbParameter("@SO_TKNH", SO_TKNH, False))
            _Params.Add(New DbParameter("@NGAN_HANG", NGAN_HANG, False))
            _Params.Add(New DbParameter("@NGAY_SINH", NGAY_SINH, False))
            _Params.Add(New DbParameter("@NOI_SINH", NOI_SINH, False))
            _Params.Add(New DbParameter("@SO_CMT", SO_CMT, False))
            _Params.Add(New DbParameter("@NGAY_CAP_CMT", NGAY_CAP_CMT, False))
            _Params.Add(New DbParameter("@NOI_CAP_CMT", NOI_CAP_CMT, False))
            _Params.Add(New DbParameter("@NGAY_VAO_CTY", NGAY_VAO_CTY, False))
            _Params.Add(New DbParameter("@GIOI_TINH", GIOI_TINH, False))
            _Params.Add(New DbParameter("@GHI_CHU", GHI_CHU, False))
            _Params.Add(New DbParameter("@DIEN_GIAI", DIEN_GIAI, False))
            _Params.Add(New DbParameter("@TT_HN", TT_HN, False))
            _Params.Add(New DbParameter("@ID_QGIA", ID_QGIA, False))
            _Params.Add(New DbParameter("@ID_TINH", ID_TINH, False))
            _Params.Add(New DbParameter("@ID_DTOC", ID_DTOC, False))
            _Params.Add(New DbParameter("@ID_TGIAO", ID_TGIAO, False))
            _Params.Add(New DbParameter("@DIA_CHI_QQ", DIA_CHI_QQ, False))
            _Params.Add(New DbParameter("@ID_TINH_QQ", ID_TINH_QQ, False))
            _Params.Add(New DbParameter("@ID_HUYEN_QQ", ID_HUYEN_QQ, False))
            _Params.Add(New DbParameter("@ID_PXA_QQ", ID_PXA_QQ, False))
            _Params.Add(New DbParameter("@DIA_CHI_HK", DIA_CHI_HK, False))
            _Params.Add(New DbParameter("@ID_TINH_HK", ID_TINH_HK, False))
            _Params.Add(New DbParameter("@ID_HUYEN_HK", ID_HUYEN_HK, False))
            _Params.Add(New DbParameter("@ID_PXA_HK", ID_PXA_HK, False))
            _Params.Add(New DbParameter("@ID_CDCS", ID_CDCS, False))
            _Params.Add(New DbParameter("@NGAY_TAO", NGAY_TAO, False))
            _Params.Add(New DbParameter("@NGAY_SUA", NGAY_SUA, False))
            ' The return value is passed through unchanged from Db.Execute. The audit entry is
            ' written only after the statement runs, so a failed update records no log entry.
            _Result = Db.Execute(_sql, _Params, False)
            'Save log for update
            LogHelper.SaveToDB(LogAction.Update, "Sửa bản ghi ID_DT=" & ID_DT.ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' Same rethrow pattern as Insert: logged, alerted, then thrown again as a new
            ' Exception holding only the message.
            Throw New Exception(ex.Message)
        End Try
        Return _Result
    End Function

    ''' <summary>
    ''' Deletes by the given key, or by the object's own ID_DT when the argument is omitted or not
    ''' positive. The object's fields are not cleared afterwards, so it still holds the deleted
    ''' row's values.
    ''' </summary>
    Public Function Delete(Optional _ID_DT As Int32 = Nothing) As Int32
        Dim _Result As Int32 = 0
        Dim _sql As String = "DELETE FROM [bit2NhanSuHoSo] WHERE (ID_DT = @ID_DT)"
        Try
            Dim _Params As New List(Of DbParameter)()
            ' The same IIf expression is evaluated again for the audit message, so the logged key
            ' always matches the one bound here. For example, Delete(8) deletes and logs 8, and
            ' Delete() on an object with ID_DT 20 deletes and logs 20.
            _Params.Add(New DbParameter("@ID_DT", IIf(_ID_DT > 0, _ID_DT, ID_DT), False))
            _Result = Db.Execute(_sql, _Params, False)
            'Save log for delete
            LogHelper.SaveToDB(LogAction.Delete, "Xóa bản ghi ID_DT=" & IIf(_ID_DT > 0, _ID_DT, ID_DT).ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return _Result
    End Function

    ''' <summary>
    ''' Reports whether a row with the given key, or the object's own ID_DT, exists. Unlike
    ''' ExistExID, a query failure here is logged, alerted and swallowed, and the method then
    ''' returns False as if no row existed.
    ''' </summary>
    Public Function Exist(Optional _ID_DT As Int32 = Nothing) As Boolean
        Dim _sql As String = "SELECT Count(*) FROM [bit2NhanSuHoSo] WHERE (ID_DT = @ID_DT)"
        Try
            Dim _Params As New List(Of DbParameter)()
            _Params.Add(New DbParameter("@ID_DT", IIf(_ID_DT > 0, _ID_DT, ID_DT), False))
            ' COUNT(*) comes back as an Object and is converted with CInt before the comparison.
            If CInt(Db.ExecuteScalar(_sql, _Params, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' The parameter MA_DT shadows the property of the same name, so inside this method MA_DT
    ''' always means the argument, not the object's current value.
    ''' </summary>
    Public Function ExistExID(MA_DT As String, ExID_DT As Int32) As Boolean
        ' Checks whether any row other than ExID_DT already uses this code. For example, editing
        ' row 7 with code "A01" returns True only if a different row also has "A01". Passing 0 for
        ' a record not yet inserted compares against every row whose key is not 0.
        Dim _sql As String = "SELECT Count(*) FROM [bit2NhanSuHoSo] WHERE MA_DT = @MA_DT AND ID_DT <> @ID_DT"
        Try
            Dim _Params As New List(Of DbParameter)()
            _Params.Add(New DbParameter("@MA_DT", MA_DT, False))
            _Params.Add(New DbParameter("@ID_DT", ExID_DT, False))
            ' A query failure is reported and rethrown below, so a False result means the code
            ' is free.
            If CInt(Db.ExecuteScalar(_sql, _Params, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Copies each column of the row into the matching property. Every named column must be present
    ''' in the row, since the DataRow indexer throws for an unknown column name, so a narrower
    ''' SELECT cannot be passed here.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drbit2NhanSuHoSo As DataRow)
        Try
            ' Each column follows the same pattern: DBNull maps to the same default the
            ' constructor uses, otherwise the value is assigned through Visual Basic's implicit
            ' conversion from Object to the property type.
            If Not IsDBNull(drbit2NhanSuHoSo("ID_DT")) Then
                ID_DT = drbit2NhanSuHoSo("ID_DT")
            Else
                ID_DT = 0
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("GID_DT")) Then
                ' Only GID_DT uses an explicit CType. The other columns depend on late conversion,
                ' so a column whose stored type cannot convert to the property type throws at its
                ' assignment.
                GID_DT = CType(drbit2NhanSuHoSo("GID_DT"), Guid)
            Else
                GID_DT = Nothing
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("ID_BP")) Then
                ID_BP = drbit2NhanSuHoSo("ID_BP")
            Else
                ID_BP = 0
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("ID_DV")) Then
                ID_DV = drbit2NhanSuHoSo("ID_DV")
            Else
                ID_DV = 0
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("MA_HS")) Then
                MA_HS = drbit2NhanSuHoSo("MA_HS")
            Else
                MA_HS = ""
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("MA_DT")) Then
                MA_DT = drbit2NhanSuHoSo("MA_DT")
            Else
                MA_DT = ""
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("TEN_DT")) Then
                TEN_DT = drbit2NhanSuHoSo("TEN_DT")
            Else
                TEN_DT = ""
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("BI_DANH")) Then
                BI_DANH = drbit2NhanSuHoSo("BI_DANH")
            Else
                BI_DANH = ""
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("DIA_CHI")) Then
                DIA_CHI = drbit2NhanSuHoSo("DIA_CHI")
            Else
                DIA_CHI = ""
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("MS_THUE")) Then
                MS_THUE = drbit2NhanSuHoSo("MS_THUE")
            Else
                MS_THUE = ""
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("DIEN_THOAI")) Then
                DIEN_THOAI = drbit2NhanSuHoSo("DIEN_THOAI")
            Else
                DIEN_THOAI = ""
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("E_MAIL")) Then
                E_MAIL = drbit2NhanSuHoSo("E_MAIL")
            Else
                E_MAIL = ""
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("WEB_SITE")) Then
                WEB_SITE = drbit2NhanSuHoSo("WEB_SITE")
            Else
                WEB_SITE = ""
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("SO_TKNH")) Then
                SO_TKNH = drbit2NhanSuHoSo("SO_TKNH")
            Else
                SO_TKNH = ""
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("NGAN_HANG")) Then
                NGAN_HANG = drbit2NhanSuHoSo("NGAN_HANG")
            Else
                NGAN_HANG = ""
            End If
            ' A NULL date column becomes DateTime.MinValue, the same value an unset date holds, so
            ' the two cases cannot be told apart after import.
            If Not IsDBNull(drbit2NhanSuHoSo("NGAY_SINH")) Then
                NGAY_SINH = drbit2NhanSuHoSo("NGAY_SINH")
            Else
                NGAY_SINH = Nothing
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("NOI_SINH")) Then
                NOI_SINH = drbit2NhanSuHoSo("NOI_SINH")
            Else
                NOI_SINH = ""
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("SO_CMT")) Then
                SO_CMT = drbit2NhanSuHoSo("SO_CMT")
            Else
                SO_CMT = ""
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("NGAY_CAP_CMT")) Then
                NGAY_CAP_CMT = drbit2NhanSuHoSo("NGAY_CAP_CMT")
            Else
                NGAY_CAP_CMT = Nothing
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("NOI_CAP_CMT")) Then
                NOI_CAP_CMT = drbit2NhanSuHoSo("NOI_CAP_CMT")
            Else
                NOI_CAP_CMT = ""
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("NGAY_VAO_CTY")) Then
                NGAY_VAO_CTY = drbit2NhanSuHoSo("NGAY_VAO_CTY")
            Else
                NGAY_VAO_CTY = Nothing
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("GIOI_TINH")) Then
                GIOI_TINH = drbit2NhanSuHoSo("GIOI_TINH")
            Else
                GIOI_TINH = 0
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("GHI_CHU")) Then
                GHI_CHU = drbit2NhanSuHoSo("GHI_CHU")
            Else
                GHI_CHU = ""
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("DIEN_GIAI")) Then
                DIEN_GIAI = drbit2NhanSuHoSo("DIEN_GIAI")
            Else
                DIEN_GIAI = ""
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("TT_HN")) Then
                TT_HN = drbit2NhanSuHoSo("TT_HN")
            Else
                TT_HN = 0
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("ID_QGIA")) Then
                ID_QGIA = drbit2NhanSuHoSo("ID_QGIA")
            Else
                ID_QGIA = 0
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("ID_TINH")) Then
                ID_TINH = drbit2NhanSuHoSo("ID_TINH")
            Else
                ID_TINH = 0
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("ID_DTOC")) Then
                ID_DTOC = drbit2NhanSuHoSo("ID_DTOC")
            Else
                ID_DTOC = 0
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("ID_TGIAO")) Then
                ID_TGIAO = drbit2NhanSuHoSo("ID_TGIAO")
            Else
                ID_TGIAO = 0
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("DIA_CHI_QQ")) Then
                DIA_CHI_QQ = drbit2NhanSuHoSo("DIA_CHI_QQ")
            Else
                DIA_CHI_QQ = ""
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("ID_TINH_QQ")) Then
                ID_TINH_QQ = drbit2NhanSuHoSo("ID_TINH_QQ")
            Else
                ID_TINH_QQ = 0
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("ID_HUYEN_QQ")) Then
                ID_HUYEN_QQ = drbit2NhanSuHoSo("ID_HUYEN_QQ")
            Else
                ID_HUYEN_QQ = 0
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("ID_PXA_QQ")) Then
                ID_PXA_QQ = drbit2NhanSuHoSo("ID_PXA_QQ")
            Else
                ID_PXA_QQ = 0
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("DIA_CHI_HK")) Then
                DIA_CHI_HK = drbit2NhanSuHoSo("DIA_CHI_HK")
            Else
                DIA_CHI_HK = ""
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("ID_TINH_HK")) Then
                ID_TINH_HK = drbit2NhanSuHoSo("ID_TINH_HK")
            Else
                ID_TINH_HK = 0
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("ID_HUYEN_HK")) Then
                ID_HUYEN_HK = drbit2NhanSuHoSo("ID_HUYEN_HK")
            Else
                ID_HUYEN_HK = 0
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("ID_PXA_HK")) Then
                ID_PXA_HK = drbit2NhanSuHoSo("ID_PXA_HK")
            Else
                ID_PXA_HK = 0
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("ID_CDCS")) Then
                ID_CDCS = drbit2NhanSuHoSo("ID_CDCS")
            Else
                ID_CDCS = 0
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("NGAY_TAO")) Then
                NGAY_TAO = drbit2NhanSuHoSo("NGAY_TAO")
            Else
                NGAY_TAO = Nothing
            End If
            If Not IsDBNull(drbit2NhanSuHoSo("NGAY_SUA")) Then
                NGAY_SUA = drbit2NhanSuHoSo("NGAY_SUA")
            Else
                NGAY_SUA = Nothing
            End If
        Catch ex As Exception
            ' An exception stops the import partway, so fields before the failing column hold the
            ' new row's values and later ones keep their previous values. The error is not
            ' rethrown, and Load then behaves as if the import succeeded.
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Restores exactly the defaults the parameterless constructor sets. GHI_CHU_CDCS and TableName
    ''' are left untouched.
    ''' </summary>
    Public Sub ResetValue()
        Try
            ' With ID_DT back at 0, a following Delete(), Exist() or Load() with no argument, or
            ' an Update, uses key 0 instead of the row the object last held.
            ID_DT = 0
            GID_DT = Nothing
            ID_BP = 0
            ID_DV = 0
            MA_HS = ""
            MA_DT = ""
            TEN_DT = ""
            BI_DANH = ""
            DIA_CHI = ""
            MS_THUE = ""
            DIEN_THOAI = ""
            E_MAIL = ""
            WEB_SITE = ""
            SO_TKNH = ""
            NGAN_HANG = ""
            NGAY_SINH = Nothing
            NOI_SINH = ""
            SO_CMT = ""
            NGAY_CAP_CMT = Nothing
            NOI_CAP_CMT = ""
            NGAY_VAO_CTY = Nothing
            GIOI_TINH = 0
            GHI_CHU = ""
            DIEN_GIAI = ""
            TT_HN = 0
            ID_QGIA = 0
            ID_TINH = 0
            ID_DTOC = 0
            ID_TGIAO = 0
            DIA_CHI_QQ = ""
            ID_TINH_QQ = 0
            ID_HUYEN_QQ = 0
            ID_PXA_QQ = 0
            DIA_CHI_HK = ""
            ID_TINH_HK = 0
            ID_HUYEN_HK = 0
            ID_PXA_HK = 0
            ID_CDCS = 0
            NGAY_TAO = Nothing
            NGAY_SUA = Nothing
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Kept only in memory: no query reads or writes this value, and ImportFromDR, the constructors
    ''' and ResetValue never touch it.
    ''' </summary>
    Public Property GHI_CHU_CDCS() As String
        Get
            Return _GHI_CHU_CDCS
        End Get
        Set(value As String)
            _GHI_CHU_CDCS = value
        End Set
    End Property

    ''' <summary>
    ''' Exposes m_TableName for callers. As noted on the field, the SQL in this class does not read
    ''' it.
    ''' </summary>
    Public Property TableName As String
        Get
            Return m_TableName
        End Get
        Set(value As String)
            m_TableName = value
        End Set
    End Property

End Class
