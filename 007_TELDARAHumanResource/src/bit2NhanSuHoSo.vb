' Holds one personnel record as private fields behind public properties and moves it to and from
' the database through the shared Db helper. Load fetches one row by id with the HR_HS_SEL
' procedure. It then either copies the row in through ImportFromDR or clears the object with
' ResetValue. Insert, Update and Delete send the fields through stored procedures and write an
' audit entry with LogHelper after each change. Every failure is logged and shown with Fx.Alert or
' Fx.ThongBao; Insert, Update, Delete and UpdateDanhSach then rethrow, while the readers swallow
' the error and return a default. Option Strict Off allows the implicit run-time conversions used
' below, such as turning the Object that IIf returns into a string or parameter value.
Option Strict Off
Imports TELDARA.CoreLib
Imports TELDARA.LogManager

Public Class bit2NhanSuHoSo
#Region "khai bao bien prive"
    ''' <summary>
    ''' Backing fields for the record. Each one has a public property, a column read by ImportFromDR
    ''' and a parameter sent by Insert and Update, all with the same name, so adding a column means
    ''' touching every one of those places plus both constructors and ResetValue.
    ''' </summary>
    Private _ID_DT As Integer
    ''' <summary>
    ''' A Guid set to Nothing holds Guid.Empty, which is what a new or reset object carries until a
    ''' value is assigned or loaded.
    ''' </summary>
    Private _GID_DT As Guid
    Private _ID_BP As Integer
    Private _ID_DV As Integer
    Private _MA_HS As String
    Private _MA_DT As String
    Private _TEN_DT As String
    Private _BI_DANH As String
    Private _DIA_CHI As String
    Private _MS_THUE As String
    Private _DIEN_THOAI As String
    Private _E_MAIL As String
    Private _WEB_SITE As String
    Private _SO_TKNH As String
    Private _NGAN_HANG As String
    ''' <summary>
    ''' Date fields set to Nothing hold the default Date value (DateTime.MinValue), and that value
    ''' is sent unchanged to the database by Insert and Update.
    ''' </summary>
    Private _NGAY_SINH As Date
    Private _NOI_SINH As String
    Private _SO_CMT As String
    Private _NGAY_CAP_CMT As Date
    Private _NOI_CAP_CMT As String
    Private _NGAY_VAO_CTY As Date
    Private _GIOI_TINH As Integer
    Private _GHI_CHU As String
    Private _DIEN_GIAI As String
    Private _TT_HN As Integer
    Private _ID_QGIA As Integer
    Private _ID_TINH As Integer
    Private _ID_DTOC As Integer
    Private _ID_TGIAO As Integer
    Private _DIA_CHI_QQ As String
    Private _ID_TINH_QQ As Integer
    Private _ID_HUYEN_QQ As Integer
    Private _ID_PXA_QQ As Integer
    Private _DIA_CHI_HK As String
    Private _ID_TINH_HK As Integer
    Private _ID_HUYEN_HK As Integer
    Private _ID_PXA_HK As Integer
    Private _ID_CDCS As Integer
    Private _NGAY_TAO As Date
    Private _NGAY_SUA As Date
#End Region

#Region "properties"
    ''' <summary>
    ''' The properties are plain pass-throughs with no validation or change tracking. Reading a
    ''' property or its field gives the same value, which is why Insert reads fields while Update
    ''' reads properties.
    ''' </summary>
    Public Property ID_DT() As Integer
        Get
            Return _ID_DT
        End Get
        Set(ByVal Value As Integer)
            _ID_DT = Value
        End Set
    End Property
    Public Property GID_DT() As Guid
        Get
            Return _GID_DT
        End Get
        Set(ByVal Value As Guid)
            _GID_DT = Value
        End Set
    End Property
    Public Property ID_BP() As Integer
        Get
            Return _ID_BP
        End Get
        Set(ByVal Value As Integer)
            _ID_BP = Value
        End Set
    End Property
    Public Property ID_DV() As Integer
        Get
            Return _ID_DV
        End Get
        Set(ByVal Value As Integer)
            _ID_DV = Value
        End Set
    End Property
    Public Property MA_HS() As String
        Get
            Return _MA_HS
        End Get
        Set(ByVal Value As String)
            _MA_HS = Value
        End Set
    End Property
    Public Property MA_DT() As String
        Get
            Return _MA_DT
        End Get
        Set(ByVal Value As String)
            _MA_DT = Value
        End Set
    End Property
    Public Property TEN_DT() As String
        Get
            Return _TEN_DT
        End Get
        Set(ByVal Value As String)
            _TEN_DT = Value
        End Set
    End Property
    Public Property BI_DANH() As String
        Get
            Return _BI_DANH
        End Get
        Set(ByVal Value As String)
            _BI_DANH = Value
        End Set
    End Property
    Public Property DIA_CHI() As String
        Get
            Return _DIA_CHI
        End Get
        Set(ByVal Value As String)
            _DIA_CHI = Value
        End Set
    End Property
    Public Property MS_THUE() As String
        Get
            Return _MS_THUE
        End Get
        Set(ByVal Value As String)
            _MS_THUE = Value
        End Set
    End Property
    Public Property DIEN_THOAI() As String
        Get
            Return _DIEN_THOAI
        End Get
        Set(ByVal Value As String)
            _DIEN_THOAI = Value
        End Set
    End Property
    Public Property E_MAIL() As String
        Get
            Return _E_MAIL
        End Get
        Set(ByVal Value As String)
            _E_MAIL = Value
        End Set
    End Property
    Public Property WEB_SITE() As String
        Get
            Return _WEB_SITE
        End Get
        Set(ByVal Value As String)
            _WEB_SITE = Value
        End Set
    End Property
    Public Property SO_TKNH() As String
        Get
            Return _SO_TKNH
        End Get
        Set(ByVal Value As String)
            _SO_TKNH = Value
        End Set
    End Property
    Public Property NGAN_HANG() As String
        Get
            Return _NGAN_HANG
        End Get
        Set(ByVal Value As String)
            _NGAN_HANG = Value
        End Set
    End Property
    Public Property NGAY_SINH() As Date
        Get
            Return _NGAY_SINH
        End Get
        Set(ByVal Value As Date)
            _NGAY_SINH = Value
        End Set
    End Property
    Public Property NOI_SINH() As String
        Get
            Return _NOI_SINH
        End Get
        Set(ByVal Value As String)
            _NOI_SINH = Value
        End Set
    End Property
    Public Property SO_CMT() As String
        Get
            Return _SO_CMT
        End Get
        Set(ByVal Value As String)
            _SO_CMT = Value
        End Set
    End Property
    Public Property NGAY_CAP_CMT() As Date
        Get
            Return _NGAY_CAP_CMT
        End Get
        Set(ByVal Value As Date)
            _NGAY_CAP_CMT = Value
        End Set
    End Property
    Public Property NOI_CAP_CMT() As String
        Get
            Return _NOI_CAP_CMT
        End Get
        Set(ByVal Value As String)
            _NOI_CAP_CMT = Value
        End Set
    End Property
    Public Property NGAY_VAO_CTY() As Date
        Get
            Return _NGAY_VAO_CTY
        End Get
        Set(ByVal Value As Date)
            _NGAY_VAO_CTY = Value
        End Set
    End Property
    Public Property GIOI_TINH() As Integer
        Get
            Return _GIOI_TINH
        End Get
        Set(ByVal Value As Integer)
            _GIOI_TINH = Value
        End Set
    End Property
    Public Property GHI_CHU() As String
        Get
            Return _GHI_CHU
        End Get
        Set(ByVal Value As String)
            _GHI_CHU = Value
        End Set
    End Property

    Public Property DIEN_GIAI() As String
        Get
            Return _DIEN_GIAI
        End Get
        Set(ByVal Value As String)
            _DIEN_GIAI = Value
        End Set
    End Property
    Public Property TT_HN() As Integer
        Get
            Return _TT_HN
        End Get
        Set(ByVal Value As Integer)
            _TT_HN = Value
        End Set
    End Property

    Public Property ID_QGIA() As Integer
        Get
            Return _ID_QGIA
        End Get
        Set(ByVal Value As Integer)
            _ID_QGIA = Value
        End Set
    End Property
    Public Property ID_TINH() As Integer
        Get
            Return _ID_TINH
        End Get
        Set(ByVal Value As Integer)
            _ID_TINH = Value
        End Set
    End Property
    Public Property ID_DTOC() As Integer
        Get
            Return _ID_DTOC
        End Get
        Set(ByVal Value As Integer)
            _ID_DTOC = Value
        End Set
    End Property
    Public Property ID_TGIAO() As Integer
        Get
            Return _ID_TGIAO
        End Get
        Set(ByVal Value As Integer)
            _ID_TGIAO = Value
        End Set
    End Property
    Public Property DIA_CHI_QQ() As String
        Get
            Return _DIA_CHI_QQ
        End Get
        Set(ByVal Value As String)
            _DIA_CHI_QQ = Value
        End Set
    End Property

    Public Property ID_TINH_QQ() As Integer
        Get
            Return _ID_TINH_QQ
        End Get
        Set(ByVal Value As Integer)
            _ID_TINH_QQ = Value
        End Set
    End Property
    Public Property ID_HUYEN_QQ() As Integer
        Get
            Return _ID_HUYEN_QQ
        End Get
        Set(ByVal Value As Integer)
            _ID_HUYEN_QQ = Value
        End Set
    End Property
    Public Property ID_PXA_QQ() As Integer
        Get
            Return _ID_PXA_QQ
        End Get
        Set(ByVal Value As Integer)
            _ID_PXA_QQ = Value
        End Set
    End Property
    Public Property DIA_CHI_HK() As String
        Get
            Return _DIA_CHI_HK
        End Get
        Set(ByVal Value As String)
            _DIA_CHI_HK = Value
        End Set
    End Property

    Public Property ID_TINH_HK() As Integer
        Get
            Return _ID_TINH_HK
        End Get
        Set(ByVal Value As Integer)
            _ID_TINH_HK = Value
        End Set
    End Property

    Public Property ID_HUYEN_HK() As Integer
        Get
            Return _ID_HUYEN_HK
        End Get
        Set(ByVal Value As Integer)
            _ID_HUYEN_HK = Value
        End Set
    End Property
    Public Property ID_PXA_HK() As Integer
        Get
            Return _ID_PXA_HK
        End Get
        Set(ByVal Value As Integer)
            _ID_PXA_HK = Value
        End Set
    End Property
    Public Property ID_CDCS() As Integer
        Get
            Return _ID_CDCS
        End Get
        Set(ByVal Value As Integer)
            _ID_CDCS = Value
        End Set
    End Property
    Public Property NGAY_TAO() As Date
        Get
            Return _NGAY_TAO
        End Get
        Set(ByVal Value As Date)
            _NGAY_TAO = Value
        End Set
    End Property
    Public Property NGAY_SUA() As Date
        Get
            Return _NGAY_SUA
        End Get
        Set(ByVal Value As Date)
            _NGAY_SUA = Value
        End Set
    End Property
#End Region

#Region "contructor"
    'Constructor()
    Public Sub New()
        ' Defaults: 0 for integers, "" for strings, and Nothing for the Guid and dates. These are
        ' the same values that ResetValue sets and that ImportFromDR uses for DBNull columns, so a
        ' new object, a reset object and one loaded from an all-null row look alike.
        _ID_DT = 0

        _GID_DT = Nothing
        _ID_BP = 0
        _ID_DV = 0
        _MA_HS = ""
        _MA_DT = ""
        _TEN_DT = ""
        _BI_DANH = ""
        _DIA_CHI = ""
        _MS_THUE = ""
        _DIEN_THOAI = ""
        _E_MAIL = ""
        _WEB_SITE = ""
        _SO_TKNH = ""
        _NGAN_HANG = ""
        _NGAY_SINH = Nothing
        _NOI_SINH = ""
        _SO_CMT = ""
        _NGAY_CAP_CMT = Nothing
        _NOI_CAP_CMT = ""
        _NGAY_VAO_CTY = Nothing
        _GIOI_TINH = 0
        _GHI_CHU = ""
        _DIEN_GIAI = ""
        _TT_HN = 0
        _ID_QGIA = 0
        _ID_TINH = 0
        _ID_DTOC = 0
        _ID_TGIAO = 0
        _DIA_CHI_QQ = ""
        _ID_TINH_QQ = 0
        _ID_HUYEN_QQ = 0
        _ID_PXA_QQ = 0
        _DIA_CHI_HK = ""
        _ID_TINH_HK = 0
        _ID_HUYEN_HK = 0
        _ID_PXA_HK = 0
        _ID_CDCS = 0
        _NGAY_TAO = Nothing
        _NGAY_SUA = Nothing
    End Sub
    ''' <summary>
    ''' Fills every field from arguments in declaration order. The parameters carry the same names
    ''' as the fields, so inside this constructor a bare name means the parameter.
    ''' </summary>
    Public Sub New(ByVal _ID_DT As Integer, ByVal _GID_DT As Guid, ByVal _ID_BP As Integer, ByVal _ID_DV As Integer, ByVal _MA_HS As String, ByVal _MA_DT As String, ByVal _TEN_DT As String, ByVal _BI_DANH As String, ByVal _DIA_CHI As String, _
            ByVal _MS_THUE As String, ByVal _DIEN_THOAI As String, ByVal _E_MAIL As String, ByVal _WEB_SITE As String, ByVal _SO_TKNH As String, ByVal _NGAN_HANG As String, _
            ByVal _NGAY_SINH As Date, ByVal _NOI_SINH As String, ByVal _SO_CMT As String, ByVal _NGAY_CAP_CMT As Date, ByVal _NOI_CAP_CMT As String, _
            ByVal _NGAY_VAO_CTY As Date, ByVal _GIOI_TINH As Integer, ByVal _GHI_CHU As String, ByVal _DIEN_GIAI As String, _
            ByVal _TT_HN As Integer, ByVal _ID_QGIA As Integer, ByVal _ID_TINH As Integer, ByVal _ID_DTOC As Integer, _
            ByVal _ID_TGIAO As Integer, ByVal _DIA_CHI_QQ As String, ByVal _ID_TINH_QQ As Integer, ByVal _ID_HUYEN_QQ As Integer, ByVal _ID_PXA_QQ As Integer, _
            ByVal _DIA_CHI_HK As String, ByVal _ID_TINH_HK As Integer, ByVal _ID_HUYEN_HK As Integer, ByVal _ID_PXA_HK As Integer, _
            ByVal _ID_CDCS As Integer, ByVal _NGAY_TAO As Date, _
            ByVal _NGAY_SUA As Date)
        ' The Me. prefix is required here. Without it each line would assign the parameter to
        ' itself and leave the field at its type default.
        Me._ID_DT = _ID_DT
        Me._GID_DT = _GID_DT
        Me._ID_BP = _ID_BP
        Me._ID_DV = _ID_DV
        Me._MA_HS = _MA_HS
        Me._MA_DT = _MA_DT
        Me._TEN_DT = _TEN_DT
        Me._BI_DANH = _BI_DANH
        Me._DIA_CHI = _DIA_CHI
        Me._MS_THUE = _MS_THUE
        Me._DIEN_THOAI = _DIEN_THOAI
        Me._E_MAIL = _E_MAIL
        Me._WEB_SITE = _WEB_SITE
        Me._SO_TKNH = _SO_TKNH
        Me._NGAN_HANG = _NGAN_HANG
        Me._NGAY_SINH = _NGAY_SINH
        Me._NOI_SINH = _NOI_SINH
        Me._SO_CMT = _SO_CMT
        Me._NGAY_CAP_CMT = _NGAY_CAP_CMT
        Me._NOI_CAP_CMT = _NOI_CAP_CMT
        Me._NGAY_VAO_CTY = _NGAY_VAO_CTY
        Me._GIOI_TINH = _GIOI_TINH
        Me._GHI_CHU = _GHI_CHU
        Me._DIEN_GIAI = _DIEN_GIAI
        Me._TT_HN = _TT_HN
        Me._ID_QGIA = _ID_QGIA
        Me._ID_TINH = _ID_TINH
        Me._ID_DTOC = _ID_DTOC
        Me._ID_TGIAO = _ID_TGIAO
        Me._DIA_CHI_QQ = _DIA_CHI_QQ
        Me._ID_TINH_QQ = _ID_TINH_QQ
        Me._ID_HUYEN_QQ = _ID_HUYEN_QQ
        Me._ID_PXA_QQ = _ID_PXA_QQ
        Me._DIA_CHI_HK = _DIA_CHI_HK
        Me._ID_TINH_HK = _ID_TINH_HK
        Me._ID_HUYEN_HK = _ID_HUYEN_HK
        Me._ID_PXA_HK = _ID_PXA_HK
        Me._ID_CDCS = _ID_CDCS
        Me._NGAY_TAO = _NGAY_TAO
        Me._NGAY_SUA = _NGAY_SUA
    End Sub
#End Region

    ''' <summary>
    ''' Needs either a positive argument or ID_DT already set. An argument of 0 or less falls back
    ''' to the current ID_DT, so Load(7) queries id 7, while Load() on an object whose ID_DT is 15
    ''' queries id 15.
    ''' </summary>
    Public Sub Load(Optional ByVal _ID_DT As Integer = 0)
        Dim SQL As String = "HR_HS_SEL"

        Try
            Dim prams As New List(Of DbParameter)
            ' IIf returns Object and evaluates both branches; here both are plain reads, so that
            ' costs nothing.
            prams.Add(New DbParameter("@ID_DT", IIf(_ID_DT > 0, _ID_DT, Me.ID_DT), False))
            Dim tb As DataTable = Db.LoadTable(SQL, prams, False)
            ' Only the first returned row is used. When nothing comes back, ResetValue also sets
            ' ID_DT to 0, so a caller can check ID_DT after Load to tell whether the record was
            ' found.
            If tb.Rows.Count > 0 Then
                ImportFromDR(tb.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Lists records through HR_HS_SEL_TABLE with no parameters. The result stays Nothing if the
    ''' call throws, so callers must test for Nothing before using it.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim SQL As String
        SQL = "HR_HS_SEL_TABLE"

        Dim tb As DataTable = Nothing

        Try
            tb = Db.LoadTable(SQL, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return tb
    End Function

    ''' <summary>
    ''' Sends every field except ID_DT and treats the procedure's scalar result as the new record
    ''' id. On success it returns 1; on failure it rethrows, so a caller never receives 0.
    ''' </summary>
    Public Function Insert() As Integer
        Dim nId As Integer = 0
        Dim SQL As String = "HR_HS_INS"
        Try
            Dim prams As New List(Of DbParameter)
            ' Insert reads the private fields directly, which gives the same values as the
            ' properties that Update reads.
            prams.Add(New DbParameter("@GID_DT", Me._GID_DT, False))
            prams.Add(New DbParameter("@ID_BP", Me._ID_BP, False))
            prams.Add(New DbParameter("@ID_DV", Me._ID_DV, False))
            prams.Add(New DbParameter("@MA_HS", Me._MA_HS, False))
            prams.Add(New DbParameter("@MA_DT", Me._MA_DT, False))
            prams.Add(New DbParameter("@TEN_DT", Me._TEN_DT, False))
            prams.Add(New DbParameter("@BI_DANH", Me._BI_DANH, False))
            prams.Add(New DbParameter("@DIA_CHI", Me._DIA_CHI, False))
            prams.Add(New DbParameter("@MS_THUE", Me._MS_THUE, False))
            prams.Add(New DbParameter("@DIEN_THOAI", Me._DIEN_THOAI, False))
            prams.Add(New DbParameter("@E_MAIL", Me._E_MAIL, False))
            prams.Add(New DbParameter("@WEB_SITE", Me._WEB_SITE, False))
            prams.Add(New DbParameter("@SO_TKNH", Me._SO_TKNH, False))
            prams.Add(New DbParameter("@NGAN_HANG", Me._NGAN_HANG, False))
            prams.Add(New DbParameter("@NGAY_SINH", Me._NGAY_SINH, False))
            prams.Add(New DbParameter("@NOI_SINH", Me._NOI_SINH, False))
            prams.Add(New DbParameter("@SO_CMT", Me._SO_CMT, False))
            prams.Add(New DbParameter("@NGAY_CAP_CMT", Me._NGAY_CAP_CMT, False))
            prams.Add(New DbParameter("@NOI_CAP_CMT", Me._NOI_CAP_CMT, False))
            prams.Add(New DbParameter("@NGAY_VAO_CTY", Me._NGAY_VAO_CTY, False))
            prams.Add(New DbParameter("@GIOI_TINH", Me._GIOI_TINH, False))
            prams.Add(New DbParameter("@GHI_CHU", Me._GHI_CHU, False))
            prams.Add(New DbParameter("@DIEN_GIAI", Me._DIEN_GIAI, False))
            prams.Add(New DbParameter("@TT_HN", Me._TT_HN, False))
            prams.Add(New DbParameter("@ID_QGIA", Me._ID_QGIA, False))
            prams.Add(New DbParameter("@ID_TINH", Me._ID_TINH, False))
            prams.Add(New DbParameter("@ID_DTOC", Me._ID_DTOC, False))
            prams.Add(New DbParameter("@ID_TGIAO", Me._ID_TGIAO, False))
            prams.Add(New DbParameter("@DIA_CHI_QQ", Me._DIA_CHI_QQ, False))
            prams.Add(New DbParameter("@ID_TINH_QQ", Me._ID_TINH_QQ, False))
            prams.Add(New DbParameter("@ID_HUYEN_QQ", Me._ID_HUYEN_QQ, False))
            prams.Add(New DbParameter("@ID_PXA_QQ", Me._ID_PXA_QQ, False))
            prams.Add(New DbParameter("@DIA_CHI_HK", Me._DIA_CHI_HK, False))
            prams.Add(New DbParameter("@ID_TINH_HK", Me._ID_TINH_HK, False))
            prams.Add(New DbParameter("@ID_HUYEN_HK", Me._ID_HUYEN_HK, False))
            prams.Add(New DbParameter("@ID_PXA_HK", Me._ID_PXA_HK, False))
            prams.Add(New DbParameter("@ID_CDCS", Me._ID_CDCS, False))
            prams.Add(New DbParameter("@NGAY_TAO", Me._NGAY_TAO, False))
            prams.Add(New DbParameter("@NGAY_SUA", Me._NGAY_SUA, False))

            ' The scalar is converted implicitly to Integer under Option Strict Off, and the
            ' result is stored in ID_DT so that a following Update or Delete targets the new row.
            nId = Db.ExecuteScalar(SQL, prams, False)
            Me._ID_DT = nId
            ' The return value is overwritten with 1 after the id is saved. Callers must read
            ' ID_DT, not the return value, to get the new id.
            nId = 1

            ' Audit code 21 with the new id. Because this call sits inside the Try, an exception
            ' from logging is alerted and rethrown in the same way as a database failure.
            LogHelper.SaveToDB(21, "Them ho so: " + Me.ID_DT.ToString, "", "", "", "")

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' The caller receives a plain Exception carrying only the message, after the alert has
            ' already been shown. Catch blocks higher up therefore cannot test for the original
            ' exception type.
            Throw New Exception(ex.Message)
        End Try
        Return nId
    End Function

    ''' <summary>
    ''' Sends ID_DT together with every other field to HR_HS_UPD, so ID_DT must already identify a
    ''' row, either from Load or from Insert. The return value is whatever Db.Execute reports.
    ''' </summary>
    Public Function Update() As Integer
        Dim nSuccess As Integer = 0
        Dim SQL As String = "HR_HS_UPD"
        Try
            Dim prams As New List(Of DbParameter)
            prams.Add(New DbParameter("@ID_DT", Me.ID_DT, False))
            prams.Add(New DbParameter("@GID_DT", Me.GID_DT, False))
            prams.Add(New DbParameter("@ID_BP", Me.ID_BP, False))
            prams.Add(New DbParameter("@ID_DV", Me.ID_DV, False))
            prams.Add(New DbParameter("@MA_HS", Me.MA_HS, False))
            prams.Add(New DbParameter("@MA_DT", Me.MA_DT, False))
            prams.Add(New DbParameter("@TEN_DT", Me.TEN_DT, False))
            prams.Add(New DbParameter("@BI_DANH", Me.BI_DANH, False))
            prams.Add(New DbParameter("@DIA_CHI", Me.DIA_CHI, False))
            prams.Add(New DbParameter("@MS_THUE", Me.MS_THUE, False))
            prams.Add(New DbParameter("@DIEN_THOAI", Me.DIEN_THOAI, False))
            prams.Add(New DbParameter("@E_MAIL", Me.E_MAIL, False))
            prams.Add(New DbParameter("@WEB_SITE", Me.WEB_SITE, False))
            prams.Add(New DbParameter("@SO_TKNH", Me.SO_TKNH, False))
            prams.Add(New DbParameter("@NGAN_HANG", Me.NGAN_HANG, False))
            prams.Add(New DbParameter("@NGAY_SINH", Me.NGAY_SINH, False))
            prams.Add(New DbParameter("@NOI_SINH", Me.NOI_SINH, False))
            prams.Add(New DbParameter("@SO_CMT", Me.SO_CMT, False))
            prams.Add(New DbParameter("@NGAY_CAP_CMT", Me.NGAY_CAP_CMT, False))
            prams.Add(New DbParameter("@NOI_CAP_CMT", Me.NOI_CAP_CMT, False))
            prams.Add(New DbParameter("@NGAY_VAO_CTY", Me.NGAY_VAO_CTY, False))
            prams.Add(New DbParameter("@GIOI_TINH", Me.GIOI_TINH, False))
            prams.Add(New DbParameter("@GHI_CHU", Me.GHI_CHU, False))
            prams.Add(New DbParameter("@DIEN_GIAI", Me.DIEN_GIAI, False))
            prams.Add(New DbParameter("@TT_HN", Me.TT_HN, False))
            prams.Add(New DbParameter("@ID_QGIA", Me.ID_QGIA, False))
            prams.Add(New DbParameter("@ID_TINH", Me.ID_TINH, False))
            prams.Add(New DbParameter("@ID_DTOC", Me.ID_DTOC, False))
            prams.Add(New DbParameter("@ID_TGIAO", Me.ID_TGIAO, False))
            prams.Add(New DbParameter("@DIA_CHI_QQ", Me.DIA_CHI_QQ, False))
            prams.Add(New DbParameter("@ID_TINH_QQ", Me.ID_TINH_QQ, False))
            prams.Add(New DbParameter("@ID_HUYEN_QQ", Me.ID_HUYEN_QQ, False))
            prams.Add(New DbParameter("@ID_PXA_QQ", Me.ID_PXA_QQ, False))
            prams.Add(New DbParameter("@DIA_CHI_HK", Me.DIA_CHI_HK, False))
            prams.Add(New DbParameter("@ID_TINH_HK", Me.ID_TINH_HK, False))
            prams.Add(New DbParameter("@ID_HUYEN_HK", Me.ID_HUYEN_HK, False))
            prams.Add(New DbParameter("@ID_PXA_HK", Me.ID_PXA_HK, False))
            prams.Add(New DbParameter("@ID_CDCS", Me.ID_CDCS, False))
            prams.Add(New DbParameter("@NGAY_TAO", Me.NGAY_TAO, False))
            prams.Add(New DbParameter("@NGAY_SUA", Me.NGAY_SUA, False))

            nSuccess = Db.Execute(SQL, prams, False)

            ' Audit code 31 with the id, written only after Execute returns without throwing.
            LogHelper.SaveToDB(31, "Sua ho so: " + Me.ID_DT.ToString, "", "", "", "")

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return nSuccess
    End Function

    ''' <summary>
    ''' Uses the same id fallback as Load: a positive argument wins, otherwise the current ID_DT is
    ''' used. The in-memory fields are left untouched after the delete.
    ''' </summary>
    Public Function Delete(Optional ByVal _ID_DT As Integer = 0) As Integer
        Dim nSuccess As Integer = 0
        Dim SQL As String = "HR_HS_DEL"
        Try
            Dim prams As New List(Of DbParameter)
            prams.Add(New DbParameter("@ID_DT", IIf(_ID_DT > 0, _ID_DT, Me.ID_DT), False))
            nSuccess = Db.Execute(SQL, prams, False)

            ' The audit text resolves the id with the same IIf so that the logged id matches the
            ' deleted one. For example, Delete(0) on an object whose ID_DT is 9 logs "Xoa ho so:
            ' 9" under code 40.
            LogHelper.SaveToDB(40, "Xoa ho so: " + IIf(_ID_DT > 0, _ID_DT, Me.ID_DT).ToString, "", "", "", "")

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return nSuccess
    End Function

    ''' <summary>
    ''' Returns True only when HR_HS_exist returns a scalar greater than 0 for the resolved id. Any
    ''' exception is logged and alerted and then falls through to False, so a failure reads the same
    ''' as "not found".
    ''' </summary>
    Public Function Exist(Optional ByVal _ID_DT As Integer = 0) As Boolean
        Dim bExist As Boolean
        Dim SQL As String = "HR_HS_exist"
        Try
            Dim prams As New List(Of DbParameter)
            prams.Add(New DbParameter("@ID_DT", IIf(_ID_DT > 0, _ID_DT, Me.ID_DT), False))

            If CInt(Db.ExecuteScalar(SQL, prams, False)) > 0 Then
                bExist = True
                ' The early return leaves the method from inside the Try; every other path ends at
                ' the False assignment below.
                Return bExist
            End If

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        bExist = False
        Return bExist
    End Function

    Public Function ExistExID(ByVal MA_DT As String, ByVal ExID_DT As Integer) As Boolean
        Dim bExist As Boolean
        Dim SQL As String = "HR_HS_ExistExID"
        Try
            Dim prams As New List(Of DbParameter)
            prams.Add(New DbParameter("@MA_DT", MA_DT, False))
            prams.Add(New DbParameter("@ID_DT", ExID_DT, False))
            If CInt(Db.ExecuteScalar(SQL, prams, False)) > 0 Then
                bExist = True
                Return bExist
            End If

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        bExist = False
        Return bExist
    End Function

    ''' <summary>
    ''' Copies one row into the fields, mapping DBNull to the same defaults that the constructor
    ''' uses. Every listed column must exist in the row. If one is missing or fails to cast, the
    ''' catch stops the copy, so fields before it hold new values and fields after it keep their old
    ''' ones.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drbit2NhanSuHoSo As DataRow)
        Try
            ' CType on the boxed column value performs the conversion, so a numeric column of
            ' another width still lands in the Integer field as long as it is convertible.
            If Not IsDBNull(drbit2NhanSuHoSo("ID_DT")) Then _ID_DT = CType(drbit2NhanSuHoSo("ID_DT"), Integer) Else _ID_DT = 0
            If Not IsDBNull(drbit2NhanSuHoSo("GID_DT")) Then _GID_DT = CType(drbit2NhanSuHoSo("GID_DT"), Guid) Else _GID_DT = Nothing
            If Not IsDBNull(drbit2NhanSuHoSo("ID_BP")) Then _ID_BP = CType(drbit2NhanSuHoSo("ID_BP"), Integer) Else _ID_BP = 0
            If Not IsDBNull(drbit2NhanSuHoSo("ID_DV")) Then _ID_DV = CType(drbit2NhanSuHoSo("ID_DV"), Integer) Else _ID_DV = 0
            If Not IsDBNull(drbit2NhanSuHoSo("MA_HS")) Then _MA_HS = CType(drbit2NhanSuHoSo("MA_HS"), String) Else _MA_HS = ""
            If Not IsDBNull(drbit2NhanSuHoSo("MA_DT")) Then _MA_DT = CType(drbit2NhanSuHoSo("MA_DT"), String) Else _MA_DT = ""
            If Not IsDBNull(drbit2NhanSuHoSo("TEN_DT")) Then _TEN_DT = CType(drbit2NhanSuHoSo("TEN_DT"), String) Else _TEN_DT = ""
            If Not IsDBNull(drbit2NhanSuHoSo("BI_DANH")) Then _BI_DANH = CType(drbit2NhanSuHoSo("BI_DANH"), String) Else _BI_DANH = ""
            If Not IsDBNull(drbit2NhanSuHoSo("DIA_CHI")) Then _DIA_CHI = CType(drbit2NhanSuHoSo("DIA_CHI"), String) Else _DIA_CHI = ""
            If Not IsDBNull(drbit2NhanSuHoSo("MS_THUE")) Then _MS_THUE = CType(drbit2NhanSuHoSo("MS_THUE"), String) Else _MS_THUE = ""
            If Not IsDBNull(drbit2NhanSuHoSo("DIEN_THOAI")) Then _DIEN_THOAI = CType(drbit2NhanSuHoSo("DIEN_THOAI"), String) Else _DIEN_THOAI = ""
            If Not IsDBNull(drbit2NhanSuHoSo("E_MAIL")) Then _E_MAIL = CType(drbit2NhanSuHoSo("E_MAIL"), String) Else _E_MAIL = ""
            If Not IsDBNull(drbit2NhanSuHoSo("WEB_SITE")) Then _WEB_SITE = CType(drbit2NhanSuHoSo("WEB_SITE"), String) Else _WEB_SITE = ""
            If Not IsDBNull(drbit2NhanSuHoSo("SO_TKNH")) Then _SO_TKNH = CType(drbit2NhanSuHoSo("SO_TKNH"), String) Else _SO_TKNH = ""
            If Not IsDBNull(drbit2NhanSuHoSo("NGAN_HANG")) Then _NGAN_HANG = CType(drbit2NhanSuHoSo("NGAN_HANG"), String) Else _NGAN_HANG = ""
            If Not IsDBNull(drbit2NhanSuHoSo("NGAY_SINH")) Then _NGAY_SINH = CType(drbit2NhanSuHoSo("NGAY_SINH"), Date) Else _NGAY_SINH = Nothing
            If Not IsDBNull(drbit2NhanSuHoSo("NOI_SINH")) Then _NOI_SINH = CType(drbit2NhanSuHoSo("NOI_SINH"), String) Else _NOI_SINH = ""
            If Not IsDBNull(drbit2NhanSuHoSo("SO_CMT")) Then _SO_CMT = CType(drbit2NhanSuHoSo("SO_CMT"), String) Else _SO_CMT = ""
            If Not IsDBNull(drbit2NhanSuHoSo("NGAY_CAP_CMT")) Then _NGAY_CAP_CMT = CType(drbit2NhanSuHoSo("NGAY_CAP_CMT"), Date) Else _NGAY_CAP_CMT = Nothing
            If Not IsDBNull(drbit2NhanSuHoSo("NOI_CAP_CMT")) Then _NOI_CAP_CMT = CType(drbit2NhanSuHoSo("NOI_CAP_CMT"), String) Else _NOI_CAP_CMT = ""
            If Not IsDBNull(drbit2NhanSuHoSo("NGAY_VAO_CTY")) Then _NGAY_VAO_CTY = CType(drbit2NhanSuHoSo("NGAY_VAO_CTY"), Date) Else _NGAY_VAO_CTY = Nothing
            If Not IsDBNull(drbit2NhanSuHoSo("GIOI_TINH")) Then _GIOI_TINH = CType(drbit2NhanSuHoSo("GIOI_TINH"), Integer) Else _GIOI_TINH = 0
            If Not IsDBNull(drbit2NhanSuHoSo("GHI_CHU")) Then _GHI_CHU = CType(drbit2NhanSuHoSo("GHI_CHU"), String) Else _GHI_CHU = ""
            If Not IsDBNull(drbit2NhanSuHoSo("DIEN_GIAI")) Then _DIEN_GIAI = CType(drbit2NhanSuHoSo("DIEN_GIAI"), String) Else _DIEN_GIAI = ""
            If Not IsDBNull(drbit2NhanSuHoSo("TT_HN")) Then _TT_HN = CType(drbit2NhanSuHoSo("TT_HN"), Integer) Else _TT_HN = 0
            If Not IsDBNull(drbit2NhanSuHoSo("ID_QGIA")) Then _ID_QGIA = CType(drbit2NhanSuHoSo("ID_QGIA"), Integer) Else _ID_QGIA = 0
            If Not IsDBNull(drbit2NhanSuHoSo("ID_TINH")) Then _ID_TINH = CType(drbit2NhanSuHoSo("ID_TINH"), Integer) Else _ID_TINH = 0
            If Not IsDBNull(drbit2NhanSuHoSo("ID_DTOC")) Then _ID_DTOC = CType(drbit2NhanSuHoSo("ID_DTOC"), Integer) Else _ID_DTOC = 0
            If Not IsDBNull(drbit2NhanSuHoSo("ID_TGIAO")) Then _ID_TGIAO = CType(drbit2NhanSuHoSo("ID_TGIAO"), Integer) Else _ID_TGIAO = 0
            If Not IsDBNull(drbit2NhanSuHoSo("DIA_CHI_QQ")) Then _DIA_CHI_QQ = CType(drbit2NhanSuHoSo("DIA_CHI_QQ"), String) Else _DIA_CHI_QQ = ""
            If Not IsDBNull(drbit2NhanSuHoSo("ID_TINH_QQ")) Then _ID_TINH_QQ = CType(drbit2NhanSuHoSo("ID_TINH_QQ"), Integer) Else _ID_TINH_QQ = 0
            If Not IsDBNull(drbit2NhanSuHoSo("ID_HUYEN_QQ")) Then _ID_HUYEN_QQ = CType(drbit2NhanSuHoSo("ID_HUYEN_QQ"), Integer) Else _ID_HUYEN_QQ = 0
            If Not IsDBNull(drbit2NhanSuHoSo("ID_PXA_QQ")) Then _ID_PXA_QQ = CType(drbit2NhanSuHoSo("ID_PXA_QQ"), Integer) Else _ID_PXA_QQ = 0
            If Not IsDBNull(drbit2NhanSuHoSo("DIA_CHI_HK")) Then _DIA_CHI_HK = CType(drbit2NhanSuHoSo("DIA_CHI_HK"), String) Else _DIA_CHI_HK = ""
            If Not IsDBNull(drbit2NhanSuHoSo("ID_TINH_HK")) Then _ID_TINH_HK = CType(drbit2NhanSuHoSo("ID_TINH_HK"), Integer) Else _ID_TINH_HK = 0
            If Not IsDBNull(drbit2NhanSuHoSo("ID_HUYEN_HK")) Then _ID_HUYEN_HK = CType(drbit2NhanSuHoSo("ID_HUYEN_HK"), Integer) Else _ID_HUYEN_HK = 0
            If Not IsDBNull(drbit2NhanSuHoSo("ID_PXA_HK")) Then _ID_PXA_HK = CType(drbit2NhanSuHoSo("ID_PXA_HK"), Integer) Else _ID_PXA_HK = 0
            If Not IsDBNull(drbit2NhanSuHoSo("ID_CDCS")) Then _ID_CDCS = CType(drbit2NhanSuHoSo("ID_CDCS"), Integer) Else _ID_CDCS = 0
            If Not IsDBNull(drbit2NhanSuHoSo("NGAY_TAO")) Then _NGAY_TAO = CType(drbit2NhanSuHoSo("NGAY_TAO"), Date) Else _NGAY_TAO = Nothing
            If Not IsDBNull(drbit2NhanSuHoSo("NGAY_SUA")) Then _NGAY_SUA = CType(drbit2NhanSuHoSo("NGAY_SUA"), Date) Else _NGAY_SUA = Nothing
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the object through the property setters to the constructor defaults. Load calls it
    ''' when no row matches, and this sets ID_DT to 0 as well.
    ''' </summary>
    Public Sub ResetValue()
        Try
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
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
#Region " join table "
    ''' <summary>
    ''' An auto-property that nothing in this class sets: the constructors, ImportFromDR and
    ''' ResetValue all leave it alone, and Insert and Update do not send it. It stays Nothing until
    ''' outside code assigns it.
    ''' </summary>
    Public Property GHI_CHU_CDCS As String
#End Region
    ''' <summary>
    ''' Builds a SELECT statement as text and binds the result to the combo box. There is no Try
    ''' here, so database errors propagate to the caller.
    ''' </summary>
    Public Sub LoadCombobox(ByVal cboname As Controls.BitsComboBox, ByVal TableName As String, ByVal ID As String, ByVal Name As String, ByVal state As Integer, ByVal QHGD As Boolean, Optional ByVal Name_filter As String = "ID_TINH", Optional ByVal value_filter As Integer = 0)
        Dim SQL As String
        Dim dt As New DataTable
        ' With state 0 the whole table is read; any other state adds an equality filter on
        ' Name_filter. For example, TableName "T", state 1 and value_filter 5 give "select * from
        ' T where ID_TINH = 5".
        If state = 0 Then
            SQL = "select * from " & TableName
        Else
            SQL = "select * from " & TableName & " where " & Name_filter & " = " & value_filter
        End If

        ' When QHGD is True, this replaces whatever statement was built above, so TableName, state
        ' and the filter arguments are ignored.
        If QHGD = True Then
            SQL = "select * from DM_HR_QHGD"
        End If
        dt = Db.LoadTable(SQL, False)

        ' An empty result unbinds the combo box instead of binding an empty table.
        If dt.Rows.Count > 0 Then
            cboname.Datasource = dt
        Else
            cboname.Datasource = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Reports whether a record that is not soft-deleted (deleted = 0) already uses the code MaHS.
    ''' A non-zero ID_DT excludes that record, so an edit can keep its own code. The parameter named
    ''' ID_DT shadows the property of the same name inside this method.
    ''' </summary>
    Public Function ExistHOSO(ByVal MaHS As String, Optional ByVal ID_DT As Integer = 0) As Boolean
        Dim bExist As Boolean
        If ID_DT = 0 Then
            ' The code is trimmed and each single quote is doubled so it fits inside the quoted
            ' literal; for example, "A'B " becomes 'A''B'.
            Dim SQL As String = "select * from HR_NS_HOSO where MA_HS ='" & Trim(MaHS).Replace("'", "''") & "' and deleted = 0"
            Try
                If (Db.LoadTable(SQL, False).Rows.Count) > 0 Then
                    bExist = True
                    Return bExist
                End If
            Catch ex As Exception
                ' Errors here go to a file log through LogHelper.SaveToFile rather than
                ' LogService, and the message is shown without App.Message_Error. The method then
                ' returns False.
                LogHelper.SaveToFile(ex.Message, "bit2NhanSuHoSo: ExistHOSO", "")
                Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            End Try
            bExist = False
        Else
            Dim SQL2 As String
            ' The id is concatenated inside quotes, so ExistHOSO("HS01", 12) produces "... MA_HS
            ' ='HS01' and  ID_DT <> '12' and deleted = 0".
            SQL2 = "select * from HR_NS_HOSO where MA_HS ='" & Trim(MaHS).Replace("'", "''") & "' and  ID_DT <> '" & ID_DT & "' and deleted = 0"
            Try
                If (Db.LoadTable(SQL2, False).Rows.Count) > 0 Then
                    bExist = True
                    Return bExist
                End If
            Catch ex As Exception
                LogHelper.SaveToFile(ex.Message, "bit2NhanSuHoSo: ExistHOSO", "")
                Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            End Try
            bExist = False
        End If
        Return bExist
    End Function


    ''' <summary>
    ''' Calls the same HR_HS_SEL_TABLE procedure as LoadTable, but through SelectTableSP and with
    ''' department and unit filters. On error it shows Fx.ThongBao without writing to LogService and
    ''' returns Nothing.
    ''' </summary>
    Public Function LoadDanhSachNhanSuTheoBoPhan(ByVal _ID_DV As Integer, ByVal _ID_BP As Integer) As DataTable
        Dim tb As DataTable
        Try
            ' Declared As Object and passed to SelectTableSP as is, which relies on Option Strict
            ' Off for any conversion that the parameter type needs.
            Dim SQL As Object = "HR_HS_SEL_TABLE"
            Dim prams As New List(Of DbParameter)
            prams.Add(New DbParameter("@ID_DV", _ID_DV, False))
            prams.Add(New DbParameter("@ID_BP", _ID_BP, False))
            tb = Db.SelectTableSP(SQL, prams, False)
        Catch ex As Exception
            Fx.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            tb = Nothing
        End Try
        Return tb
    End Function

#Region "Update Ditri"
    ''' <summary>
    ''' Changes only ID_BP and ID_DV on one row with a direct parameterized UPDATE. The parameters
    ''' shadow the properties of the same names, so the object's own fields are neither read nor
    ''' updated.
    ''' </summary>
    Public Function UpdateDanhSach(ByVal ID_DT As Integer, ByVal ID_BP As Integer, ByVal ID_DV As Integer) As Integer
        Dim nSuccess As Integer = 0
        Dim SQL As String = "update HR_NS_HOSO set ID_BP = @ID_BP, ID_DV=@ID_DV where ID_DT=@ID_DT"
        Try
            Dim prams As New List(Of DbParameter)
            ' Parameters are added in a different order from the placeholders in the statement and
            ' are matched by their @ names.
            prams.Add(New DbParameter("@ID_DV", ID_DV, False))
            prams.Add(New DbParameter("@ID_BP", ID_BP, False))
            prams.Add(New DbParameter("@ID_DT", ID_DT, False))
            nSuccess = Db.Execute(SQL, prams, False)

            ' Logs under code 31, the same code Update uses, so this change and a full edit share
            ' that audit code and differ only by text. Logging runs inside the Try, so an
            ' exception from it is rethrown like a database failure.
            LogHelper.SaveToDB(31, "Sua di tri: " + ID_DT.ToString, "", "", "", "")

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return nSuccess
    End Function

#End Region


End Class
