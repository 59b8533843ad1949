' Holds one report definition as it is stored in the [bit9Reports] table, on top of the inherited
' ReportInfo. Instances are filled by one of the two constructors or by Load, and Insert writes
' them back. Several properties build defaults the first time they are read: Title, ColumnInfo,
' SignatureList and ReportVars store the value they build, while UserDataColumn returns its
' fallback without storing it. The class also keeps the unit details and the signature captions
' that a report layout can use. Database errors are logged and shown to the user instead of being
' thrown, so callers see a zero, Nothing or an unchanged object when something fails.
Imports TELDARA.CoreLib

Imports System.Reflection
Imports TELDARA.Dictionary
Imports TELDARA.Extensions
Imports TELDARA.LogManager

Partial Public Class ReportsClass
    Inherits TELDARA.CoreLib.ReportInfo

#Region "Properties"

    Private m_TaiKhoan As New TaiKhoanClass
    ''' <summary>
    ''' Assigning Nothing to an Integer gives its default of 0, so this and the other "= Nothing"
    ''' value fields start at 0 or False.
    ''' </summary>
    Private m_ReportID As Integer = Nothing
    ''' <summary>
    ''' The parameterless constructor sets this again with "= Nothing", which for a Guid is the same
    ''' Guid.Empty.
    ''' </summary>
    Private m_ReportGID As Guid = Guid.Empty
    Private m_ReportIndex As Integer = Nothing
    Private m_ReportCode As String = ""
    Private m_ReportTitle As String = ""
    Private m_ReportListString As String = ""
    Private m_ReportName As String = ""
    Private m_ReportSource As String = ""
    Private m_ReportSourceSub As String = ""
    Private m_ReportGroupID As Integer = Nothing

    Private m_ReportBody As String = ""

    ''' <summary>
    ''' Stays Nothing until a constructor, Load or the property setter supplies bytes, and Insert
    ''' sends whatever it holds at that moment.
    ''' </summary>
    Private m_ReportFileContent As Byte()

    Private m_ReportReadOnly As Boolean = Nothing
    Private m_ReportUI As String = ""
    Private m_ReportTag As String = ""
    ''' <summary>
    ''' Nothing for a DateTime is DateTime.MinValue, not a null, so an unset date still has a value
    ''' when Insert passes it to the database.
    ''' </summary>
    Private m_DateCreate As DateTime = Nothing
    Private m_DateModified As DateTime = Nothing
    Private m_UserID As Integer = Nothing

    Private m_ColumnInfoString As String = String.Empty
    ''' <summary>
    ''' Left Nothing on purpose: the ColumnInfo getter treats Nothing as "not loaded yet" and fills
    ''' it from the locale resources.
    ''' </summary>
    Private m_ColumnInfo As List(Of DataField)
    Private m_AutoSizeCols As Boolean = False
    Private m_HasUserDataColumn As Boolean = False
    ''' <summary>
    ''' An empty value here makes the UserDataColumn getter return the fixed name "IsUserData".
    ''' </summary>
    Private m_UserDataColumn As String = String.Empty
    Public Property BoldStateColumn As String = String.Empty

    Private m_SummaryBalanceCalculated As Boolean = False

    Private m_SignatureList As List(Of DataField)

#Region "Parameters"
    Private mBranchID As Integer = 0

    Private m_IsAutoReport As Boolean = False

    Private m_ReportVars As ReportVarsClass

    ''' <summary>
    ''' Used only as a fallback source for Title, where the form's caption is read when no title has
    ''' been set.
    ''' </summary>
    Private m_ReferenceForm As System.Windows.Forms.Form = Nothing

    Private m_ErrorDescription As String = String.Empty

    ''' <summary>
    ''' Created with each instance, so the list is empty rather than Nothing before anything is
    ''' added.
    ''' </summary>
    Private m_ReportSourceParameterList As New List(Of DbParameter)

    ''' <summary>
    ''' Starts as an empty array, not Nothing, so code that reads its length or loops over it does
    ''' not fail before it is filled.
    ''' </summary>
    Private mReportInfo As String() = {}

    Public m_ReportNode As String = ""

    Public m_FilterString As String = ""

    Public FormTemplate As String = ""

    ''' <summary>
    ''' Multi-line caption text joined with vbNewLine; it is a public field, so callers replace it
    ''' directly.
    ''' </summary>
    Public m_QuyetDinhBoTaiChinh As String = "Ban hành theo quyết định " & vbNewLine & _
    "Số 15/2006/QĐ-BTC ngày 20/3/2006 " & vbNewLine & _
    "của Bộ tài chính"

    ''' <summary>
    ''' The caption fields from here on hold default captions, and each one is followed by a
    ''' companion field that starts empty; all of them are public fields that callers set directly.
    ''' </summary>
    Public m_ThuTruongDonVi As String = "Thủ trưởng đơn vị"

    Public m_TenThuTruongDonVi As String = ""

    Public m_TruongBoPhan As String = "Trưởng bộ phận"

    Public m_TenTruongBoPhan As String = ""

    Public m_KeToanTruong As String = "Kế toán trưởng"

    Public m_TenKeToanTruong As String = ""

    Public m_KeToanVien As String = "Kế toán"

    Public m_TenKeToanVien As String = ""

    Public m_KeToanGhiSo As String = "Kế toán ghi sổ"

    Public m_TenKeToanGhiSo As String = ""

    Public CashierTitle As String = "Thủ quỹ"

    Public CashierName As String = ""

    Public m_NguoiLapPhieu As String = "Người lập"

    Public m_TenNguoiLapPhieu As String = ""

    Public StorekeeperTitle As String = "Thủ kho"

    Public StorekeeperName As String = ""

    Public m_NguoiNhanHang As String = "Người nhận"

    Public m_TenNguoiNhanHang As String = ""

    Public m_NguoiMuaHang As String = "Người mua hàng"

    Public m_TenNguoiMuaHang As String = ""

    Public m_NguoiNopTien As String = "Người nộp tiền"

    Public m_TenNguoiNopTien As String = ""

    ''' <summary>
    ''' Defaults to False.
    ''' </summary>
    Private m_ExposeScriptObject As Boolean = False

    Private mSubTitle As String = String.Empty

    ''' <summary>
    ''' Count of summary balance rows, starting at 0.
    ''' </summary>
    Private mSummaryBalanceRows As Integer = 0
    Private AccountId As Integer = 0
    Private AccountCode As String = ""
    Private m_LoaiPhatSinh As Integer = 0
    Private AccountName As String = ""
    Private ObjectId As Integer = 0
    Private ObjectCode As String = ""
    Private ObjectName As String = ""

    Private WarehouseId As Integer = 0
    Private WarehouseCode As String = ""
    Private WarehouseName As String = ""

    Private MaterialId As Integer = 0
    Private MaterialCode As String = ""
    Private MaterialName As String = ""
    Private ProductId As Integer = 0
    Private ProductCode As String = ""
    Private ProductName As String = ""
    Private PromotionId As Integer = 0
    Private PromotionCode As String = ""
    Private PromotionName As String = ""
    Private ItemId As Integer = 0
    Private ItemCode As String = ""
    Private ItemName As String = ""
    Private ProcessId As Integer = 0
    Private ProcessCode As String = ""
    Private ProcessName As String = ""
    Private mID_NHOM_DT As Integer = 0
    Private mMA_NHOM_DT As String = ""
    Private mTEN_NHOM_DT As String = ""
    Private mID_NHOM_SP As Integer = 0
    Private mMA_NHOM_SP As String = ""
    Private mTEN_NHOM_SP As String = ""

    Private mID_NHOM_NL As Integer = 0
    Private mMA_NHOM_NL As String = ""
    Private mTEN_NHOM_NL As String = ""
    Private SettlementId As Integer = 0
    Private SettlementCode As String = ""
    Private SettlementName As String = ""
    ''' <summary>
    ''' Defaults to True.
    ''' </summary>
    Private IsLocalCurrency As Boolean = True

    ''' <summary>
    ''' Field initializers run each time an instance is built, so these unit values are copied from
    ''' SessionHelper at that moment. A later change in the session does not reach an object that
    ''' already exists.
    ''' </summary>
    Private UnitId As String = TELDARA.CoreLib.SessionHelper.ID_DVQL
    Private UnitCode As String = TELDARA.CoreLib.SessionHelper.MA_DVQL
    Private UnitName As String = TELDARA.CoreLib.SessionHelper.TEN_DVQL
    Private UnitAddress As String = TELDARA.CoreLib.SessionHelper.DIA_CHI_DVQL
    Private mMaSoThueDonVi As String = TELDARA.CoreLib.SessionHelper.MS_THUE_DVQL
    Private mDienThoaiDonVi As String = TELDARA.CoreLib.SessionHelper.DIEN_THOAI_DVQL
    Private UnitFax As String = TELDARA.CoreLib.SessionHelper.SO_FAX_DVQL
    Private mEmailDonVi As String = TELDARA.CoreLib.SessionHelper.EMAIL_DVQL

    Public mTaiKhoanNganHangDonVi As String = TELDARA.CoreLib.SessionHelper.SO_TK_NGAN_HANG_DVQL

    Public mTenNganHangDonVi As String = TELDARA.CoreLib.SessionHelper.TEN_NGAN_HANG_DVQL


    ''' <summary>
    ''' Keyed by string, and created empty with each instance.
    ''' </summary>
    Private m_ReportInfoList As New Dictionary(Of String, TELDARA.CoreLib.ReportInfo)

#End Region

    ''' <summary>
    ''' Sets every backing field to an empty string, 0, False or Nothing. DefinitionFile and
    ''' Description belong to the base class and are cleared here as well.
    ''' </summary>
    Public Sub New()
        MyBase.New
        m_ReportID = 0
        m_ReportGID = Nothing
        m_ReportIndex = 0
        m_ReportCode = ""
        m_ReportTitle = ""
        m_ReportListString = ""
        m_ReportName = ""
        m_ReportSource = ""
        m_ReportSourceSub = ""
        DefinitionFile = ""
        m_ReportGroupID = 0
        m_ReportBody = ""
        m_ReportFileContent = Nothing
        m_ReportReadOnly = False
        m_ReportUI = ""
        Me.Description = ""
        m_ReportTag = ""
        m_DateCreate = Nothing
        m_DateModified = Nothing
        m_UserID = 0
        ' reset lại errors
        Me.Errors.Clear()
    End Sub

    ''' <summary>
    ''' Copies each argument into its field in order. _ReportFile goes to the inherited
    ''' DefinitionFile and _ReportDescription to the inherited Description. _ReportName is stored in
    ''' m_ReportName, while Insert and the Title fallback read the inherited Name.
    ''' </summary>
    Public Sub New(ByVal _ReportID As Integer, ByVal _ReportGID As Guid, ByVal _ReportIndex As Integer, ByVal _ReportCode As String,
                   ByVal _ReportTitle As String, ByVal _ReportList As String, ByVal _ReportName As String, ByVal _ReportSource As String, ByVal _ReportSourceSub As String, ByVal _ReportFile As String,
                   ByVal _ReportGroupID As Integer, ByVal _ReportBody As String, ByVal _ReportFileContent As Byte(), ByVal _ReportReadOnly As Boolean, ByVal _ReportUI As String, ByVal _ReportDescription As String,
                   ByVal _ReportTag As String, ByVal _DateCreate As DateTime, ByVal _DateModified As DateTime, ByVal _UserID As Integer)
        MyBase.New
        m_ReportID = _ReportID
        m_ReportGID = _ReportGID
        m_ReportIndex = _ReportIndex
        m_ReportCode = _ReportCode
        m_ReportTitle = _ReportTitle
        m_ReportListString = _ReportList
        m_ReportName = _ReportName
        m_ReportSource = _ReportSource
        m_ReportSourceSub = _ReportSourceSub
        DefinitionFile = _ReportFile
        m_ReportGroupID = _ReportGroupID
        m_ReportBody = _ReportBody
        m_ReportFileContent = _ReportFileContent
        m_ReportReadOnly = _ReportReadOnly
        m_ReportUI = _ReportUI
        Me.Description = _ReportDescription
        m_ReportTag = _ReportTag
        m_DateCreate = _DateCreate
        m_DateModified = _DateModified
        m_UserID = _UserID
        ' reset lại errors
        Me.Errors.Clear()
    End Sub

    Public Property ReportID() As Integer
        Get
            Return m_ReportID
        End Get
        Set(ByVal value As Integer)
            m_ReportID = value
        End Set
    End Property

    Public Property ReportGID() As Guid
        Get
            Return m_ReportGID
        End Get
        Set(ByVal value As Guid)
            m_ReportGID = value
        End Set
    End Property

    Public Property ReportIndex() As Integer
        Get
            Return m_ReportIndex
        End Get
        Set(ByVal value As Integer)
            m_ReportIndex = value
        End Set
    End Property

    Public Property ReportCode() As String
        Get
            Return m_ReportCode
        End Get
        Set(ByVal value As String)
            m_ReportCode = value
        End Set
    End Property

    ''' <summary>
    ''' When no title is stored, the getter falls back first to the caption of ReferenceForm, then
    ''' to Name with underscores turned into spaces, then to the product name followed by " Report".
    ''' That fallback is written into m_ReportTitle, so it is worked out only once. Every read
    ''' removes "(Auto)" and converts to upper case: an empty title with no form and Name
    ''' "Sales_Summary" reads as "SALES SUMMARY", and a stored "Daily (Auto)" reads as "DAILY ". The
    ''' setter stores the raw text.
    ''' </summary>
    Public Overrides Property Title() As String
        Get
            If m_ReportTitle.IsEmpty Then
                If ReferenceForm IsNot Nothing Then
                    m_ReportTitle = ReferenceForm.Text
                Else
                    If Not String.IsNullOrEmpty(Name) Then
                        m_ReportTitle = Name.Replace("_", " ")
                    Else
                        m_ReportTitle = $"{App.ProductName} Report"
                    End If
                End If
            End If
            Return m_ReportTitle.Replace("(Auto)", String.Empty).ToUpper
        End Get
        Set(ByVal value As String)
            m_ReportTitle = value
        End Set
    End Property

    Public Property ReportListString() As String
        Get
            Return m_ReportListString
        End Get
        Set(ByVal value As String)
            m_ReportListString = value
        End Set
    End Property

    ''' <summary>
    ''' The setter also parses the string into ColumnInfo. An empty string leaves the current
    ''' ColumnInfo list in place instead of clearing it.
    ''' </summary>
    Public Property ColumnInfoString As String
        Get
            Return m_ColumnInfoString
        End Get
        Set(ByVal value As String)
            m_ColumnInfoString = value
            If Not m_ColumnInfoString.IsEmpty Then
                ColumnInfo = Dialogs.GetColumnInfo(m_ColumnInfoString)
            End If
        End Set
    End Property

    ''' <summary>
    ''' When nothing is stored, the getter loads the "ColumnInfo" list from the "Common" resource of
    ''' the current locale and keeps it. Setting Nothing therefore causes a fresh load on the next
    ''' read.
    ''' </summary>
    Public Overrides Property ColumnInfo As List(Of DataField)
        Get
            If m_ColumnInfo Is Nothing Then
                Dim ResourceBaseName As String = "Common"
                m_ColumnInfo = LocaleHelper.CurrentLocale.GetList(Of DataField)(ResourceBaseName, "ColumnInfo")
            End If
            Return m_ColumnInfo
        End Get
        Set(value As List(Of DataField))
            m_ColumnInfo = value
        End Set
    End Property

    Public Property AutoSizeCols() As Boolean
        Get
            Return m_AutoSizeCols
        End Get
        Set(ByVal value As Boolean)
            m_AutoSizeCols = value
        End Set
    End Property

    ''' <summary>
    ''' Returns "IsUserData" whenever no name is stored, so callers never receive an empty column
    ''' name.
    ''' </summary>
    Public Property UserDataColumn() As String
        Get
            If m_UserDataColumn.IsEmpty Then
                Return "IsUserData"
            Else
                Return m_UserDataColumn
            End If
        End Get
        Set(ByVal value As String)
            m_UserDataColumn = value
        End Set
    End Property

    ''' <summary>
    ''' Loaded and cached the same way as ColumnInfo, from the "SignatureList" entry of the "Common"
    ''' locale resource.
    ''' </summary>
    Public Overrides Property SignatureList As List(Of DataField)
        Get
            If m_SignatureList Is Nothing Then
                Dim ResourceBaseName As String = "Common"
                m_SignatureList = LocaleHelper.CurrentLocale.GetList(Of DataField)(ResourceBaseName, "SignatureList")
            End If
            Return m_SignatureList
        End Get
        Set(ByVal value As List(Of DataField))
            m_SignatureList = value
        End Set
    End Property

    Public Property ReportGroupID() As Integer
        Get
            Return m_ReportGroupID
        End Get
        Set(ByVal value As Integer)
            m_ReportGroupID = value
        End Set
    End Property

    Public Property ReportBody() As String
        Get
            Return m_ReportBody
        End Get
        Set(ByVal value As String)
            m_ReportBody = value
        End Set
    End Property

    Public Property ReportFileContent() As Byte()
        Get
            Return m_ReportFileContent
        End Get
        Set(ByVal value As Byte())
            m_ReportFileContent = value
        End Set
    End Property

    Public Property ReportReadOnly() As Boolean
        Get
            Return m_ReportReadOnly
        End Get
        Set(ByVal value As Boolean)
            m_ReportReadOnly = value
        End Set
    End Property

    Public Property ReportTag() As String
        Get
            Return m_ReportTag
        End Get
        Set(ByVal value As String)
            m_ReportTag = value
        End Set
    End Property

    Public Property DateCreate() As DateTime
        Get
            Return m_DateCreate
        End Get
        Set(ByVal value As DateTime)
            m_DateCreate = value
        End Set
    End Property

    Public Property DateModified() As DateTime
        Get
            Return m_DateModified
        End Get
        Set(ByVal value As DateTime)
            m_DateModified = value
        End Set
    End Property

    Public Property UserID() As Integer
        Get
            Return m_UserID
        End Get
        Set(ByVal value As Integer)
            m_UserID = value
        End Set
    End Property

    Public Property BranchID() As Integer
        Get
            Return mBranchID
        End Get
        Set(ByVal value As Integer)
            mBranchID = value
        End Set
    End Property

    Public Property IsAutoReport() As Boolean
        Get
            Return m_IsAutoReport
        End Get
        Set(ByVal value As Boolean)
            m_IsAutoReport = value
        End Set
    End Property

    ''' <summary>
    ''' Creates a new ReportVarsClass on the first read, so the getter does not return Nothing.
    ''' Assigning Nothing only postpones that to the next read.
    ''' </summary>
    Public Property ReportVars As ReportVarsClass
        Get
            If m_ReportVars Is Nothing Then
                m_ReportVars = New ReportVarsClass
            End If
            Return m_ReportVars
        End Get
        Set(ByVal value As ReportVarsClass)
            m_ReportVars = value
        End Set
    End Property

    Public Property ReferenceForm As System.Windows.Forms.Form
        Get
            Return m_ReferenceForm
        End Get
        Set(ByVal value As System.Windows.Forms.Form)
            m_ReferenceForm = value
        End Set
    End Property

    ''' <summary>
    ''' The optional argument defaults to 0. Any value of 1 or more is used as the key; otherwise
    ''' the current ReportID is used. For example, Load() with ReportID = 7 queries 7, and Load(12)
    ''' queries 12. A matching row is handed to ImportFromDR, and no row calls ResetValue.
    ''' </summary>
    Public Sub Load(Optional ByVal _ReportID As Integer = Nothing)
        Const sSelectCommand As String = "SELECT * FROM [bit9Reports] WHERE (ReportID = @ReportID)"
        Try
            Dim dt As DataTable = Db.LoadTable(sSelectCommand,
                                               New DbParameter() {New DbParameter("@ReportID", IIf(_ReportID > 0, _ReportID, ReportID), False)}, False)
            If dt.Rows.Count > 0 Then
                ImportFromDR(dt.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            LogManager.LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Reads every row of the table. It returns Nothing, not an empty table, when the query fails,
    ''' so callers must check for Nothing.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Const sSelectCommand As String = "SELECT * FROM [bit9Reports]"
        Dim dtData As DataTable = Nothing
        Try
            dtData = Db.LoadTable(sSelectCommand, False)
        Catch ex As Exception
            LogManager.LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return dtData
    End Function

    Public Function Insert() As Integer
        Dim Result As Integer = 0

        Const sInsertCommand As String = "INSERT INTO [bit9Reports] (ReportGID, ReportIndex, ReportCode, ReportTitle, ReportList, ReportName, ReportSource, ReportSourceSub, ReportFile, ReportGroupID, ReportBody, ReportFileContent, ReportReadOnly, ReportUI, ReportDescription, ReportTag, DateCreate, DateModified, UserID) " & _
                " VALUES (@ReportGID, @ReportIndex, @ReportCode, @ReportTitle, @ReportList, @ReportName, @ReportSource, @ReportSourceSub, @ReportFile, @ReportGroupID, @ReportBody, @ReportFileContent, @ReportReadOnly, @ReportUI, @ReportDescription, @ReportTag, @DateCreate, @DateModified, @UserID);SELECT IsNULL(@@IDENTITY,0)"
        Try
            ' @ReportTitle is filled from the Title getter, so the stored title is upper case with
            ' "(Auto)" removed, or the fallback title if none was set.
            Dim params As DbParameter() = {New DbParameter("@ReportGID", ReportGID),
                                       New DbParameter("@ReportIndex", ReportIndex),
                                       New DbParameter("@ReportCode", ReportCode),
                                       New DbParameter("@ReportTitle", Title),
                                       New DbParameter("@ReportList", ReportListString),
                                       New DbParameter("@ReportName", Name),
                                       New DbParameter("@ReportSource", ReportSource),
                                       New DbParameter("@ReportSourceSub", ReportSourceSub),
                                       New DbParameter("@ReportFile", DefinitionFile),
                                       New DbParameter("@ReportGroupID", ReportGroupID),
                                       New DbParameter("@ReportBody", ReportBody),
                                       New DbParameter("@ReportFileContent", ReportFileContent),
                                       New DbParameter("@ReportReadOnly", ReportReadOnly),
                                       New DbParameter("@ReportUI", ReportUI),
                                       New DbParameter("@ReportDescription", Description),
                                       New DbParameter("@ReportTag", ReportTag),
                                       New DbParameter("@DateCreate", DateCreate),
                                       New DbParameter("@DateModified", DateModified),
                                       New DbParameter("@UserID", UserID)}

            ' The scalar is the new identity, and it is saved as this object's ReportID.
            Result = CInt(Db.ExecuteScalar(sInsertCommand, params))
            m_ReportID = Result
            ' The return value is then replaced by 1. Callers therefore get 1 for success and 0
            ' for failure, and must read ReportID to find the new key.
            Result = 1
            ' Runs after m_ReportID is updated, so the log text contains the newly assigned id.
            LogHelper.SaveToDB(21, "Thêm mới bản ghi ReportID=" & ReportID.ToString,,,,)
        Catch ex As Exception
            LogManager.LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.Alert(App.Message_Error & ex.Message)
            Dialogs.Alert(ex.Message)
        End Try
        ' Still 0 if the insert or the identity read threw an exception, because Result is only
        ' changed inside the Try block.
        Return Result
    End Function

#End Region

    ''' <summary>
    ''' Each instance creates its own C1FlexReport, and it is exposed as a public field.
    ''' </summary>
    Public m_Report As New C1.Win.FlexReport.C1FlexReport

    Private m_HashOfVars As New Hashtable

    ''' <summary>
    ''' No initializer, so this stays Nothing until it is assigned; code that reads it must assign
    ''' it first.
    ''' </summary>
    Private m_Fields As ArrayList

    ''' <summary>
    ''' Also Nothing until assigned, unlike m_ReportInfoList, which is created empty with the
    ''' object.
    ''' </summary>
    Private m_Labels As Dictionary(Of String, String)

End Class
