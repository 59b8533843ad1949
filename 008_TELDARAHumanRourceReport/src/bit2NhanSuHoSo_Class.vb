' Moves one personnel record between database rows, the private fields, a DataRow and a C1FlexGrid
' row, and also offers list loaders for combo boxes and duplicate-code checks. A record is usually
' filled by Load, ImportFromDR or ImportFromC1R, edited through the properties, then written with
' Insert or Update, which send every field as a named parameter. Insert reads the new identity
' back into EmployeeId, so later calls to Update, Delete, Exist or Load that omit an ID act on the
' row just written. Methods with an optional ID argument use it only when it is greater than zero
' and otherwise fall back to the stored _ID_DT. Errors are logged and passed to Fx.Alert; Insert,
' Update and Delete then rethrow, the three combo-box loaders have no handler at all, and every
' other method swallows the error and returns False, Nothing or its unchanged state.
Imports System.Data
Imports System.Drawing
Imports System.Reflection
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports System.Windows.Forms
Imports TELDARA.LogManager
''' <summary>
''' Holds one employee's personal file. The private fields are named after the TELDARA_HR_HoSo
''' columns they are copied to and from. Values that are not set are stored as 0 for IDs, "" for
''' strings, False for flags and Date.MinValue for dates, never as Nothing or DBNull.
''' </summary>
Public Class bit2NhanSuHoSo_Class
#Region "Properties"
#Region "--Danh ly lich"
    ''' <summary>
    ''' Each field is read or written by the parameterless constructor, the positional constructor,
    ''' ResetValue, ImportFromDR, ImportFromC1R, ExportToDR, ExportToC1R and the parameter arrays of
    ''' Insert and Update, so a new column has to be added in all of these places for a record to
    ''' survive a full round trip.
    ''' </summary>
    Private _ID_DT As Int32
    Private _MA_DT As String
    Private _TEN_DT As String
    Private _BI_DANH As String
    Private _GIOI_TINH As Boolean
    Private _TT_HN As Boolean
    Private _NGAY_SINH As Date
    Private _ID_TINH_NS As Int32
    Private _ID_DTOC As Int32
    Private _ID_TGIAO As Int32
    Private _ID_QTICH As Int32
    Private _ID_TINH_QQ As Int32
    Private _ID_HUYEN_QQ As Int32
    Private _ID_PXA_QQ As Int32
    Private _DIA_CHI_QQ As String
    Private _ID_TINH_HK As Int32
    Private _ID_HUYEN_HK As Int32
    Private _ID_PXA_HK As Int32
    Private _DIA_CHI_HK As String
    Private _SO_CMT As String
    Private _NGAY_CAP_CMT As Date
    Private _NOI_CAP_CMT As String
    Private _DIEN_THOAI As String
    Private _MOBILE As String
    Private _EMAIL As String
    Private _DIA_CHI_HT As String
    Private _MA_HO_SO As String
    Private _GHI_CHU As String

    ''' <summary>
    ''' These three fields come last in every copy method and in both parameter arrays, so a column
    ''' added after them also goes at the end of each list, and the array bounds in Insert and
    ''' Update must grow with it.
    ''' </summary>
    Private _NGAY_VAOCTY As Date
    Private _ID_CHEDO As Integer
    Private _GHICHU_CHEDO As String

    ''' <summary>
    ''' Every property in this region returns and assigns its field directly, with no validation,
    ''' trimming or conversion; whatever a caller sets is exactly what Insert, Update and the export
    ''' methods send out.
    ''' </summary>
    Public Property EmployeeId() As Int32
        Get
            Return _ID_DT
        End Get
        Set(ByVal Value As Int32)
            _ID_DT = Value
        End Set
    End Property
    Public Property EmployeeCode() As String
        Get
            Return _MA_DT
        End Get
        Set(ByVal Value As String)
            _MA_DT = Value
        End Set
    End Property
    Public Property FullName() As String
        Get
            Return _TEN_DT
        End Get
        Set(ByVal Value As String)
            _TEN_DT = Value
        End Set
    End Property
    Public Property pBI_DANH() As String
        Get
            Return _BI_DANH
        End Get
        Set(ByVal Value As String)
            _BI_DANH = Value
        End Set
    End Property
    Public Property pGIOI_TINH() As Boolean
        Get
            Return _GIOI_TINH
        End Get
        Set(ByVal Value As Boolean)
            _GIOI_TINH = Value
        End Set
    End Property
    Public Property IsMarried() As Boolean
        Get
            Return _TT_HN
        End Get
        Set(ByVal Value As Boolean)
            _TT_HN = Value
        End Set
    End Property
    Public Property pNGAY_SINH() As Date
        Get
            Return _NGAY_SINH
        End Get
        Set(ByVal Value As Date)
            _NGAY_SINH = Value
        End Set
    End Property
    Public Property pID_TINH_NS() As Int32
        Get
            Return _ID_TINH_NS
        End Get
        Set(ByVal Value As Int32)
            _ID_TINH_NS = Value
        End Set
    End Property
    Public Property pID_DTOC() As Int32
        Get
            Return _ID_DTOC
        End Get
        Set(ByVal Value As Int32)
            _ID_DTOC = Value
        End Set
    End Property
    Public Property ReligionId() As Int32
        Get
            Return _ID_TGIAO
        End Get
        Set(ByVal Value As Int32)
            _ID_TGIAO = Value
        End Set
    End Property
    Public Property pID_QTICH() As Int32
        Get
            Return _ID_QTICH
        End Get
        Set(ByVal Value As Int32)
            _ID_QTICH = Value
        End Set
    End Property
    Public Property pID_TINH_QQ() As Int32
        Get
            Return _ID_TINH_QQ
        End Get
        Set(ByVal Value As Int32)
            _ID_TINH_QQ = Value
        End Set
    End Property
    Public Property pID_HUYEN_QQ() As Int32
        Get
            Return _ID_HUYEN_QQ
        End Get
        Set(ByVal Value As Int32)
            _ID_HUYEN_QQ = Value
        End Set
    End Property
    ''' <summary>
    ''' The _QQ group and the _HK group each hold three IDs plus one address string; no setter
    ''' checks that the IDs within a group agree with each other, so callers that change one ID must
    ''' keep the other two consistent themselves.
    ''' </summary>
    Public Property OriginWardId() As Int32
        Get
            Return _ID_PXA_QQ
        End Get
        Set(ByVal Value As Int32)
            _ID_PXA_QQ = Value
        End Set
    End Property
    Public Property OriginAddress() As String
        Get
            Return _DIA_CHI_QQ
        End Get
        Set(ByVal Value As String)
            _DIA_CHI_QQ = Value
        End Set
    End Property
    Public Property pID_TINH_HK() As Int32
        Get
            Return _ID_TINH_HK
        End Get
        Set(ByVal Value As Int32)
            _ID_TINH_HK = Value
        End Set
    End Property
    Public Property pID_HUYEN_HK() As Int32
        Get
            Return _ID_HUYEN_HK
        End Get
        Set(ByVal Value As Int32)
            _ID_HUYEN_HK = Value
        End Set
    End Property
    Public Property ResidenceWardId() As Int32
        Get
            Return _ID_PXA_HK
        End Get
        Set(ByVal Value As Int32)
            _ID_PXA_HK = Value
        End Set
    End Property
    Public Property ResidenceAddress() As String
        Get
            Return _DIA_CHI_HK
        End Get
        Set(ByVal Value As String)
            _DIA_CHI_HK = Value
        End Set
    End Property
    Public Property IdCardNumber() As String
        Get
            Return _SO_CMT
        End Get
        Set(ByVal Value As String)
            _SO_CMT = Value
        End Set
    End Property
    Public Property pNGAY_CAP_CMT() As Date
        Get
            Return _NGAY_CAP_CMT
        End Get
        Set(ByVal Value As Date)
            _NGAY_CAP_CMT = Value
        End Set
    End Property
    Public Property pNOI_CAP_CMT() As String
        Get
            Return _NOI_CAP_CMT
        End Get
        Set(ByVal Value As String)
            _NOI_CAP_CMT = Value
        End Set
    End Property
    Public Property pDIEN_THOAI() As String
        Get
            Return _DIEN_THOAI
        End Get
        Set(ByVal Value As String)
            _DIEN_THOAI = Value
        End Set
    End Property
    Public Property pMOBILE() As String
        Get
            Return _MOBILE
        End Get
        Set(ByVal Value As String)
            _MOBILE = Value
        End Set
    End Property
    Public Property pEMAIL() As String
        Get
            Return _EMAIL
        End Get
        Set(ByVal Value As String)
            _EMAIL = Value
        End Set
    End Property
    Public Property CurrentAddress() As String
        Get
            Return _DIA_CHI_HT
        End Get
        Set(ByVal Value As String)
            _DIA_CHI_HT = Value
        End Set
    End Property
    Public Property RecordCode() As String
        Get
            Return _MA_HO_SO
        End Get
        Set(ByVal Value As String)
            _MA_HO_SO = Value
        End Set
    End Property
    Public Property Note() As String
        Get
            Return _GHI_CHU
        End Get
        Set(ByVal Value As String)
            _GHI_CHU = Value
        End Set
    End Property
    Public Property pNGAY_VAOCTY() As Date
        Get
            Return _NGAY_VAOCTY
        End Get
        Set(ByVal Value As Date)
            _NGAY_VAOCTY = Value
        End Set
    End Property
    Public Property pID_CHEDO() As Integer
        Get
            Return _ID_CHEDO
        End Get
        Set(ByVal Value As Integer)
            _ID_CHEDO = Value
        End Set
    End Property
    Public Property pGHICHU_CHEDO() As String
        Get
            Return _GHICHU_CHEDO
        End Get
        Set(ByVal Value As String)
            _GHICHU_CHEDO = Value
        End Set
    End Property
#End Region

#End Region
#Region "Class Construction"
    ''' <summary>
    ''' Sets exactly the values ResetValue sets, so a fresh object and a reset object are
    ''' indistinguishable; when a field is added, both places need the same default.
    ''' </summary>
    Public Sub New()
        Me._ID_DT = 0
        Me._MA_DT = ""
        Me._TEN_DT = ""
        Me._BI_DANH = ""
        Me._GIOI_TINH = False
        Me._TT_HN = False
        Me._NGAY_SINH = Date.MinValue
        Me._ID_TINH_NS = 0
        Me._ID_DTOC = 0
        Me._ID_TGIAO = 0
        Me._ID_QTICH = 0
        Me._ID_TINH_QQ = 0
        Me._ID_HUYEN_QQ = 0
        Me._ID_PXA_QQ = 0
        Me._DIA_CHI_QQ = ""
        Me._ID_TINH_HK = 0
        Me._ID_HUYEN_HK = 0
        Me._ID_PXA_HK = 0
        Me._DIA_CHI_HK = ""
        Me._SO_CMT = ""
        Me._NGAY_CAP_CMT = Date.MinValue
        Me._NOI_CAP_CMT = ""
        Me._DIEN_THOAI = ""
        Me._MOBILE = ""
        Me._EMAIL = ""
        Me._DIA_CHI_HT = ""
        Me._MA_HO_SO = ""
        Me._GHI_CHU = ""
        Me._NGAY_VAOCTY = Date.MinValue
        Me._ID_CHEDO = 0
        Me._GHICHU_CHEDO = ""
    End Sub
    ''' <summary>
    ''' Arguments are positional and follow the column order used by Insert. Many neighbouring
    ''' parameters share a type (runs of Int32, String and Date), so two swapped arguments still
    ''' compile and silently store each value in the wrong field.
    ''' </summary>
    Public Sub New(ByVal ID_DT As Int32, ByVal MA_DT As String, ByVal TEN_DT As String, ByVal BI_DANH As String, ByVal GIOI_TINH As Boolean, ByVal TT_HN As Boolean,
                   ByVal NGAY_SINH As Date, _
                   ByVal ID_TINH_NS As Int32, ByVal ID_DTOC As Int32, ByVal ID_TGIAO As Int32, _
                   ByVal ID_QTICH As Int32, ByVal ID_TINH_QQ As Int32, ByVal ID_HUYEN_QQ As Int32, _
                   ByVal ID_PXA_QQ As Int32, ByVal DIA_CHI_QQ As String, ByVal ID_TINH_HK As Int32, _
                   ByVal ID_HUYEN_HK As Int32, ByVal ID_PXA_HK As Int32, ByVal DIA_CHI_HK As String, _
                   ByVal SO_CMT As String, ByVal NGAY_CAP_CMT As Date, ByVal NOI_CAP_CMT As String, ByVal DIEN_THOAI As String, ByVal MOBILE As String, ByVal EMAIL As String, ByVal DIA_CHI_HT As String, _
                   ByVal MA_HO_SO As String, ByVal GHI_CHU As String, ByVal NGAY_VAOCTY As Date, _
                   ByVal ID_CHEDO As Integer, ByVal GHICHU_CHEDO As String)
        Me._ID_DT = ID_DT
        Me._MA_DT = MA_DT
        Me._TEN_DT = TEN_DT
        Me._BI_DANH = BI_DANH
        Me._GIOI_TINH = GIOI_TINH
        Me._TT_HN = TT_HN

        Me._NGAY_SINH = NGAY_SINH
        Me._ID_TINH_NS = ID_TINH_NS
        Me._ID_DTOC = ID_DTOC
        Me._ID_TGIAO = ID_TGIAO
        Me._ID_QTICH = ID_QTICH
        Me._ID_TINH_QQ = ID_TINH_QQ
        Me._ID_HUYEN_QQ = ID_HUYEN_QQ
        Me._ID_PXA_QQ = ID_PXA_QQ
        Me._DIA_CHI_QQ = DIA_CHI_QQ
        Me._ID_TINH_HK = ID_TINH_HK
        Me._ID_HUYEN_HK = ID_HUYEN_HK
        Me._ID_PXA_HK = ID_PXA_HK
        Me._DIA_CHI_HK = DIA_CHI_HK
        Me._SO_CMT = SO_CMT
        Me._NGAY_CAP_CMT = NGAY_CAP_CMT
        Me._NOI_CAP_CMT = NOI_CAP_CMT
        Me._DIEN_THOAI = DIEN_THOAI
        Me._MOBILE = MOBILE
        Me._EMAIL = EMAIL
        Me._DIA_CHI_HT = DIA_CHI_HT
        Me._MA_HO_SO = MA_HO_SO
        Me._GHI_CHU = GHI_CHU
        Me._NGAY_VAOCTY = NGAY_VAOCTY
        Me._ID_CHEDO = ID_CHEDO
        Me._GHICHU_CHEDO = GHICHU_CHEDO
    End Sub

#End Region
#Region "Private Methods"

#End Region
#Region "Public Methods"
    ''' <summary>
    ''' Fills this object from the first row returned for the given ID, or clears every field when
    ''' no row comes back. An ID argument of 0 or below means the ID already stored in _ID_DT is
    ''' used.
    ''' </summary>
    Public Sub Load(Optional ByVal ID_DT As Int32 = 0)
        Dim dt As DataTable
        Dim strSql As String = "spd_TELDARA_HR_SelectHoSo"
        Try
            Dim dpc As DbParameter() = New DbParameter(0) {}
            ' IIf picks the argument only when it is positive: with _ID_DT = 15, Load(7) sends 7,
            ' while Load() and Load(-3) both send 15. IIf returns Object, so the parameter
            ' receives a boxed Int32.
            dpc(0) = New DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, _ID_DT), False)

            dt = Db.LoadTable(strSql, dpc, False)
            ' Exit Sub stops the call to ResetValue below from wiping the fields that ImportFromDR
            ' has just filled. Only row 0 is read, even if more rows are returned.
            If dt.Rows.Count > 0 Then
                ImportFromDR(dt.Rows(0))
                Exit Sub
            End If
            ' ResetValue also sets _ID_DT to 0, so after a lookup that finds nothing, a following
            ' Load(), Delete() or Exist() with no argument sends 0 and not the ID that was looked
            ' up.
            ResetValue()
        Catch ex As Exception
            ' On an exception the fields keep whatever values they held before, or the partly
            ' imported values if ImportFromDR was the part that failed, and the caller receives no
            ' signal apart from the alert.
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the table produced for the select-all command, or Nothing if the call throws, so
    ''' callers must check for Nothing before using Rows.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim strSql As String
        strSql = "spd_TELDARA_HR_SelectAll_HoSo"
        Dim dt As DataTable = Nothing
        Try
            dt = Db.LoadTable(strSql, False)
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' Sends all fields except the ID, stores the new row's identity in EmployeeId and writes a log
    ''' entry; the return value is whatever Db.Execute reports.
    ''' </summary>
    Public Function Insert() As Int32
        Dim result As Int32 = 0
        Dim strSql As String
        strSql = "spd_TELDARA_HR_InsertHoSo"
        Try
            ' An upper bound of 29 gives 30 slots, one for each field except _ID_DT; each index
            ' must match a line below, because any slot left unfilled stays Nothing in the array.
            Dim dpc As DbParameter() = New DbParameter(29) {}

            dpc(0) = New DbParameter("@MA_DT", EmployeeCode, False)
            dpc(1) = New DbParameter("@TEN_DT", FullName, False)
            dpc(2) = New DbParameter("@BI_DANH", pBI_DANH, False)
            dpc(3) = New DbParameter("@GIOI_TINH", pGIOI_TINH, False)
            dpc(4) = New DbParameter("@TT_HN", IsMarried, False)
            dpc(5) = New DbParameter("@NGAY_SINH", pNGAY_SINH, False)
            dpc(6) = New DbParameter("@ID_TINH_NS", pID_TINH_NS, False)
            dpc(7) = New DbParameter("@ID_DTOC", pID_DTOC, False)
            dpc(8) = New DbParameter("@ID_TGIAO", ReligionId, False)
            dpc(9) = New DbParameter("@ID_QTICH", pID_QTICH, False)
            dpc(10) = New DbParameter("@ID_TINH_QQ", pID_TINH_QQ, False)
            dpc(11) = New DbParameter("@ID_HUYEN_QQ", pID_HUYEN_QQ, False)
            dpc(12) = New DbParameter("@ID_PXA_QQ", OriginWardId, False)
            dpc(13) = New DbParameter("@DIA_CHI_QQ", OriginAddress, False)
            dpc(14) = New DbParameter("@ID_TINH_HK", pID_TINH_HK, False)
            dpc(15) = New DbParameter("@ID_HUYEN_HK", pID_HUYEN_HK, False)
            dpc(16) = New DbParameter("@ID_PXA_HK", ResidenceWardId, False)
            dpc(17) = New DbParameter("@DIA_CHI_HK", ResidenceAddress, False)
            dpc(18) = New DbParameter("@SO_CMT", IdCardNumber, False)
            dpc(19) = New DbParameter("@NGAY_CAP_CMT", pNGAY_CAP_CMT, False)
            dpc(20) = New DbParameter("@NOI_CAP_CMT", pNOI_CAP_CMT, False)
            dpc(21) = New DbParameter("@DIEN_THOAI", pDIEN_THOAI, False)
            dpc(22) = New DbParameter("@MOBILE", pMOBILE, False)
            dpc(23) = New DbParameter("@EMAIL", pEMAIL, False)
            dpc(24) = New DbParameter("@DIA_CHI_HT", CurrentAddress, False)
            dpc(25) = New DbParameter("@MA_HO_SO", RecordCode, False)
            dpc(26) = New DbParameter("@GHI_CHU", Note, False)
            dpc(27) = New DbParameter("@NGAY_VAOCTY", pNGAY_VAOCTY, False)
            dpc(28) = New DbParameter("@ID_CHEDO", pID_CHEDO, False)
            dpc(29) = New DbParameter("@GHICHU_CHEDO", pGHICHU_CHEDO, False)

            ' The identity has to be read right after this call and before any other command,
            ' because EmployeeId is then used in the log message and by every later call that
            ' defaults to _ID_DT.
            result = Db.Execute(strSql, dpc, False)
            ' CInt is applied to the scalar; if the scalar cannot be converted, the exception is
            ' caught below even though the row may already have been inserted, and EmployeeId
            ' keeps its previous value.
            EmployeeId = CInt(Db.ExecuteScalar("SELECT @@IDENTITY", False))
            LogHelper.SaveToDB(21, "THEM THONG TIN HO SO: " & EmployeeId, "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' The new exception carries only the original message text, so callers see a plain
            ' Exception without the original type or stack trace, after the alert has already been
            ' shown.
            Throw New Exception(ex.Message)
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Writes every field, the ID included, to the row identified by EmployeeId, which must already
    ''' hold the target row's ID (from Load, an import or Insert); with EmployeeId still 0, the ID 0
    ''' is what gets sent.
    ''' </summary>
    Public Function Update() As Int32
        Dim result As Int32 = 0
        Dim strSql As String
        strSql = "spd_TELDARA_HR_UpdateHoSo"
        Try
            ' An upper bound of 30 gives 31 slots: @ID_DT takes index 0, so each remaining
            ' parameter sits one index higher than in Insert, and the two arrays must be changed
            ' together.
            Dim dpc As DbParameter() = New DbParameter(30) {}

            dpc(0) = New DbParameter("@ID_DT", EmployeeId, False)
            dpc(1) = New DbParameter("@MA_DT", EmployeeCode, False)
            dpc(2) = New DbParameter("@TEN_DT", FullName, False)
            dpc(3) = New DbParameter("@BI_DANH", pBI_DANH, False)
            dpc(4) = New DbParameter("@GIOI_TINH", pGIOI_TINH, False)
            dpc(5) = New DbParameter("@TT_HN", IsMarried, False)
            dpc(6) = New DbParameter("@NGAY_SINH", pNGAY_SINH, False)
            dpc(7) = New DbParameter("@ID_TINH_NS", pID_TINH_NS, False)
            dpc(8) = New DbParameter("@ID_DTOC", pID_DTOC, False)
            dpc(9) = New DbParameter("@ID_TGIAO", ReligionId, False)
            dpc(10) = New DbParameter("@ID_QTICH", pID_QTICH, False)
            dpc(11) = New DbParameter("@ID_TINH_QQ", pID_TINH_QQ, False)
            dpc(12) = New DbParameter("@ID_HUYEN_QQ", pID_HUYEN_QQ, False)
            dpc(13) = New DbParameter("@ID_PXA_QQ", OriginWardId, False)
            dpc(14) = New DbParameter("@DIA_CHI_QQ", OriginAddress, False)
            dpc(15) = New DbParameter("@ID_TINH_HK", pID_TINH_HK, False)
            dpc(16) = New DbParameter("@ID_HUYEN_HK", pID_HUYEN_HK, False)
            dpc(17) = New DbParameter("@ID_PXA_HK", ResidenceWardId, False)
            dpc(18) = New DbParameter("@DIA_CHI_HK", ResidenceAddress, False)
            dpc(19) = New DbParameter("@SO_CMT", IdCardNumber, False)
            dpc(20) = New DbParameter("@NGAY_CAP_CMT", pNGAY_CAP_CMT, False)
            dpc(21) = New DbParameter("@NOI_CAP_CMT", pNOI_CAP_CMT, False)
            dpc(22) = New DbParameter("@DIEN_THOAI", pDIEN_THOAI, False)
            dpc(23) = New DbParameter("@MOBILE", pMOBILE, False)
            dpc(24) = New DbParameter("@EMAIL", pEMAIL, False)
            dpc(25) = New DbParameter("@DIA_CHI_HT", CurrentAddress, False)
            dpc(26) = New DbParameter("@MA_HO_SO", RecordCode, False)
            dpc(27) = New DbParameter("@GHI_CHU", Note, False)
            dpc(28) = New DbParameter("@NGAY_VAOCTY", pNGAY_VAOCTY, False)
            dpc(29) = New DbParameter("@ID_CHEDO", pID_CHEDO, False)
            dpc(30) = New DbParameter("@GHICHU_CHEDO", pGHICHU_CHEDO, False)
            result = Db.Execute(strSql, dpc, False)
            ' Insert, Update and Delete each pass their own numeric code to LogHelper.SaveToDB,
            ' followed by a message that ends in the record's ID.
            LogHelper.SaveToDB(31, "SUA THONG TIN HO SO: " & EmployeeId, "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Removes the row for the given ID, or for _ID_DT when the argument is 0 or below. The fields
    ''' of this object are not cleared, so it still holds the deleted record's values afterwards.
    ''' </summary>
    Public Function Delete(Optional ByVal ID_DT As Int32 = 0) As Int32
        Dim result As Int32 = 0
        Dim strSql As String
        strSql = "spd_TELDARA_HR_DeleteHoSo"
        Try
            Dim dpc As DbParameter() = New DbParameter(0) {}
            dpc(0) = New DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, _ID_DT), False)
            result = Db.Execute(strSql, dpc, False)
            ' IIf returns Object, so CInt turns the chosen ID back into an Integer before
            ' concatenation; it repeats the same choice made for the parameter, so the logged ID
            ' matches the ID that was sent.
            LogHelper.SaveToDB(40, "XOA THONG TIN HO SO: " & CInt(IIf(ID_DT > 0, ID_DT, _ID_DT)), "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Returns True only when the scalar returned for the ID converts to an Integer greater than
    ''' zero. A failed call or a scalar that CInt cannot convert lands in the Catch and leaves
    ''' result at its default of False.
    ''' </summary>
    Public Function Exist(Optional ByVal ID_DT As Int32 = 0) As Boolean
        Dim result As Boolean

        Dim strSql As String
        strSql = "spd_TELDARA_HR_HoSo_Exists"
        Try
            Dim dpc As DbParameter() = New DbParameter(0) {}
            dpc(0) = New DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, _ID_DT), False)

            ' Any positive count or flag counts as present: a scalar of 1 or 3 gives True, while 0
            ' gives False.
            If CInt(Db.ExecuteScalar(strSql, dpc, False)) > 0 Then
                result = True
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Reports whether some other row already uses the given code, leaving out the row with the
    ''' given ID, so that a record being edited does not count as its own duplicate. Example: with
    ''' MA_DT = "A1" and ExID_DT = 5, it returns True only if a row with an ID other than 5 has
    ''' MA_DT = "A1".
    ''' </summary>
    Public Function ExistExID(Optional ByVal MA_DT As String = "", Optional ByVal ExID_DT As Int32 = 0) As Boolean
        Dim result As Boolean
        Dim strSql As String

        ' The CASE returns 1 or 0. The "IS Null" branches would turn off a filter when a parameter
        ' is null, but both parameters below are always filled from a value (a string or an Int32
        ' from IIf), so both filters apply on every call.
        strSql = "SELECT CASE WHEN EXISTS(SELECT ID_DT FROM TELDARA_HR_HoSo " & _
                                "WHERE (MA_DT = @MA_DT OR @MA_DT IS Null) AND (ID_DT <> @ID_DT OR @ID_DT IS Null)) THEN 1 ELSE 0 END"
        Try
            Dim dpc As DbParameter() = New DbParameter(1) {}
            ' When DataHelper.IsEmpty reports the argument as empty, the stored _MA_DT or _ID_DT
            ' is sent in its place; both arguments are optional, so ExistExID() checks this
            ' object's own code against all other rows.
            dpc(0) = New DbParameter("@MA_DT", IIf(DataHelper.IsEmpty(MA_DT), _MA_DT, MA_DT), False)
            dpc(1) = New DbParameter("@ID_DT", IIf(DataHelper.IsEmpty(ExID_DT), _ID_DT, ExID_DT), False)
            If CInt(Db.ExecuteScalar(strSql, dpc, False)) > 0 Then
                result = True
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Copies every column of the row into the fields, turning DBNull into the defaults. The row
    ''' must contain all 31 named columns: a missing column makes the indexer throw, which is caught
    ''' below.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drHRM_HoSo As DataRow)
        Try
            If Not IsDBNull(drHRM_HoSo("ID_DT")) Then
                ' The first four columns are assigned without CInt or CStr and rely on VB's
                ' implicit conversion from Object, while the remaining columns use explicit
                ' conversion functions.
                _ID_DT = drHRM_HoSo("ID_DT")
            Else
                _ID_DT = 0
            End If

            If Not IsDBNull(drHRM_HoSo("MA_DT")) Then
                _MA_DT = drHRM_HoSo("MA_DT")
            Else
                _MA_DT = ""
            End If

            If Not IsDBNull(drHRM_HoSo("TEN_DT")) Then
                _TEN_DT = drHRM_HoSo("TEN_DT")
            Else
                _TEN_DT = ""
            End If

            If Not IsDBNull(drHRM_HoSo("BI_DANH")) Then
                _BI_DANH = drHRM_HoSo("BI_DANH")
            Else
                _BI_DANH = ""
            End If

            If Not IsDBNull(drHRM_HoSo("GIOI_TINH")) Then
                _GIOI_TINH = CBool(drHRM_HoSo("GIOI_TINH"))
            Else
                _GIOI_TINH = False
            End If
            If Not IsDBNull(drHRM_HoSo("TT_HN")) Then
                _TT_HN = CBool(drHRM_HoSo("TT_HN"))
            Else
                _TT_HN = False
            End If

            If Not IsDBNull(drHRM_HoSo("NGAY_SINH")) Then
                _NGAY_SINH = CDate(drHRM_HoSo("NGAY_SINH"))
            Else
                _NGAY_SINH = Date.MinValue
            End If

            If Not IsDBNull(drHRM_HoSo("ID_TINH_NS")) Then
                _ID_TINH_NS = CInt(drHRM_HoSo("ID_TINH_NS"))
            Else
                _ID_TINH_NS = 0
            End If

            If Not IsDBNull(drHRM_HoSo("ID_DTOC")) Then
                _ID_DTOC = CInt(drHRM_HoSo("ID_DTOC"))
            Else
                _ID_DTOC = 0
            End If

            If Not IsDBNull(drHRM_HoSo("ID_TGIAO")) Then
                _ID_TGIAO = CInt(drHRM_HoSo("ID_TGIAO"))
            Else
                _ID_TGIAO = 0
            End If

            If Not IsDBNull(drHRM_HoSo("ID_QTICH")) Then
                _ID_QTICH = CInt(drHRM_HoSo("ID_QTICH"))
            Else
                _ID_QTICH = 0
            End If

            If Not IsDBNull(drHRM_HoSo("ID_TINH_QQ")) Then
                _ID_TINH_QQ = CInt(drHRM_HoSo("ID_TINH_QQ"))
            Else
                _ID_TINH_QQ = 0
            End If

            If Not IsDBNull(drHRM_HoSo("ID_HUYEN_QQ")) Then
                _ID_HUYEN_QQ = CInt(drHRM_HoSo("ID_HUYEN_QQ"))
            Else
                _ID_HUYEN_QQ = 0
            End If

            If Not IsDBNull(drHRM_HoSo("ID_PXA_QQ")) Then
                _ID_PXA_QQ = CInt(drHRM_HoSo("ID_PXA_QQ"))
            Else
                _ID_PXA_QQ = 0
            End If

            If Not IsDBNull(drHRM_HoSo("DIA_CHI_QQ")) Then
                _DIA_CHI_QQ = CStr(drHRM_HoSo("DIA_CHI_QQ"))
            Else
                _DIA_CHI_QQ = ""
            End If

            If Not IsDBNull(drHRM_HoSo("ID_TINH_HK")) Then
                _ID_TINH_HK = CInt(drHRM_HoSo("ID_TINH_HK"))
            Else
                _ID_TINH_HK = 0
            End If

            If Not IsDBNull(drHRM_HoSo("ID_HUYEN_HK")) Then
                _ID_HUYEN_HK = CInt(drHRM_HoSo("ID_HUYEN_HK"))
            Else
                _ID_HUYEN_HK = 0
            End If

            If Not IsDBNull(drHRM_HoSo("ID_PXA_HK")) Then
                _ID_PXA_HK = CInt(drHRM_HoSo("ID_PXA_HK"))
            Else
                _ID_PXA_HK = 0
            End If

            If Not IsDBNull(drHRM_HoSo("DIA_CHI_HK")) Then
                _DIA_CHI_HK = CStr(drHRM_HoSo("DIA_CHI_HK"))
            Else
                _DIA_CHI_HK = ""
            End If

            If Not IsDBNull(drHRM_HoSo("SO_CMT")) Then
                _SO_CMT = CStr(drHRM_HoSo("SO_CMT"))
            Else
                _SO_CMT = ""
            End If

            If Not IsDBNull(drHRM_HoSo("NGAY_CAP_CMT")) Then
                _NGAY_CAP_CMT = CDate(drHRM_HoSo("NGAY_CAP_CMT"))
            Else
                _NGAY_CAP_CMT = Date.MinValue
            End If

            If Not IsDBNull(drHRM_HoSo("NOI_CAP_CMT")) Then
                _NOI_CAP_CMT = CStr(drHRM_HoSo("NOI_CAP_CMT"))
            Else
                _NOI_CAP_CMT = ""
            End If

            If Not IsDBNull(drHRM_HoSo("DIEN_THOAI")) Then
                _DIEN_THOAI = CStr(drHRM_HoSo("DIEN_THOAI"))
            Else
                _DIEN_THOAI = ""
            End If

            If Not IsDBNull(drHRM_HoSo("MOBILE")) Then
                _MOBILE = CStr(drHRM_HoSo("MOBILE"))
            Else
                _MOBILE = ""
            End If
            If Not IsDBNull(drHRM_HoSo("EMAIL")) Then
                _EMAIL = CStr(drHRM_HoSo("EMAIL"))
            Else
                _EMAIL = ""
            End If
            If Not IsDBNull(drHRM_HoSo("DIA_CHI_HT")) Then
                _DIA_CHI_HT = CStr(drHRM_HoSo("DIA_CHI_HT"))
            Else
                _DIA_CHI_HT = ""
            End If

            If Not IsDBNull(drHRM_HoSo("MA_HO_SO")) Then
                _MA_HO_SO = CStr(drHRM_HoSo("MA_HO_SO"))
            Else
                _MA_HO_SO = ""
            End If

            If Not IsDBNull(drHRM_HoSo("GHI_CHU")) Then
                _GHI_CHU = CStr(drHRM_HoSo("GHI_CHU"))
            Else
                _GHI_CHU = ""
            End If

            If Not IsDBNull(drHRM_HoSo("NGAY_VAOCTY")) Then
                ' These last three go through the properties instead of the fields; the setters
                ' are plain assignments, so the effect is the same as assigning the fields.
                pNGAY_VAOCTY = CDate(drHRM_HoSo("NGAY_VAOCTY"))
            Else
                pNGAY_VAOCTY = Date.MinValue
            End If

            If Not IsDBNull(drHRM_HoSo("ID_CHEDO")) Then
                pID_CHEDO = CInt(drHRM_HoSo("ID_CHEDO"))
            Else
                pID_CHEDO = 0
            End If

            If Not IsDBNull(drHRM_HoSo("GHICHU_CHEDO")) Then
                pGHICHU_CHEDO = CStr(drHRM_HoSo("GHICHU_CHEDO"))
            Else
                pGHICHU_CHEDO = ""
            End If
        Catch ex As Exception
            ' Because fields are assigned one after another, an exception part-way leaves the
            ' earlier fields holding the new row's values and the later fields holding the old
            ' ones; the object is not reset.
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the fields from one grid row in the same column order and with the same defaults as
    ''' ImportFromDR. Cells are looked up by column name, so the grid needs a column for each of the
    ''' 31 names.
    ''' </summary>
    Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            ' Only DBNull is treated as missing; any other cell value, including Nothing, goes
            ' straight to the assignment or conversion.
            If Not IsDBNull(C1Grid.Item(_row, "ID_DT")) Then
                _ID_DT = C1Grid.Item(_row, "ID_DT")
            Else
                _ID_DT = 0
            End If

            If Not IsDBNull(C1Grid.Item(_row, "MA_DT")) Then
                _MA_DT = C1Grid.Item(_row, "MA_DT")
            Else
                _MA_DT = ""
            End If

            If Not IsDBNull(C1Grid.Item(_row, "TEN_DT")) Then
                _TEN_DT = C1Grid.Item(_row, "TEN_DT")
            Else
                _TEN_DT = ""
            End If

            If Not IsDBNull(C1Grid.Item(_row, "BI_DANH")) Then
                _BI_DANH = C1Grid.Item(_row, "BI_DANH")
            Else
                _BI_DANH = ""
            End If

            If Not IsDBNull(C1Grid.Item(_row, "GIOI_TINH")) Then
                _GIOI_TINH = CBool(C1Grid.Item(_row, "GIOI_TINH"))
            Else
                _GIOI_TINH = False
            End If
            If Not IsDBNull(C1Grid.Item(_row, "TT_HN")) Then
                _TT_HN = CBool(C1Grid.Item(_row, "TT_HN"))
            Else
                _TT_HN = False
            End If

            If Not IsDBNull(C1Grid.Item(_row, "NGAY_SINH")) Then
                _NGAY_SINH = CDate(C1Grid.Item(_row, "NGAY_SINH"))
            Else
                _NGAY_SINH = Date.MinValue
            End If

            If Not IsDBNull(C1Grid.Item(_row, "ID_TINH_NS")) Then
                _ID_TINH_NS = CInt(C1Grid.Item(_row, "ID_TINH_NS"))
            Else
                _ID_TINH_NS = 0
            End If

            If Not IsDBNull(C1Grid.Item(_row, "ID_DTOC")) Then
                _ID_DTOC = CInt(C1Grid.Item(_row, "ID_DTOC"))
            Else
                _ID_DTOC = 0
            End If

            If Not IsDBNull(C1Grid.Item(_row, "ID_TGIAO")) Then
                _ID_TGIAO = CInt(C1Grid.Item(_row, "ID_TGIAO"))
            Else
                _ID_TGIAO = 0
            End If

            If Not IsDBNull(C1Grid.Item(_row, "ID_QTICH")) Then
                _ID_QTICH = CInt(C1Grid.Item(_row, "ID_QTICH"))
            Else
                _ID_QTICH = 0
            End If

            If Not IsDBNull(C1Grid.Item(_row, "ID_TINH_QQ")) Then
                _ID_TINH_QQ = CInt(C1Grid.Item(_row, "ID_TINH_QQ"))
            Else
                _ID_TINH_QQ = 0
            End If

            If Not IsDBNull(C1Grid.Item(_row, "ID_HUYEN_QQ")) Then
                _ID_HUYEN_QQ = CInt(C1Grid.Item(_row, "ID_HUYEN_QQ"))
            Else
                _ID_HUYEN_QQ = 0
            End If

            If Not IsDBNull(C1Grid.Item(_row, "ID_PXA_QQ")) Then
                _ID_PXA_QQ = CInt(C1Grid.Item(_row, "ID_PXA_QQ"))
            Else
                _ID_PXA_QQ = 0
            End If

            If Not IsDBNull(C1Grid.Item(_row, "DIA_CHI_QQ")) Then
                _DIA_CHI_QQ = CStr(C1Grid.Item(_row, "DIA_CHI_QQ"))
            Else
                _DIA_CHI_QQ = ""
            End If

            If Not IsDBNull(C1Grid.Item(_row, "ID_TINH_HK")) Then
                _ID_TINH_HK = CInt(C1Grid.Item(_row, "ID_TINH_HK"))
            Else
                _ID_TINH_HK = 0
            End If

            If Not IsDBNull(C1Grid.Item(_row, "ID_HUYEN_HK")) Then
                _ID_HUYEN_HK = CInt(C1Grid.Item(_row, "ID_HUYEN_HK"))
            Else
                _ID_HUYEN_HK = 0
            End If

            If Not IsDBNull(C1Grid.Item(_row, "ID_PXA_HK")) Then
                _ID_PXA_HK = CInt(C1Grid.Item(_row, "ID_PXA_HK"))
            Else
                _ID_PXA_HK = 0
            End If

            If Not IsDBNull(C1Grid.Item(_row, "DIA_CHI_HK")) Then
                _DIA_CHI_HK = CStr(C1Grid.Item(_row, "DIA_CHI_HK"))
            Else
                _DIA_CHI_HK = ""
            End If

            If Not IsDBNull(C1Grid.Item(_row, "SO_CMT")) Then
                _SO_CMT = CStr(C1Grid.Item(_row, "SO_CMT"))
            Else
                _SO_CMT = ""
            End If

            If Not IsDBNull(C1Grid.Item(_row, "NGAY_CAP_CMT")) Then
                _NGAY_CAP_CMT = CDate(C1Grid.Item(_row, "NGAY_CAP_CMT"))
            Else
                _NGAY_CAP_CMT = Date.MinValue
            End If

            If Not IsDBNull(C1Grid.Item(_row, "NOI_CAP_CMT")) Then
                _NOI_CAP_CMT = CStr(C1Grid.Item(_row, "NOI_CAP_CMT"))
            Else
                _NOI_CAP_CMT = ""
            End If

            If Not IsDBNull(C1Grid.Item(_row, "DIEN_THOAI")) Then
                _DIEN_THOAI = CStr(C1Grid.Item(_row, "DIEN_THOAI"))
            Else
                _DIEN_THOAI = ""
            End If

            If Not IsDBNull(C1Grid.Item(_row, "MOBILE")) Then
                _MOBILE = CStr(C1Grid.Item(_row, "MOBILE"))
            Else
                _MOBILE = ""
            End If
            If Not IsDBNull(C1Grid.Item(_row, "EMAIL")) Then
                _EMAIL = CStr(C1Grid.Item(_row, "EMAIL"))
            Else
                _EMAIL = ""
            End If
            If Not IsDBNull(C1Grid.Item(_row, "DIA_CHI_HT")) Then
                _DIA_CHI_HT = CStr(C1Grid.Item(_row, "DIA_CHI_HT"))
            Else
                _DIA_CHI_HT = ""
            End If


            If Not IsDBNull(C1Grid.Item(_row, "MA_HO_SO")) Then
                _MA_HO_SO = CStr(C1Grid.Item(_row, "MA_HO_SO"))
            Else
                _MA_HO_SO = ""
            End If

            If Not IsDBNull(C1Grid.Item(_row, "GHI_CHU")) Then
                _GHI_CHU = CStr(C1Grid.Item(_row, "GHI_CHU"))
            Else
                _GHI_CHU = ""
            End If

            If Not IsDBNull(C1Grid.Item(_row, "NGAY_VAOCTY")) Then
                _NGAY_VAOCTY = CDate(C1Grid.Item(_row, "NGAY_VAOCTY"))
            Else
                _NGAY_VAOCTY = Date.MinValue
            End If

            If Not IsDBNull(C1Grid.Item(_row, "ID_CHEDO")) Then
                _ID_CHEDO = CInt(C1Grid.Item(_row, "ID_CHEDO"))
            Else
                _ID_CHEDO = 0
            End If

            If Not IsDBNull(C1Grid.Item(_row, "GHICHU_CHEDO")) Then
                _GHICHU_CHEDO = CStr(C1Grid.Item(_row, "GHICHU_CHEDO"))
            Else
                _GHICHU_CHEDO = ""
            End If
        Catch ex As Exception
            ' As with ImportFromDR, a failing cell leaves the object partly updated: fields before
            ' that cell hold the grid values, fields after it keep their previous values.
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Writes every field into the DataRow's same-named columns, which must all exist; a missing
    ''' column or a type mismatch stops the copy part-way, and the columns already written keep
    ''' their new values.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            dr("ID_DT") = _ID_DT
            dr("MA_DT") = _MA_DT
            dr("TEN_DT") = _TEN_DT
            dr("BI_DANH") = _BI_DANH
            dr("GIOI_TINH") = _GIOI_TINH
            dr("TT_HN") = _TT_HN
            ' Unset dates are written as Date.MinValue, not DBNull, so a row filled here and then
            ' read back through ImportFromDR gives the same values and not cleared ones.
            dr("NGAY_SINH") = _NGAY_SINH
            dr("ID_TINH_NS") = _ID_TINH_NS
            dr("ID_DTOC") = _ID_DTOC
            dr("ID_TGIAO") = _ID_TGIAO
            dr("ID_QTICH") = _ID_QTICH
            dr("ID_TINH_QQ") = _ID_TINH_QQ
            dr("ID_HUYEN_QQ") = _ID_HUYEN_QQ
            dr("ID_PXA_QQ") = _ID_PXA_QQ
            dr("DIA_CHI_QQ") = _DIA_CHI_QQ
            dr("ID_TINH_HK") = _ID_TINH_HK
            dr("ID_HUYEN_HK") = _ID_HUYEN_HK
            dr("ID_PXA_HK") = _ID_PXA_HK
            dr("DIA_CHI_HK") = _DIA_CHI_HK
            dr("SO_CMT") = _SO_CMT
            dr("NGAY_CAP_CMT") = _NGAY_CAP_CMT
            dr("NOI_CAP_CMT") = _NOI_CAP_CMT
            dr("DIEN_THOAI") = _DIEN_THOAI
            dr("MOBILE") = _MOBILE
            dr("EMAIL") = _EMAIL
            dr("DIA_CHI_HT") = _DIA_CHI_HT
            dr("MA_HO_SO") = _MA_HO_SO
            dr("GHI_CHU") = _GHI_CHU
            dr("NGAY_VAOCTY") = _NGAY_VAOCTY
            dr("ID_CHEDO") = _ID_CHEDO
            dr("GHICHU_CHEDO") = _GHICHU_CHEDO
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' C1Grid is typed as Object, so each C1Grid(_row, name) assignment is resolved by late binding
    ''' at run time; it works with any object whose default indexed property accepts a row index and
    ''' a column name.
    ''' </summary>
    Public Sub ExportToC1R(ByVal _row As Integer, ByRef C1Grid As Object)
        Try
            C1Grid(_row, "ID_DT") = _ID_DT
            C1Grid(_row, "MA_DT") = _MA_DT
            C1Grid(_row, "TEN_DT") = _TEN_DT
            C1Grid(_row, "BI_DANH") = _BI_DANH
            C1Grid(_row, "GIOI_TINH") = _GIOI_TINH
            C1Grid(_row, "TT_HN") = _TT_HN
            C1Grid(_row, "NGAY_SINH") = _NGAY_SINH
            C1Grid(_row, "ID_TINH_NS") = _ID_TINH_NS
            C1Grid(_row, "ID_DTOC") = _ID_DTOC
            C1Grid(_row, "ID_TGIAO") = _ID_TGIAO
            C1Grid(_row, "ID_QTICH") = _ID_QTICH
            C1Grid(_row, "ID_TINH_QQ") = _ID_TINH_QQ
            C1Grid(_row, "ID_HUYEN_QQ") = _ID_HUYEN_QQ
            C1Grid(_row, "ID_PXA_QQ") = _ID_PXA_QQ
            C1Grid(_row, "DIA_CHI_QQ") = _DIA_CHI_QQ
            C1Grid(_row, "ID_TINH_HK") = _ID_TINH_HK
            C1Grid(_row, "ID_HUYEN_HK") = _ID_HUYEN_HK
            C1Grid(_row, "ID_PXA_HK") = _ID_PXA_HK
            C1Grid(_row, "DIA_CHI_HK") = _DIA_CHI_HK
            C1Grid(_row, "SO_CMT") = _SO_CMT
            C1Grid(_row, "NGAY_CAP_CMT") = _NGAY_CAP_CMT
            C1Grid(_row, "NOI_CAP_CMT") = _NOI_CAP_CMT
            C1Grid(_row, "DIEN_THOAI") = _DIEN_THOAI
            C1Grid(_row, "MOBILE") = _MOBILE
            C1Grid(_row, "EMAIL") = _EMAIL
            C1Grid(_row, "DIA_CHI_HT") = _DIA_CHI_HT
            C1Grid(_row, "MA_HO_SO") = _MA_HO_SO
            C1Grid(_row, "GHI_CHU") = _GHI_CHU
            C1Grid(_row, "NGAY_VAOCTY") = _NGAY_VAOCTY
            C1Grid(_row, "ID_CHEDO") = _ID_CHEDO
            C1Grid(_row, "GHICHU_CHEDO") = _GHICHU_CHEDO
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Puts every field back to the values the parameterless constructor sets; Load relies on it
    ''' when no row is found.
    ''' </summary>
    Public Sub ResetValue()
        Try
            _ID_DT = 0
            _MA_DT = ""
            _TEN_DT = ""
            _BI_DANH = ""
            _GIOI_TINH = False
            _TT_HN = False
            _NGAY_SINH = Date.MinValue
            _ID_TINH_NS = 0
            _ID_DTOC = 0
            _ID_TGIAO = 0
            _ID_QTICH = 0
            _ID_TINH_QQ = 0
            _ID_HUYEN_QQ = 0
            _ID_PXA_QQ = 0
            _DIA_CHI_QQ = ""
            _ID_TINH_HK = 0
            _ID_HUYEN_HK = 0
            _ID_PXA_HK = 0
            _DIA_CHI_HK = ""
            _SO_CMT = ""
            _NGAY_CAP_CMT = Date.MinValue
            _NOI_CAP_CMT = ""
            _DIEN_THOAI = ""
            _MOBILE = ""
            _EMAIL = ""
            _DIA_CHI_HT = ""
            _MA_HO_SO = ""
            _GHI_CHU = ""
            _NGAY_VAOCTY = Date.MinValue
            _ID_CHEDO = 0
            _GHICHU_CHEDO = ""
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the table produced by this command, or Nothing on failure. Unlike the earlier
    ''' methods, its errors go to LogHelper.SaveToFile with a source tag, and the alert shows the
    ''' bare message without the App.Message_Error prefix.
    ''' </summary>
    Public Function LoadTableID() As DataTable
        Dim strSql As String
        strSql = "spd_HCNS_HOSO_Select_ID"
        Dim dt As DataTable = Nothing
        Try
            dt = Db.LoadTable(strSql, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "LOG_SOURCE_1", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' Binds the combo box to all rows of TableName, or to the rows where column Name_filter equals
    ''' value_filter when state is not 0. The default filter column is ID_TINH and the default value
    ''' is 0. No exception handler is present, so database errors reach the caller.
    ''' </summary>
    Public Sub LoadCombobox(ByVal cboname As TELDARA.Controls.BitsComboBox, ByVal TableName As String, ByVal ID As String, ByVal Name As String, ByVal state As Integer, ByVal QHGD As Boolean, Optional ByVal Name_filter As String = "ID_TINH", Optional ByVal value_filter As Integer = 0)
        Dim MyDataTable As DataTable = New DataTable
        Dim strsql As String
        ' The filter is built by string concatenation: TableName "T" with state 1 and the defaults
        ' produces "Select * From T Where ID_TINH = 0".
        If state = 0 Then
            strsql = "Select * From " + TableName
        Else
            strsql = "Select * From " + TableName + " Where " & Name_filter & " = " & value_filter
        End If
        ' When QHGD is True, the whole query is replaced by a fixed three-row list with columns
        ' COL and COL1, whatever TableName, state or the filter arguments are.
        If QHGD Then strsql = "SELECT '' COL, N'<Lựa Chọn>' COL1 UNION ALL SELECT '01 ' COL, N'Quan hệ Cha' COL1 UNION ALL SELECT '02 ', N'Quan hệ Mẹ'"
        MyDataTable = Db.LoadTable(strsql, False)
        ' An empty result leaves the combo with no data source rather than an empty table, so code
        ' reading Datasource afterwards must allow for Nothing.
        If MyDataTable.Rows.Count > 0 Then
            cboname.Datasource = MyDataTable
            Exit Sub
        End If
        cboname.Datasource = Nothing
    End Sub

    ''' <summary>
    ''' Binds the combo box to every row of TableName; the columns named by ID and Name become the
    ''' value and display members only when at least one row is returned.
    ''' </summary>
    Public Sub LoadCbo(ByVal cboname As TELDARA.Controls.BitsComboBox, ByVal TableName As String, ByVal ID As String, ByVal Name As String)
        Dim MyDataTable As DataTable
        MyDataTable = Db.LoadTable("Select * From " + TableName, False)
        If MyDataTable.Rows.Count > 0 Then
            cboname.Datasource = MyDataTable
            ' DisplayMember and ValueMember are set after Datasource, so the columns they name
            ' must exist in the table just bound.
            cboname.DisplayMember = Name
            cboname.ValueMember = ID
            Exit Sub
        End If
        cboname.Datasource = Nothing
    End Sub

    ''' <summary>
    ''' Binds the same fixed three-row list that LoadCombobox uses when QHGD is True, and binds it
    ''' even when it comes back empty.
    ''' </summary>
    Public Sub LoadcbxQHE(ByVal cboname As TELDARA.Controls.BitsComboBox)
        Dim dt As DataTable = New DataTable
        dt = Db.LoadTable("SELECT '' COL, N'<Lựa Chọn>' COL1 UNION ALL SELECT '01 ' COL, N'Quan hệ Cha' COL1 UNION ALL SELECT '02 ', N'Quan hệ Mẹ'", False)
        ' Items is cleared before Datasource is set, so entries added by hand earlier do not stay
        ' alongside the bound rows.
        cboname.Items.Clear()
        cboname.Datasource = dt
    End Sub
    ''' <summary>
    ''' Returns True when some row has the trimmed employee code, leaving out the row with ID_DT
    ''' when that argument is not 0. On any error it returns False, so a failed check reads the same
    ''' as "no duplicate".
    ''' </summary>
    Public Function Exits_NhanVien(ByVal MaDT As String, Optional ByVal ID_DT As Int32 = 0) As Boolean
        Dim result As Boolean
        Dim strsql As String
        Dim strCondition As String
        ' With ID_DT = 0 the exclusion clause is left out, yet @ID_DT is still added below and
        ' simply goes unused by the query. Example: ("A1 ", 12) searches for MA_DT = "A1" and
        ' skips row 12.
        If ID_DT = 0 Then
            strCondition = ""
        Else
            strCondition = " AND ID_DT <> @ID_DT"
        End If

        strsql = "SELECT ID_DT FROM TELDARA_HR_HoSo WHERE MA_DT = @MA_DT" & strCondition
        Try
            Dim dpc As DbParameter() = New DbParameter(1) {}
            ' Trim removes leading and trailing spaces only, so " A1" and "A1" match the same row,
            ' but a difference in letter case depends on the database's comparison rules.
            dpc(0) = New DbParameter("@MA_DT", Trim(MaDT), False)
            dpc(1) = New DbParameter("@ID_DT", ID_DT, False)
            If Db.LoadTable(strsql, dpc, False).Rows.Count > 0 Then
                result = True
            End If

        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "LOG_SOURCE_2", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            result = False
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Same check as Exits_NhanVien, but on the MA_HO_SO column: True when another row (other than
    ''' ID_DT, when that is not 0) already has the trimmed record code, and False on no match or on
    ''' error.
    ''' </summary>
    Public Function Exits_HOSO(ByVal MaHS As String, Optional ByVal ID_DT As Int32 = 0) As Boolean
        Dim result As Boolean
        Dim strsql As String
        Dim strCondition As String
        If ID_DT = 0 Then
            strCondition = ""
        Else
            strCondition = " AND ID_DT <> @ID_DT"
        End If

        strsql = "SELECT ID_DT FROM TELDARA_HR_HoSo WHERE MA_HO_SO = @MA_HO_SO" & strCondition
        Try
            Dim dpc As DbParameter() = New DbParameter(1) {}
            dpc(0) = New DbParameter("@MA_HO_SO", Trim(MaHS), False)
            dpc(1) = New DbParameter("@ID_DT", ID_DT, False)
            If Db.LoadTable(strsql, dpc, False).Rows.Count > 0 Then
                result = True
            End If

        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "LOG_SOURCE_2", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            result = False
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Returns the rows whose code contains Ma anywhere, as a substring match through LIKE with
    ''' wildcards on both sides, or Nothing if the call throws.
    ''' </summary>
    Public Function Find(ByVal Ma As String) As DataTable
        Dim strSql As String
        Dim dt As DataTable = Nothing
        strSql = "SELECT  * FROM  TELDARA_HR_HoSo WHERE MaHS like '%' + @Ma + '%' ORDER BY ID_PB"
        Try
            Dim dpc As DbParameter() = New DbParameter(0) {}
            ' Nothing becomes an empty string, which turns the pattern into '%%', so Find(Nothing)
            ' and Find("") return every row whose code is not null.
            dpc(0) = New DbParameter("@Ma", If(Ma, ""), False)
            dt = Db.LoadTable(strSql, dpc, False)

        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "LOG_SOURCE_1", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' Returns a two-row table with columns MA_DT, COLBLANK and COL1 built from literal SELECTs, or
    ''' Nothing if the call throws; it is logged under its own source tag.
    ''' </summary>
    Public Function LoadTable_DefautValue() As DataTable
        Dim strSql As String
        strSql = "SELECT MA_DT ,'' COLBLANK , 'Cha' COL1 UNION ALL SELECT ''   MA_DT ,'' COLBLANK , N'Chưa có mã' COL1  "
        Dim dt As DataTable = Nothing
        Try
            dt = Db.LoadTable(strSql, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "LOG_SOURCE_3", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' Returns every column of the rows whose ID_DV equals the argument, or Nothing on failure.
    ''' </summary>
    Public Function LoadTableOf(ByVal ID_DV As Int32) As DataTable
        Dim strSql As String
        ' The Int32 is concatenated into the SQL text: an argument of 4 produces "select * from
        ' TELDARA_HR_HoSo where ID_DV = 4", and a negative value keeps its minus sign.
        strSql = "select * from TELDARA_HR_HoSo where ID_DV = " & ID_DV
        Dim dt As DataTable = Nothing
        Try
            dt = Db.LoadTable(strSql, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "LOG_SOURCE_4", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function
#End Region


End Class
