' Holds one warehouse row of the bit1Kho table in memory and moves it between the database,
' DataRow objects and the caller. Load, Load4MAKHO, Insert, Update, Delete and the Exist overloads
' each run one statement through Db. The loaders pass the first returned row to ImportFromDR, or
' clear the object with ResetValue when nothing matches. LoadTable, LoadTableUserRightKho and
' LoadTableOf follow one pattern: look up DefaultCache under a key built from the SQL text, and
' reload when the cache is empty or Db.CompareChanged reports a negative result. On a reload they
' add and fill a localized name column when a language mode is active, then store and commit the
' table. IsAuthorized keeps a per-session rights table in SessionHelper. TableName and
' LocalizedName feed both the staleness check and the localization mapping.
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports TELDARA.LogManager
Imports System.Drawing
Imports System.Windows.Forms

''' <created>CodeSmith 20.02 - 22 Jan 2019</created>
''' <summary>
''' Warehouse record mapped to dbo.bit1Kho, with load, save and delete by ID_KHO or MA_KHO, DataRow
''' copying, and cached lists that can be filtered by user rights or unit. Database errors are
''' logged and shown to the user, never rethrown, so callers only see the fallback return value.
''' </summary>
Public Class KhoClass 
	 
#Region "Private Fields Propertes"
	 
	''' <summary>
	''' Backing fields start at 0 or an empty string. ResetValue restores the same defaults, and
	''' ImportFromDR uses them for columns the row lacks, so a cleared object and a new one look
	''' alike.
	''' </summary>
	Private m_ID_KHO As Integer = 0
	Private m_MA_KHO As String = String.Empty
	Private m_TEN_KHO As String = String.Empty
	Private m_PP_TINH_GIA As Integer = 0
	Private m_DIA_DIEM As String = String.Empty
	Private m_GHI_CHU As String = String.Empty
	Private m_TEN_THU_KHO As String = String.Empty
	Private m_DIEN_THOAI As String = String.Empty
	Private m_SO_FAX As String = String.Empty
	Private m_ID_DV As Integer = 0
	Private m_ID_BP As Integer = 0
	Private m_USER_ID As Integer = 0
	Private m_ID_KHO_ME As Integer = 0
	Private m_ID_KHO_NHAN As Integer = 0

#End Region 
	 
#Region "Public Properties"

	''' <value>ID_KHO  [int] </value>
	''' <returns>ID_KHO  [int] </returns>
	Public Property ID_KHO As Integer
		Get 
			Return m_ID_KHO 
		End Get
		Set ( value As Integer)
			m_ID_KHO = Value
		End Set
	End Property
	''' <value>MA_KHO  [nvarchar](50) </value>
	''' <returns>MA_KHO  [nvarchar](50) </returns>
	Public Property MA_KHO As String
		Get 
			Return m_MA_KHO 
		End Get
		Set ( value As String)
			m_MA_KHO = value
		End Set
	End Property
	''' <value>TEN_KHO  [nvarchar](255) </value>
	''' <returns>TEN_KHO  [nvarchar](255) </returns>
	Public Property TEN_KHO As String
		Get 
			Return m_TEN_KHO 
		End Get
		Set ( value As String)
			m_TEN_KHO = value
		End Set
	End Property
	''' <value>PP_TINH_GIA  [int] </value>
	''' <returns>PP_TINH_GIA  [int] </returns>
	Public Property PP_TINH_GIA As Integer
		Get 
			Return m_PP_TINH_GIA 
		End Get
		Set ( value As Integer)
			m_PP_TINH_GIA = Value
		End Set
	End Property
	''' <value>DIA_DIEM  [nvarchar](300) </value>
	''' <returns>DIA_DIEM  [nvarchar](300) </returns>
	Public Property DIA_DIEM As String
		Get 
			Return m_DIA_DIEM 
		End Get
		Set ( value As String)
			m_DIA_DIEM = value
		End Set
	End Property
	''' <value>GHI_CHU  [nvarchar](300) </value>
	''' <returns>GHI_CHU  [nvarchar](300) </returns>
	Public Property GHI_CHU As String
		Get 
			Return m_GHI_CHU 
		End Get
		Set ( value As String)
			m_GHI_CHU = value
		End Set
	End Property
	''' <value>TEN_THU_KHO  [nvarchar](300) </value>
	''' <returns>TEN_THU_KHO  [nvarchar](300) </returns>
	Public Property TEN_THU_KHO As String
		Get 
			Return m_TEN_THU_KHO 
		End Get
		Set ( value As String)
			m_TEN_THU_KHO = value
		End Set
	End Property
	''' <value>DIEN_THOAI  [nvarchar](50) </value>
	''' <returns>DIEN_THOAI  [nvarchar](50) </returns>
	Public Property DIEN_THOAI As String
		Get 
			Return m_DIEN_THOAI 
		End Get
		Set ( value As String)
			m_DIEN_THOAI = value
		End Set
	End Property
	''' <value>SO_FAX  [nvarchar](50) </value>
	''' <returns>SO_FAX  [nvarchar](50) </returns>
	Public Property SO_FAX As String
		Get 
			Return m_SO_FAX 
		End Get
		Set ( value As String)
			m_SO_FAX = value
		End Set
	End Property
	''' <value>ID_DV  [int] </value>
	''' <returns>ID_DV  [int] </returns>
	Public Property ID_DV As Integer
		Get 
			Return m_ID_DV 
		End Get
		Set ( value As Integer)
			m_ID_DV = Value
		End Set
	End Property
	''' <value>ID_BP  [int] </value>
	''' <returns>ID_BP  [int] </returns>
	Public Property ID_BP As Integer
		Get 
			Return m_ID_BP 
		End Get
		Set ( value As Integer)
			m_ID_BP = Value
		End Set
	End Property
	''' <value>USER_ID  [int] </value>
	''' <returns>USER_ID  [int] </returns>
	Public Property USER_ID As Integer
		Get 
			Return m_USER_ID 
		End Get
		Set ( value As Integer)
			m_USER_ID = Value
		End Set
	End Property
	''' <value>ID_KHO_ME  [int] </value>
	''' <returns>ID_KHO_ME  [int] </returns>
	Public Property ID_KHO_ME As Integer
		Get 
			Return m_ID_KHO_ME 
		End Get
		Set ( value As Integer)
			m_ID_KHO_ME = Value
		End Set
	End Property
	''' <value>ID_KHO_NHAN  [int] </value>
	''' <returns>ID_KHO_NHAN  [int] </returns>
	Public Property ID_KHO_NHAN As Integer
		Get 
			Return m_ID_KHO_NHAN 
		End Get
		Set ( value As Integer)
			m_ID_KHO_NHAN = Value
		End Set
	End Property
	''' <summary>
	''' Default used when no time is known. ImportFromDR and ResetValue write the same DateSerial
	''' value, and Insert and Update send whatever is held here without changing it.
	''' </summary>
	Private m_ModifiedDate As DateTime = DateSerial(1900,1,1) 
	''' <summary>
	''' Thời gian cập nhật
	''' </summary>
	''' <value>thời gian cập nhật  [datetime] </value>
	''' <returns>thời gian cập nhật  [datetime] </returns>
	Public Property ModifiedDate As DateTime
		Get 
			Return m_ModifiedDate 
		End Get
		Set ( value As DateTime)
			m_ModifiedDate = Value
		End Set
	End Property
	''' <summary>
	''' Sent unchanged by Insert and Update. Within this class only ImportFromDR and ResetValue
	''' assign it.
	''' </summary>
	Private m_SyncID As Integer = 0 
	''' <summary>
	''' ID trên Server
	''' </summary>
	''' <value>ID trên Server  [int] </value>
	''' <returns>ID trên Server  [int] </returns>
	Public Property SyncID As Integer
		Get 
			Return m_SyncID 
		End Get
		Set ( value As Integer)
			m_SyncID = Value
		End Set
	End Property

#End Region 

#Region "Constructor"

	Public Sub New()

	End Sub

#End Region 
	 
#Region "Public Methods"

	''' <summary>
	''' Load vào từ CSDL vào object 
	''' </summary>
	''' <remarks>
	''' CodeSmith 20.02 - 22 Jan 2019
	''' </remarks>
	Public Sub Load(Optional ByVal _ID_KHO As Integer = 0)
		' A nonzero argument wins, and a zero or omitted one falls back to the current ID_KHO. So
		' Load() reloads the object and Load(12) switches it to warehouse 12. When no row matches,
		' ResetValue also sets ID_KHO to 0, so a later Load() queries ID 0.
		Try
			Dim prs As New List(Of DbParameter) From {
				New DbParameter ("@ID_KHO", IIf(_ID_KHO <> 0, _ID_KHO, m_ID_KHO))
			}
			Dim dt As DataTable = Db.LoadTable("SELECT	*  FROM dbo.bit1Kho WHERE ID_KHO = @ID_KHO", prs)
			' Only the first row is used, and ImportFromDR overwrites every property from it,
			' including ID_KHO.
			If dt.Rows.Count > 0 Then
				ImportFromDR(dt.Rows(0))
			Else
				ResetValue()
			End If
		Catch ex As Exception
			' If the query itself fails, the object keeps the values it had before the call, and
			' the caller gets no signal other than the alert.
			LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft) 
			
		End Try 
	End Sub

	''' <summary>
	''' Kiểm tra đối tượng đã tồn tại hay chưa 
	''' </summary>
	''' <remarks>
	''' CodeSmith 20.02 - 22 Jan 2019
	''' </remarks>
	Public Function Exist(Optional ByVal _ID_KHO As Integer = 0) As Boolean
		' Uses the same nonzero-argument-else-current-ID rule as Load. The query yields a single
		' BIT, which Parse turns into the Boolean. Any exception ends in the False at the bottom,
		' so False means either absent or failed.
		Try
			Dim pars As New List(Of DbParameter) From {
				New DbParameter ("@ID_KHO", IIf(_ID_KHO <> 0, _ID_KHO, m_ID_KHO))
			}
			Return Parse(Of Boolean)(Db.ExecuteScalar("IF EXISTS ( SELECT	*  FROM dbo.bit1Kho  WHERE ID_KHO = @ID_KHO )     SELECT	CAST(1 As BIT); ELSE     SELECT	CAST(0 As BIT);", pars))
		Catch ex As Exception
			LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft) 
			
		End Try
		Return False
	End Function

	''' <remarks>
	''' CodeSmith 20.02 - 22 Jan 2019
	''' </remarks>
	Public Function Insert() As Integer
		' ID_KHO is not sent, because the database assigns it. ModifiedDate and SyncID are written
		' exactly as currently held, so set them before inserting.
		Try
			Dim prs As New List(Of DbParameter) From {
				New DbParameter ("@MA_KHO", MA_KHO),
				New DbParameter ("@TEN_KHO", TEN_KHO),
				New DbParameter ("@PP_TINH_GIA", PP_TINH_GIA),
				New DbParameter ("@DIA_DIEM", DIA_DIEM),
				New DbParameter ("@GHI_CHU", GHI_CHU),
				New DbParameter ("@TEN_THU_KHO", TEN_THU_KHO),
				New DbParameter ("@DIEN_THOAI", DIEN_THOAI),
				New DbParameter ("@SO_FAX", SO_FAX),
				New DbParameter ("@ID_DV", ID_DV),
				New DbParameter ("@ID_BP", ID_BP),
				New DbParameter ("@USER_ID", USER_ID),
				New DbParameter ("@ID_KHO_ME", ID_KHO_ME),
				New DbParameter ("@ID_KHO_NHAN", ID_KHO_NHAN),
				New DbParameter ("@ModifiedDate", ModifiedDate),
				New DbParameter ("@SyncID", SyncID)
			}
			Dim sql As String = "INSERT INTO dbo.bit1Kho(MA_KHO, TEN_KHO, PP_TINH_GIA, DIA_DIEM, GHI_CHU, TEN_THU_KHO, DIEN_THOAI, SO_FAX, ID_DV, ID_BP, USER_ID, ID_KHO_ME, ID_KHO_NHAN, ModifiedDate, SyncID) VALUES (@MA_KHO, @TEN_KHO, @PP_TINH_GIA, @DIA_DIEM, @GHI_CHU, @TEN_THU_KHO, @DIEN_THOAI, @SO_FAX, @ID_DV, @ID_BP, @USER_ID, @ID_KHO_ME, @ID_KHO_NHAN, @ModifiedDate, @SyncID)"
			' Running the SELECT in the same batch keeps SCOPE_IDENTITY in the same scope as the
			' INSERT, so it returns the identity created by this insert.
			sql &= ";SELECT SCOPE_IDENTITY()"
			' On success the object adopts the new key, so a following Update or Delete targets
			' the inserted row.
			ID_KHO = Parse(Of Integer)(Db.ExecuteScalar(sql, prs))
			Return ID_KHO
		Catch ex As Exception
			LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft) 
			
		End Try
		' Nothing converts to 0 for an Integer, so callers see 0 on failure. If the statement
		' failed, ID_KHO keeps its earlier value.
		Return Nothing
	End Function

	''' <remarks>
	''' CodeSmith 20.02 - 22 Jan 2019
	''' </remarks>
	Public Function Update() As Integer
		' Every column except ID_KHO is overwritten from the current properties, and the row is
		' matched by ID_KHO. Empty strings and zeros are written too, so load or fill all fields
		' first.
		Try
			Dim prs As New List(Of DbParameter) From {
				New DbParameter ("@ID_KHO", ID_KHO),
				New DbParameter ("@MA_KHO", MA_KHO),
				New DbParameter ("@TEN_KHO", TEN_KHO),
				New DbParameter ("@PP_TINH_GIA", PP_TINH_GIA),
				New DbParameter ("@DIA_DIEM", DIA_DIEM),
				New DbParameter ("@GHI_CHU", GHI_CHU),
				New DbParameter ("@TEN_THU_KHO", TEN_THU_KHO),
				New DbParameter ("@DIEN_THOAI", DIEN_THOAI),
				New DbParameter ("@SO_FAX", SO_FAX),
				New DbParameter ("@ID_DV", ID_DV),
				New DbParameter ("@ID_BP", ID_BP),
				New DbParameter ("@USER_ID", USER_ID),
				New DbParameter ("@ID_KHO_ME", ID_KHO_ME),
				New DbParameter ("@ID_KHO_NHAN", ID_KHO_NHAN),
				New DbParameter ("@ModifiedDate", ModifiedDate),
				New DbParameter ("@SyncID", SyncID)
			}
		
			' A nonzero result from Db.Execute returns the key. A zero result, as when no row has
			' this ID_KHO, returns 0, and so does any exception.
			If Parse(Of Integer)(Db.Execute("UPDATE dbo.bit1Kho SET MA_KHO = @MA_KHO, TEN_KHO = @TEN_KHO, PP_TINH_GIA = @PP_TINH_GIA, DIA_DIEM = @DIA_DIEM, GHI_CHU = @GHI_CHU, TEN_THU_KHO = @TEN_THU_KHO, DIEN_THOAI = @DIEN_THOAI, SO_FAX = @SO_FAX, ID_DV = @ID_DV, ID_BP = @ID_BP, USER_ID = @USER_ID, ID_KHO_ME = @ID_KHO_ME, ID_KHO_NHAN = @ID_KHO_NHAN, ModifiedDate = @ModifiedDate, SyncID = @SyncID WHERE ID_KHO = @ID_KHO", prs)) <> 0 Then
				Return ID_KHO
			Else
				Return 0
			End If
		Catch ex As Exception
			LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft) 
			
		End Try
		Return 0
	
	End Function

	''' <remarks>
	''' CodeSmith 20.02 - 22 Jan 2019
	''' </remarks>
	Public Function Delete(Optional ByVal _ID_KHO As Integer = 0) As Boolean
		' Same ID selection as Load. True only means the statement ran without an exception; the
		' result of Db.Execute is not read, so an ID with no row still gives True. The object's
		' own fields are left unchanged.
		Try
			Dim prs As New List(Of DbParameter) From {
				New DbParameter ("@ID_KHO", IIf(_ID_KHO <> 0, _ID_KHO, m_ID_KHO))
			}
			Db.Execute("DELETE dbo.bit1Kho WHERE ID_KHO = @ID_KHO", prs)
			Return True
		Catch ex As Exception
			LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft) 
			
		End Try
		Return False
	End Function

	''' <summary>
	''' Đưa thông tin từ DataRow vào đối tượng 
	''' </summary>
	''' <remarks>
	''' CodeSmith 20.02 - 22 Jan 2019
	''' </remarks>
	Public Sub ImportFromDR(ByVal _RowInfo As DataRow)
		' Each column is read only if the row's table has it. A missing column resets its property
		' to the default instead of keeping the old value, so importing a row that has only ID_KHO
		' and MA_KHO clears every other field. Values pass through Parse for type conversion.
		If _RowInfo.Table.Columns.IndexOf ( "ID_KHO" ) < 0 Then
			ID_KHO = 0
		Else
			ID_KHO = Parse ( Of Integer )( _RowInfo("ID_KHO"))
		End If
		If _RowInfo.Table.Columns.IndexOf ( "MA_KHO" ) < 0 Then
			MA_KHO = string.Empty
		Else
			MA_KHO = Parse ( Of String )( _RowInfo("MA_KHO"))
		End If
		If _RowInfo.Table.Columns.IndexOf ( "TEN_KHO" ) < 0 Then
			TEN_KHO = string.Empty
		Else
			TEN_KHO = Parse ( Of String )( _RowInfo("TEN_KHO"))
		End If
		If _RowInfo.Table.Columns.IndexOf ( "PP_TINH_GIA" ) < 0 Then
			PP_TINH_GIA = 0
		Else
			PP_TINH_GIA = Parse ( Of Integer )( _RowInfo("PP_TINH_GIA"))
		End If
		If _RowInfo.Table.Columns.IndexOf ( "DIA_DIEM" ) < 0 Then
			DIA_DIEM = string.Empty
		Else
			DIA_DIEM = Parse ( Of String )( _RowInfo("DIA_DIEM"))
		End If
		If _RowInfo.Table.Columns.IndexOf ( "GHI_CHU" ) < 0 Then
			GHI_CHU = string.Empty
		Else
			GHI_CHU = Parse ( Of String )( _RowInfo("GHI_CHU"))
		End If
		If _RowInfo.Table.Columns.IndexOf ( "TEN_THU_KHO" ) < 0 Then
			TEN_THU_KHO = string.Empty
		Else
			TEN_THU_KHO = Parse ( Of String )( _RowInfo("TEN_THU_KHO"))
		End If
		If _RowInfo.Table.Columns.IndexOf ( "DIEN_THOAI" ) < 0 Then
			DIEN_THOAI = string.Empty
		Else
			DIEN_THOAI = Parse ( Of String )( _RowInfo("DIEN_THOAI"))
		End If
		If _RowInfo.Table.Columns.IndexOf ( "SO_FAX" ) < 0 Then
			SO_FAX = string.Empty
		Else
			SO_FAX = Parse ( Of String )( _RowInfo("SO_FAX"))
		End If
		If _RowInfo.Table.Columns.IndexOf ( "ID_DV" ) < 0 Then
			ID_DV = 0
		Else
			ID_DV = Parse ( Of Integer )( _RowInfo("ID_DV"))
		End If
		If _RowInfo.Table.Columns.IndexOf ( "ID_BP" ) < 0 Then
			ID_BP = 0
		Else
			ID_BP = Parse ( Of Integer )( _RowInfo("ID_BP"))
		End If
		If _RowInfo.Table.Columns.IndexOf ( "USER_ID" ) < 0 Then
			USER_ID = 0
		Else
			USER_ID = Parse ( Of Integer )( _RowInfo("USER_ID"))
		End If
		If _RowInfo.Table.Columns.IndexOf ( "ID_KHO_ME" ) < 0 Then
			ID_KHO_ME = 0
		Else
			ID_KHO_ME = Parse ( Of Integer )( _RowInfo("ID_KHO_ME"))
		End If
		If _RowInfo.Table.Columns.IndexOf ( "ID_KHO_NHAN" ) < 0 Then
			ID_KHO_NHAN = 0
		Else
			ID_KHO_NHAN = Parse ( Of Integer )( _RowInfo("ID_KHO_NHAN"))
		End If
		If _RowInfo.Table.Columns.IndexOf ( "ModifiedDate" ) < 0 Then
			ModifiedDate = DateSerial(1900,1,1)
		Else
			ModifiedDate = Parse ( Of DateTime )( _RowInfo("ModifiedDate"))
		End If
		If _RowInfo.Table.Columns.IndexOf ( "SyncID" ) < 0 Then
			SyncID = 0
		Else
			SyncID = Parse ( Of Integer )( _RowInfo("SyncID"))
		End If
	End Sub

	''' <remarks>
	''' CodeSmith 20.02 - 22 Jan 2019
	''' </remarks>
	Public Sub ExportToDR(ByRef _RowInfo As DataRow)
		' Mirror of ImportFromDR for writing: properties whose column is absent are skipped, and
		' present columns are overwritten. Columns in the row that match no property are left as
		' they were.
		If _RowInfo.Table.Columns.IndexOf ( "ID_KHO" ) >= 0 Then
			_RowInfo("ID_KHO") = ID_KHO
		End If
		If _RowInfo.Table.Columns.IndexOf ( "MA_KHO" ) >= 0 Then
			_RowInfo("MA_KHO") = MA_KHO
		End If
		If _RowInfo.Table.Columns.IndexOf ( "TEN_KHO" ) >= 0 Then
			_RowInfo("TEN_KHO") = TEN_KHO
		End If
		If _RowInfo.Table.Columns.IndexOf ( "PP_TINH_GIA" ) >= 0 Then
			_RowInfo("PP_TINH_GIA") = PP_TINH_GIA
		End If
		If _RowInfo.Table.Columns.IndexOf ( "DIA_DIEM" ) >= 0 Then
			_RowInfo("DIA_DIEM") = DIA_DIEM
		End If
		If _RowInfo.Table.Columns.IndexOf ( "GHI_CHU" ) >= 0 Then
			_RowInfo("GHI_CHU") = GHI_CHU
		End If
		If _RowInfo.Table.Columns.IndexOf ( "TEN_THU_KHO" ) >= 0 Then
			_RowInfo("TEN_THU_KHO") = TEN_THU_KHO
		End If
		If _RowInfo.Table.Columns.IndexOf ( "DIEN_THOAI" ) >= 0 Then
			_RowInfo("DIEN_THOAI") = DIEN_THOAI
		End If
		If _RowInfo.Table.Columns.IndexOf ( "SO_FAX" ) >= 0 Then
			_RowInfo("SO_FAX") = SO_FAX
		End If
		If _RowInfo.Table.Columns.IndexOf ( "ID_DV" ) >= 0 Then
			_RowInfo("ID_DV") = ID_DV
		End If
		If _RowInfo.Table.Columns.IndexOf ( "ID_BP" ) >= 0 Then
			_RowInfo("ID_BP") = ID_BP
		End If
		If _RowInfo.Table.Columns.IndexOf ( "USER_ID" ) >= 0 Then
			_RowInfo("USER_ID") = USER_ID
		End If
		If _RowInfo.Table.Columns.IndexOf ( "ID_KHO_ME" ) >= 0 Then
			_RowInfo("ID_KHO_ME") = ID_KHO_ME
		End If
		If _RowInfo.Table.Columns.IndexOf ( "ID_KHO_NHAN" ) >= 0 Then
			_RowInfo("ID_KHO_NHAN") = ID_KHO_NHAN
		End If
		If _RowInfo.Table.Columns.IndexOf ( "ModifiedDate" ) >= 0 Then
			_RowInfo("ModifiedDate") = ModifiedDate
		End If
		If _RowInfo.Table.Columns.IndexOf ( "SyncID" ) >= 0 Then
			_RowInfo("SyncID") = SyncID
		End If
	End Sub


	''' <Summary>
	''' Trả đối tượng về giá trị mặc định 
	''' </Summary>
	''' <remarks>
	''' CodeSmith 20.02 - 22 Jan 2019
	''' </remarks>
	Public Sub ResetValue()
		' Restores the same defaults as the field initializers. Load and Load4MAKHO call it when
		' no row matches.
		ID_KHO = 0
		MA_KHO = string.Empty
		TEN_KHO = string.Empty
		PP_TINH_GIA = 0
		DIA_DIEM = string.Empty
		GHI_CHU = string.Empty
		TEN_THU_KHO = string.Empty
		DIEN_THOAI = string.Empty
		SO_FAX = string.Empty
		ID_DV = 0
		ID_BP = 0
		USER_ID = 0
		ID_KHO_ME = 0
		ID_KHO_NHAN = 0
		ModifiedDate = DateSerial(1900,1,1)
		SyncID = 0
	End Sub
#End Region 
	 
#Region "Advanced "

	''' <summary>
	''' Overwritten by every read of DataSource, so a table assigned through the setter is replaced
	''' on the next get.
	''' </summary>
	Private m_DataSource As DataTable = Nothing 
	''' <summary>
	''' Passed to Db.CompareChanged when deciding whether a cached table is stale. It is also the
	''' base of the localized table name built in LocalizedData, so changing it affects both.
	''' </summary>
	Private m_TableName As String = "bit1Kho"
	Public Property TableName() As String
		Get
			Return m_TableName
		End Get
		Set(ByVal value As String)
			m_TableName = value
		End Set
	End Property
	Public Property [DataSource]() As DataTable
		Get
			' Each read goes through LoadTable, so it returns the cached table when that table is
			' current and clears its row filter.
			m_DataSource = LoadTable()
			Return m_DataSource
		End Get
		Set(ByVal value As DataTable)
			m_DataSource = value
		End Set
	End Property
	Private m_LocalizedName As String
	Public Property LocalizedName() As String
		Get
			' When unset or empty, the name falls back to TEN_KHO_Localized, the column that the
			' loaders add and LocalizedData fills.
			If String.IsNullOrEmpty(m_LocalizedName) Then
				m_LocalizedName = String.Format("{0}_Localized", "TEN_KHO")
			End If
			Return m_LocalizedName
		End Get
		Set(ByVal value As String)
			m_LocalizedName = value
		End Set
	End Property
	Public Function LoadTable() As DataTable
		' Reads the whole table ordered by code. The SQL text is fixed, so every caller of
		' LoadTable uses the same cache key.
		Dim sqlString As String = "SELECT * FROM [bit1Kho] ORDER BY MA_KHO"
		Dim tbl As DataTable = Nothing
		Try
			' GetHashCode returns an Integer that is converted to its decimal text here, so the
			' key is a number in string form tied to the exact SQL text.
			Dim key As String = sqlString.GetHashCode()
			tbl = DefaultCache.GetCache(key)
			' Reload when nothing is cached, or when Db.CompareChanged returns a negative value
			' for this key and TableName. Otherwise the cached table is reused as is.
			If tbl Is Nothing OrElse (tbl IsNot Nothing And Db.CompareChanged(key, TableName) < 0) Then
				tbl = Db.LoadTable(sqlString)

				' The extra column is added only if the loaded table lacks it, and LocalizedData
				' then fills it, matching on ID_KHO.
				If (App.LanguageMode <> LanguageModes.None) Then
					If (Not (tbl.Columns.IndexOf(LocalizedName) >= 0)) Then
						Dim column As DataColumn = New DataColumn(LocalizedName, GetType(String))
						tbl.Columns.Add(column)
					End If
					LocalizedData(tbl, "ID_KHO", String.Format("Name:{0}", LocalizedName), App.LanguageMode)
				End If

				' SetCache stores the fresh table and CommitChanged follows for the same key. The
				' next call's CompareChanged check on this key decides whether to reload again.
				DefaultCache.SetCache(key, tbl)
				DefaultCache.CommitChanged(key)
			End If

			' Clears any row filter left on the table's default view, so the caller sees every
			' row.
			If Not tbl Is Nothing Then tbl.DefaultView.RowFilter = ""
		Catch e As Exception
			LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, e)
			Fx.ThongBao(App.Message_Error & e.Message)
		End Try
		Return tbl
	End Function

	Public Function LoadTableUserRightKho(UserID As Integer, ID_DV As Integer) As DataTable
		Dim sqlString As String = ""
		' The user and unit are placed into the SQL text, and a zero argument falls back to the
		' session's UserID or ID_DV. For example, user 4 and unit 2 produce fnUserRightKho(4,2).
		' Each pair therefore gets its own text and its own cache key.
		sqlString = ( " SELECT k.* " & _
		" FROM  bit1Kho k INNER JOIN dbo.fnUserRightKho(" & IIf(UserID <> 0, UserID, CoreLib.SessionHelper.UserID) & "," & IIf(ID_DV <> 0, ID_DV, CoreLib.SessionHelper.ID_DV) & ") r ON r.ID_KHO = k.ID_KHO" )
		sqlString &= " ORDER BY MA_KHO"
		Dim tbl As DataTable = Nothing
		Try
			' Same cache, staleness and localization steps as LoadTable, but with one entry per
			' user and unit pair.
			Dim key As String = sqlString.GetHashCode()
			tbl = DefaultCache.GetCache(key)
			If tbl Is Nothing OrElse (tbl IsNot Nothing And Db.CompareChanged(key, TableName) < 0) Then
				tbl = Db.LoadTable(sqlString)

				If (App.LanguageMode <> LanguageModes.None) Then
					If (Not (tbl.Columns.IndexOf(LocalizedName) >= 0)) Then
						Dim column As DataColumn = New DataColumn(LocalizedName, GetType(String))
						tbl.Columns.Add(column)
					End If
					LocalizedData(tbl, "ID_KHO", String.Format("Name:{0}", LocalizedName), App.LanguageMode)
				End If

				DefaultCache.SetCache(key, tbl)
				DefaultCache.CommitChanged(key)
			End If

			If Not tbl Is Nothing Then tbl.DefaultView.RowFilter = ""
		Catch e As Exception
			LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, e)
			Fx.ThongBao(e.Message)
		End Try
		Return tbl
	End Function


	Public Sub Load4MAKHO(ByVal MA_KHO As String)
		' Looks up by code instead of ID. If several rows share the code, only the first returned
		' row is imported, and no match resets the object.
		Dim sqlString As String = ( "SELECT * FROM [bit1Kho]" & " WHERE (MA_KHO = @MA_KHO)" )
		Try
			Dim prs(0) As DbParameter
			prs(0) = New DbParameter("@MA_KHO", MA_KHO)
			Dim t As DataTable = Db.LoadTable(sqlString, prs)
			If t.Rows.Count > 0 Then
				ImportFromDR(t.Rows(0))
			Else
				ResetValue()
			End If
		Catch e As Exception
			LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, e)
			Fx.ThongBao(App.Message_Error & e.Message)
		End Try
	End Sub

	Public Function Exist(ByVal MA_KHO As String) As Boolean
		' True when any row has this code, whatever its ID. A Nothing code is sent as an empty
		' string. Errors go to LogHelper.SaveToFile rather than LogService, and the method then
		' returns False.
		Dim sqlString As String = ( ( "SELECT * FROM [bit1Kho]" & " WHERE " & "(MA_KHO= @MA_KHO)" ) )
		Try
			Dim prs(0) As DbParameter
			prs(0) = New DbParameter("@MA_KHO", If(MA_KHO, String.Empty))
			Dim t As DataTable = Db.LoadTable(sqlString, prs)
			If (t.Rows.Count > 0) Then
				Return True
			End If
		Catch ex As Exception
			LogHelper.SaveToFile(ex.Message, "Exception at bit1KHO_CLS.CheckExist()", "")
			Fx.ThongBao(ex.Message)
		End Try
		Return False
	End Function

	Public Function Exist(ByVal MA_KHO As String, ByVal ID_KHO As Integer) As Boolean
		' Checks whether another row already uses the code, because the row with this ID_KHO is
		' excluded. If row 3 holds code K01, Exist("K01", 3) is False and Exist("K01", 5) is True.
		Dim sqlString As String = ( "SELECT * FROM [bit1Kho]" & " WHERE MA_KHO = @MA_KHO AND ID_KHO <> @ID_KHO" )
		Try
			Dim prs(1) As DbParameter
			prs(0) = New DbParameter("@MA_KHO", If(MA_KHO, String.Empty))
			prs(1) = New DbParameter("@ID_KHO", ID_KHO)
			Dim t As DataTable = Db.LoadTable(sqlString, prs)
			If (t.Rows.Count > 0) Then
				Return True
			End If
		Catch ex As Exception
			LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
			Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
		End Try
		Return False
	End Function

	Public Function LoadTableOf(ByVal ID_DV As Integer) As DataTable
		Dim _where As String = ""
		Dim sqlString As String = ""
		' The SQL never contains the unit, so every unit shares one cached table keyed on the
		' unfiltered query. Filtering happens afterwards through the default view.
		sqlString = "SELECT k.* FROM bit1Kho k LEFT JOIN bit1BoPhan bp ON k.ID_BP = bp.ID_BP"
		If ID_DV <> 0 Then
			' For unit 5 this builds IsNull(bp.ID_BP,0)=0 OR bp.ID_DV = 5. A zero unit leaves the
			' filter empty, so all rows stay visible.
			_where = " IsNull(bp.ID_BP,0)=0 OR bp.ID_DV = " & ID_DV
		End If
		Dim tbl As DataTable = Nothing
		Try
			Dim key As String = sqlString.GetHashCode()
			tbl = DefaultCache.GetCache(key)
			' Same cache, staleness and localization steps as LoadTable.
			If tbl Is Nothing OrElse (tbl IsNot Nothing And Db.CompareChanged(key, TableName) < 0) Then
				tbl = Db.LoadTable(sqlString)

				If (App.LanguageMode <> LanguageModes.None) Then
					If (Not (tbl.Columns.IndexOf(LocalizedName) >= 0)) Then
						Dim column As DataColumn = New DataColumn(LocalizedName, GetType(String))
						tbl.Columns.Add(column)
					End If
					LocalizedData(tbl, "ID_KHO", String.Format("Name:{0}", LocalizedName), App.LanguageMode)
				End If

				DefaultCache.SetCache(key, tbl)
				DefaultCache.CommitChanged(key)
			End If

			' Only k.* is selected, so the result has no bp columns. Removing the prefix turns the
			' filter into IsNull(ID_BP,0)=0 OR ID_DV = 5, evaluated against the warehouse's own
			' ID_BP and ID_DV columns. The filter stays on the table's default view until
			' LoadTable or LoadTableUserRightKho clears it on that same table.
			If Not tbl Is Nothing Then tbl.DefaultView.RowFilter = _where.Replace("bp.","")
		Catch e As Exception
			LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, e)
			Fx.ThongBao(e.Message)
		End Try
		Return tbl
	End Function

	Public Function IsAuthorized(ByVal id_kho As Integer) As Boolean
		' The rights table is loaded on first use and kept in SessionHelper. Later calls reuse it
		' until something sets it back to Nothing.
		If (CoreLib.SessionHelper.UserRightKhoTable Is Nothing) Then
			CoreLib.SessionHelper.UserRightKhoTable = LoadTableUserRightKho(CoreLib.SessionHelper.UserID, CoreLib.SessionHelper.ID_DV)
		End If
		' If the load returned Nothing, every warehouse is denied, and the next call tries loading
		' again.
		If CoreLib.SessionHelper.UserRightKhoTable Is Nothing Then Return False
		' A warehouse counts as authorized only when Db.GetRowInfo finds a row with this ID_KHO in
		' the rights table.
		Dim _row As DataRow = Db.GetRowInfo(CoreLib.SessionHelper.UserRightKhoTable, "ID_KHO", id_kho)
		If _row Is Nothing Then Return False
		Return True
	End Function

	Public Sub LocalizedData(ByVal sourceTable As DataTable, ByVal sourceColumn As String, ByVal transformMappings As String, ByVal languageMode As Integer)
		' The early return tests App.LanguageMode, not the languageMode argument. The argument is
		' only passed on to Db.MappingDataTable.
		If App.LanguageMode = LanguageModes.None Then Return

		' With the default names this builds a mapping on table "bit1Kho_Localized", key column
		' "Id", and transform "Name:TEN_KHO_Localized".
		Dim _mappings As List(Of MappingInfo) = New List(Of MappingInfo) From { _
			Db.CreateLocalizationConfig( _
				String.Format("{0}_Localized", TableName), _
				"Id", _
				sourceColumn, _
				transformMappings _
			) _
		}
		Db.MappingDataTable(sourceTable, _mappings, languageMode)
	End Sub
#End Region 
	 
End Class
