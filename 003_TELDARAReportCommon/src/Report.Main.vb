' Persists one row of the bit9Reports table and exposes the settings a report needs at render
' time. Update, Delete and Exist run parameterized SQL through Db. Delete and Exist take the key
' from the ReportID property unless an id above zero is passed, while ImportFromDR and ResetValue
' fill or clear the same fields that Update writes. Assigning ReportSourceParameterList copies
' recognised parameter values into typed fields, and assigning ReportSourceSet or
' ReportSourceSetSub localizes a DataTable, or a DataView's table, before storing it. Most var*
' signature properties refresh their backing field through ReportVars.GetVar on every read, and
' failures are logged and shown as an alert instead of being rethrown.
#Region "Imports"
Imports System.ComponentModel
Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms

Imports LogHelper = TELDARA.CoreLib.LogHelper
Imports TELDARA.CoreLib
Imports TELDARA.LogManager

#End Region

Partial Public Class ReportsClass
	Inherits ReportInfo

#Region "Member Variables"

	Private _LanguageMode As Integer
	Private _LanguageTransformConfig As List(Of MappingInfo)
	Private _ShowAsDialog As Boolean

	''' <summary>
	''' Chứa tên file nguồn hoặc tên hàm thay thế cho file nguồn
	''' </summary>
	Public m_ReportEmbededResourceLocation As Object

	''' <summary>
	''' Chứa các Source con 
	'''  - Không phải bảng chính, dùng để tra cứu, lookup ở bảng chính
	'''  - Không dùng để đưa dữ liệu vào mẫu báo cáo
	'''  - Nguồn = Field1:Field2:Field3
	'''  - Nguồn phải là duy nhất, không giống nhau
	'''  - Load nguồn trước combobox, rồi mới đến dữ liệu báo cáo
	''' </summary>
	Public m_ReportSourceSubHash As Hashtable
	''' <summary>
	''' Companion table to m_ReportSourceSubHash, read and written only through
	''' ReportSourceSetSubHash in this file.
	''' </summary>
	Public m_ReportSourceSetSubHash As Hashtable
	Private mTU_NGAY As Date
	Private mDEN_NGAY As Date

#End Region

#Region "Functions And Subs"

	''' <summary>
	''' Writes every persisted field back to the row whose key equals the current ReportID, so the
	''' object must have been loaded by ImportFromDR or given a real ReportID first.
	''' </summary>
	Public Function Update() As Integer
		Dim kq As Integer = 0
		' Column names differ from some property names: ReportTitle comes from Title, ReportList
		' from ReportListString, ReportName from Name, ReportFile from DefinitionFile and
		' ReportDescription from Description, the same pairing ImportFromDR reads back.
		Dim cmdText As String = "UPDATE [bit9Reports] " & "SET " & " ReportGID = @ReportGID, " & " ReportIndex = @ReportIndex, " & " ReportCode = @ReportCode, " & " ReportTitle = @ReportTitle, " & " ReportList = @ReportList, " & " ReportName = @ReportName, " & " ReportSource = @ReportSource, " & " ReportSourceSub = @ReportSourceSub, " & " ReportFile = @ReportFile, " & " ReportGroupID = @ReportGroupID, " & " ReportBody = @ReportBody, " & " ReportFileContent = @ReportFileContent, " & " ReportReadOnly = @ReportReadOnly, " & " ReportUI = @ReportUI, " & " ReportDescription = @ReportDescription, " & " ReportTag = @ReportTag, " & " DateCreate = @DateCreate, " & " DateModified = @DateModified, " & " UserID = @UserID  " & "WHERE (ReportID = @ReportID)"
		Try
			' args(19) declares 20 slots, indexes 0 to 19, one for each placeholder in cmdText, so
			' a new column needs both a larger array and its own parameter.
			Dim args(19) As DbParameter
			args(0) = New DbParameter("@ReportID", ReportID, False)
			args(1) = New DbParameter("@ReportGID", ReportGID, False)
			args(2) = New DbParameter("@ReportIndex", ReportIndex, False)
			args(3) = New DbParameter("@ReportCode", ReportCode, False)
			args(4) = New DbParameter("@ReportTitle", Title, False)
			args(5) = New DbParameter("@ReportList", ReportListString, False)
			args(6) = New DbParameter("@ReportName", Name, False)
			args(7) = New DbParameter("@ReportSource", Me.ReportSource, False)
			args(8) = New DbParameter("@ReportSourceSub", Me.ReportSourceSub, False)
			args(9) = New DbParameter("@ReportFile", DefinitionFile, False)
			args(10) = New DbParameter("@ReportGroupID", ReportGroupID, False)
			args(11) = New DbParameter("@ReportBody", ReportBody, False)
			args(12) = New DbParameter("@ReportFileContent", ReportFileContent, False)
			args(13) = New DbParameter("@ReportReadOnly", ReportReadOnly, False)
			args(14) = New DbParameter("@ReportUI", Me.ReportUI, False)
			args(15) = New DbParameter("@ReportDescription", Description, False)
			args(16) = New DbParameter("@ReportTag", ReportTag, False)
			args(17) = New DbParameter("@DateCreate", DateCreate, False)
			args(18) = New DbParameter("@DateModified", DateModified, False)
			args(19) = New DbParameter("@UserID", UserID, False)
			' kq holds whatever Db.Execute returns; if anything in the Try throws, kq stays 0, so
			' callers cannot tell a failure from a zero result.
			kq = Db.Execute(cmdText, args, False)
			' The Edit audit entry is written only after Execute returns, so a statement that
			' throws leaves no log row.
			LogHelper.SaveToDB(Enums.ActionType.Edit, "Sửa bản ghi ReportID=" & ReportID.ToString(), "", "", "", "")
		Catch ex As Exception
			LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
			Dialogs.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
			Dialogs.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try

		Return kq
	End Function

	''' <summary>
	''' An argument above zero wins over the ReportID property: with ReportID = 15, Delete() removes
	''' row 15 while Delete(7) removes row 7.
	''' </summary>
	Public Function Delete(Optional ByVal _ReportID As Integer = 0) As Integer
		Dim kq As Integer = 0
		Dim cmdText As String = "DELETE FROM [bit9Reports] WHERE (ReportID = @ReportID)"
		Try
			Dim args(0) As DbParameter
			' IIf evaluates both branches and returns Object; the log below reads the id back from
			' args(0).Value, so it names the id that was actually used.
			args(0) = New DbParameter("@ReportID", IIf((_ReportID > 0), _ReportID, ReportID), False)
			kq = Db.Execute(cmdText, args, False)
			LogHelper.SaveToDB(Enums.ActionType.Delete, "Xóa bản ghi ReportID=" & args(0).Value.ToString(), "", "", "", "")
		Catch ex As Exception
			LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
			Dialogs.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
			Dialogs.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try
		Return kq
	End Function

	''' <summary>
	''' Uses the same id rule as Delete and returns True only when the count is above zero; an
	''' exception also ends in False after the alert, so a failed query reads as "not found".
	''' </summary>
	Public Function Exist(Optional ByVal _ReportID As Integer = 0) As Boolean
		Dim cmdText As String = "SELECT Count(*) FROM [bit9Reports] WHERE (ReportID = @ReportID)"
		Try
			Dim args(0) As DbParameter
			args(0) = New DbParameter("@ReportID", IIf((_ReportID > 0), _ReportID, ReportID), False)
			If CInt(Db.ExecuteScalar(cmdText, args, False)) > 0 Then
				Return True
			End If
		Catch ex As Exception
			LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
			Dialogs.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try
		Return False
	End Function

	''' <summary>
	''' Counts rows whose ReportID differs from ExReportID, so the result is True whenever the table
	''' holds any other row; with the default 0 it is True for any non-empty table.
	''' </summary>
	Public Function ExistExID(Optional ByVal ExReportID As Integer = 0) As Boolean
		Dim cmdText As String = "SELECT Count(*) FROM [bit9Reports] WHERE (ReportID <> @ReportID)"
		Try
			Dim args(0) As DbParameter
			args(0) = New DbParameter("@ReportID", ExReportID, False)
			If CInt(Db.ExecuteScalar(cmdText, args, False)) > 0 Then
				Return True
			End If
		Catch ex As Exception
			LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
			Dialogs.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try
		Return False
	End Function

	''' <summary>
	''' Copies one bit9Reports row into the properties, replacing each DBNull column with the same
	''' default ResetValue uses.
	''' </summary>
	Public Sub ImportFromDR(ByVal drbit9Reports As DataRow)
		Try
			' Every column named below must exist in the row's table; a missing column throws into
			' the Catch, leaving fields assigned before it updated and the rest unchanged.
			If Not (IsDBNull(drbit9Reports("ReportID"))) Then
				ReportID = drbit9Reports("ReportID")
			Else
				ReportID = 0
			End If
			If Not (IsDBNull(drbit9Reports("ReportGID"))) Then
				ReportGID = drbit9Reports("ReportGID")
			Else
				ReportGID = New Guid
			End If
			If Not (IsDBNull(drbit9Reports("ReportIndex"))) Then
				ReportIndex = drbit9Reports("ReportIndex")
			Else
				ReportIndex = 0
			End If
			If Not (IsDBNull(drbit9Reports("ReportCode"))) Then
				ReportCode = drbit9Reports("ReportCode")
			Else
				ReportCode = ""
			End If
			If Not (IsDBNull(drbit9Reports("ReportTitle"))) Then
				Title = drbit9Reports("ReportTitle")
			Else
				Title = ""
			End If
			If Not (IsDBNull(drbit9Reports("ReportList"))) Then
				ReportListString = drbit9Reports("ReportList")
			Else
				ReportListString = ""
			End If
			If Not (IsDBNull(drbit9Reports("ReportName"))) Then
				Name = drbit9Reports("ReportName")
			Else
				Name = ""
			End If
			If Not (IsDBNull(drbit9Reports("ReportSource"))) Then
				ReportSource = drbit9Reports("ReportSource")
			Else
				ReportSource = ""
			End If
			If Not (IsDBNull(drbit9Reports("ReportSourceSub"))) Then
				ReportSourceSub = drbit9Reports("ReportSourceSub")
			Else
				ReportSourceSub = ""
			End If
			If Not (IsDBNull(drbit9Reports("ReportFile"))) Then
				DefinitionFile = drbit9Reports("ReportFile")
			Else
				DefinitionFile = ""
			End If
			If Not (IsDBNull(drbit9Reports("ReportGroupID"))) Then
				Me.ReportGroupID = drbit9Reports("ReportGroupID")
			Else
				ReportGroupID = 0
			End If
			If Not (IsDBNull(drbit9Reports("ReportBody"))) Then
				ReportBody = drbit9Reports("ReportBody")
			Else
				ReportBody = ""
			End If
			If Not (IsDBNull(drbit9Reports("ReportFileContent"))) Then
				' The binary column is cast straight to Byte(), so a column of another type throws
				' into the Catch instead of being converted.
				ReportFileContent = CType(drbit9Reports("ReportFileContent"), Byte())
			Else
				ReportFileContent = Nothing
			End If
			If Not (IsDBNull(drbit9Reports("ReportReadOnly"))) Then
				ReportReadOnly = drbit9Reports("ReportReadOnly")
			Else
				ReportReadOnly = False
			End If
			If Not (IsDBNull(drbit9Reports("ReportUI"))) Then
				Me.ReportUI = drbit9Reports("ReportUI")
			Else
				Me.ReportUI = ""
			End If
			If Not (IsDBNull(drbit9Reports("ReportDescription"))) Then
				Description = drbit9Reports("ReportDescription")
			Else
				Description = ""
			End If
			If Not (IsDBNull(drbit9Reports("ReportTag"))) Then
				Me.ReportTag = drbit9Reports("ReportTag")
			Else
				Me.ReportTag = ""
			End If
			If Not (IsDBNull(drbit9Reports("DateCreate"))) Then
				DateCreate = drbit9Reports("DateCreate")
			Else
				' Assigning Nothing gives the property type's default value, the same value
				' ResetValue sets.
				DateCreate = Nothing
			End If
			If Not (IsDBNull(drbit9Reports("DateModified"))) Then
				DateModified = drbit9Reports("DateModified")
			Else
				DateModified = Nothing
			End If
			If Not (IsDBNull(drbit9Reports("UserID"))) Then
				UserID = drbit9Reports("UserID")
			Else
				UserID = 0
			End If

		Catch ex As Exception
			LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
			Dialogs.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try
	End Sub

	''' <summary>
	''' Returns every field that Update writes to the same defaults ImportFromDR uses for DBNull, so
	''' a reset object has ReportID 0 and a later Update targets key 0.
	''' </summary>
	Public Sub ResetValue()
		Try

			ReportID = 0
			ReportGID = New Guid
			ReportIndex = 0
			ReportCode = ""
			Title = ""
			ReportListString = ""
			Name = ""
			Me.ReportSource = ""
			Me.ReportSourceSub = ""
			DefinitionFile = ""
			ReportGroupID = 0
			ReportBody = ""
			ReportFileContent = Nothing
			ReportReadOnly = False
			ReportUI = ""
			Description = ""
			ReportTag = ""
			DateCreate = Nothing
			DateModified = Nothing
			UserID = 0
		Catch ex As Exception
			LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
			Dialogs.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try
	End Sub

#End Region

#Region "Properties"

	Public Property ErrorDescription() As String
		Get
			Return m_ErrorDescription
		End Get
		Set(ByVal Value As String)
			m_ErrorDescription = Value
		End Set
	End Property

	Public Property LanguageMode() As Integer
		Get
			Return _LanguageMode
		End Get
		Set(ByVal value As Integer)
			_LanguageMode = value
		End Set
	End Property
	Public Property LanguageTransformConfig() As List(Of MappingInfo)
		Get
			Return _LanguageTransformConfig
		End Get

		Set(ByVal value As List(Of MappingInfo))
			_LanguageTransformConfig = value
		End Set
	End Property
	Public Property ShowAsDialog() As Boolean
		Get
			Return _ShowAsDialog
		End Get
		Set(ByVal value As Boolean)
			_ShowAsDialog = value
		End Set
	End Property
	''' <summary>
	''' Mục đích: Cách kiểm tra mã hóa
	''' Chú ý: Sử dụng hashcode có thể không chính xác
	''' </summary>
	Public ReadOnly Property ReportHashCode() As Integer
		Get
			' The text combines the definition file, name and both source strings with the current
			' source parameters, so any change to the query inputs changes the hash.
			Dim strText As String
			strText = DefinitionFile & Name & ReportSource & ReportSourceSub

			Dim _parameterText As String = ""
			Dim _parameter As DbParameter
			' Each parameter is appended as Name=Value in list order with no separator, e.g.
			' @ID_DV = 3 then @ID_KHO = 5 adds "@ID_DV=3@ID_KHO=5"; the same parameters in another
			' order give a different hash.
			For Each _parameter In m_ReportSourceParameterList
				_parameterText = _parameterText & String.Format("{0}={1}", _parameter.Name, _parameter.Value)
			Next

			strText = strText & _parameterText

			' String.GetHashCode maps equal text to the same code, but two different texts can
			' also share a code.
			Return strText.GetHashCode
		End Get

	End Property
	''' <summary>
	''' The setter stores the list first and then scans it, so the list is kept even if a later
	''' value conversion throws.
	''' </summary>
	Public Overrides Property ReportSourceParameterList() As List(Of DbParameter)
		Get
			Return m_ReportSourceParameterList
		End Get
		Set(ByVal Value As List(Of DbParameter))
			Try
				m_ReportSourceParameterList = Value
				Dim eachp As DbParameter
				' Every parameter is tested against every known name; unknown names are ignored,
				' and when a name repeats, the last occurrence wins because each match overwrites
				' the field.
				For Each eachp In m_ReportSourceParameterList
					If eachp.Name = "@TU_NGAY" Then
						' Value is converted implicitly to Date here; a value that cannot convert
						' throws into the Catch, leaving fields set by earlier parameters in
						' place.
						mTU_NGAY = eachp.Value
					End If
					If eachp.Name = "@DEN_NGAY" Then
						mDEN_NGAY = eachp.Value
					End If
					If eachp.Name = "@MA_TK" Then
						AccountCode = eachp.Value
					End If
					If eachp.Name = "@ID_DV" Then
						UnitId = eachp.Value
					End If
					If eachp.Name = "@ID_DT" Then
						ObjectId = eachp.Value
					End If
					If eachp.Name = "@ID_SP" Then
						ProductId = eachp.Value
					End If
					If eachp.Name = "@ID_KM" Then
						PromotionId = eachp.Value
					End If
					If eachp.Name = "@ID_VV" Then
						ItemId = eachp.Value
					End If
					If eachp.Name = "@ID_YTP" Then
						ProcessId = eachp.Value
					End If
					If eachp.Name = "@ID_TT" Then
						SettlementId = eachp.Value
					End If
					If eachp.Name = "@ID_NHOM_DT" Then
						mID_NHOM_DT = eachp.Value
					End If
					If eachp.Name = "@ID_NHOM_SP" Then
						mID_NHOM_SP = eachp.Value
					End If
					If eachp.Name = "@ID_NHOM_NL" Then
						mID_NHOM_NL = eachp.Value
					End If
					If eachp.Name = "@ID_NL" Then
						MaterialId = eachp.Value
					End If
					If eachp.Name = "@ID_KHO" Then
						WarehouseId = eachp.Value
					End If
				Next
			Catch ex As Exception
				Logger.Error(ex)
				Dialogs.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
			End Try
		End Set
	End Property

	''' <summary>
	''' Reads and writes the application-wide current cursor, not state held by this object, so
	''' setting it affects whatever form is active.
	''' </summary>
	Public Property Cursor() As System.Windows.Forms.Cursor
		Get
			Return System.Windows.Forms.Cursor.Current
		End Get

		Set(ByVal value As System.Windows.Forms.Cursor)
			System.Windows.Forms.Cursor.Current = value
		End Set
	End Property

	Public Property ReportEmbededResourceLocation() As Object
		Get
			Return m_ReportEmbededResourceLocation
		End Get
		Set(ByVal value As Object)
			Me.m_ReportEmbededResourceLocation = value
		End Set
	End Property
	''' <summary>
	''' Returns the stored array itself, so element changes made by a caller show up here as well.
	''' </summary>
	Public ReadOnly Property ReportInfo() As String()
		Get
			Return mReportInfo
		End Get
	End Property
	Public Property ReportNode() As String
		Get
			Return m_ReportNode
		End Get
		Set(ByVal Value As String)
			m_ReportNode = Value
		End Set
	End Property
	Public Property FilterString() As String
		Get
			Return m_FilterString
		End Get
		Set(ByVal Value As String)
			m_FilterString = Value
		End Set
	End Property

	Public Property ReportSourceSubHash() As Hashtable
		Get
			Return m_ReportSourceSubHash
		End Get
		Set(ByVal Value As Hashtable)
			m_ReportSourceSubHash = Value
		End Set
	End Property

	Public Property ReportSourceSetSubHash() As Hashtable
		Get
			Return m_ReportSourceSetSubHash
		End Get
		Set(ByVal Value As Hashtable)
			m_ReportSourceSetSubHash = Value
		End Set
	End Property

	''' <summary>
	''' Localizes the data before the base class stores it, so the base class only ever holds the
	''' localized table.
	''' </summary>
	Public Overrides Property ReportSourceSet() As Object
		Get
			Return MyBase.ReportSourceSet
		End Get
		Set(ByVal value As Object)
			If Not value Is Nothing Then
				' GetType Is compares exact types, so only a plain DataTable or DataView is
				' localized; a subclass of either, and any other object, is stored unchanged.
				If value.GetType Is GetType(DataTable) Then
					ReportHelper.LocalizeReportSourceSet(CType(value, DataTable))
				ElseIf value.GetType Is GetType(DataView) Then
					' For a DataView the underlying Table is localized in place, which also
					' affects every other view over that table.
					ReportHelper.LocalizeReportSourceSet(CType(value, DataView).Table)
				End If
			End If
			MyBase.ReportSourceSet = value
		End Set

	End Property

	''' <summary>
	''' Same localize-then-store rule as ReportSourceSet, applied to the sub source.
	''' </summary>
	Public Overrides Property ReportSourceSetSub() As Object
		Get
			Return MyBase.ReportSourceSetSub
		End Get
		Set(ByVal value As Object)
			If Not value Is Nothing Then
				If value.GetType Is GetType(DataTable) Then
					ReportHelper.LocalizeReportSourceSet(CType(value, DataTable))
				ElseIf value.GetType Is GetType(DataView) Then
					ReportHelper.LocalizeReportSourceSet(CType(value, DataView).Table)
				End If
			End If
			MyBase.ReportSourceSetSub = value
		End Set
	End Property

	''' <summary>
	''' Tai file: Report.Main.vb
	''' </summary>
	Public Property varMauBieu() As String
		Get
			' Alias for FormTemplate; both names read and write the same value.
			Return FormTemplate
		End Get
		Set(ByVal Value As String)
			FormTemplate = Value
		End Set
	End Property

	''' <summary>
	''' Tai file: Report.Main.vb
	''' </summary>
	Public Property QuyetDinhBoTaiChinh() As String
		Get
			Return m_QuyetDinhBoTaiChinh
		End Get
		Set(ByVal Value As String)
			m_QuyetDinhBoTaiChinh = Value
		End Set
	End Property
	''' <summary>
	''' Tai file: Report.Main.vb
	''' </summary>
	Public Property varQuyetDinhBoTaiChinh() As String
		Get
			' Each read calls ReportVars.GetVar with the key and the current value as both later
			' arguments, then writes the result back, so reading the property can change
			' m_QuyetDinhBoTaiChinh.
			m_QuyetDinhBoTaiChinh = ReportVars.GetVar("QuyetDinhBoTaiChinh", m_QuyetDinhBoTaiChinh, m_QuyetDinhBoTaiChinh)
			Return m_QuyetDinhBoTaiChinh
		End Get
		Set(ByVal Value As String)
			m_QuyetDinhBoTaiChinh = Value
		End Set
	End Property

	''' <summary>
	''' Tai file: Report.Main.vb
	''' </summary>
	Public Property varThuTruongDonVi() As String
		Get
			' Unlike the other title properties, the third argument here is
			' ReportVars.KyGhiRoHoTenDongDau rather than ReportVars.KyGhiRoHoTen.
			m_ThuTruongDonVi = ReportVars.GetVar("ThuTruongDonVi", m_ThuTruongDonVi, ReportVars.KyGhiRoHoTenDongDau)
			Return m_ThuTruongDonVi
		End Get
		Set(ByVal Value As String)
			m_ThuTruongDonVi = Value
		End Set
	End Property
	''' <summary>
	''' Tai file: Report.Main.vb
	''' </summary>
	Public Property varTenThuTruongDonVi() As String
		Get
			m_TenThuTruongDonVi = ReportVars.GetVar("TenThuTruongDonVi", m_TenThuTruongDonVi, m_TenThuTruongDonVi)
			Return m_TenThuTruongDonVi
		End Get
		Set(ByVal Value As String)
			m_TenThuTruongDonVi = Value
		End Set
	End Property
	''' <summary>
	''' Tai file: Report.Main.vb
	''' </summary>
	Public Property varTruongBoPhan() As String
		Get
			' Title properties pass ReportVars.KyGhiRoHoTen as the third argument, while the
			' matching Ten* name properties pass the current value again.
			m_TruongBoPhan = ReportVars.GetVar("TruongBoPhan", m_TruongBoPhan, ReportVars.KyGhiRoHoTen)
			Return m_TruongBoPhan
		End Get
		Set(ByVal Value As String)
			m_TruongBoPhan = Value
		End Set
	End Property
	''' <summary>
	''' Tai file: Report.Main.vb
	''' </summary>
	Public Property varTenTruongBoPhan() As String
		Get
			' Returns the field as stored, without a ReportVars.GetVar lookup, unlike the other
			' Ten* properties.
			Return m_TenTruongBoPhan
		End Get
		Set(ByVal Value As String)
			m_TenTruongBoPhan = Value
		End Set
	End Property
	''' <summary>
	''' Tai file: Report.Main.vb
	''' </summary>
	Public Property varKeToanTruong() As String
		Get
			m_KeToanTruong = ReportVars.GetVar("KeToanTruong", m_KeToanTruong, ReportVars.KyGhiRoHoTen)
			Return m_KeToanTruong
		End Get
		Set(ByVal Value As String)
			m_KeToanTruong = Value
		End Set
	End Property
	''' <summary>
	''' Tai file: Report.Main.vb
	''' </summary>
	Public Property varTenKeToanTruong() As String
		Get
			m_TenKeToanTruong = ReportVars.GetVar("TenKeToanTruong", m_TenKeToanTruong, m_TenKeToanTruong)
			Return m_TenKeToanTruong
		End Get
		Set(ByVal Value As String)
			m_TenKeToanTruong = Value
		End Set
	End Property
	''' <summary>
	''' Tai file: Report.Main.vb
	''' </summary>
	Public Property varKeToanVien() As String
		Get
			m_KeToanVien = ReportVars.GetVar("KeToanVien", m_KeToanVien, ReportVars.KyGhiRoHoTen)
			Return m_KeToanVien
		End Get
		Set(ByVal Value As String)
			m_KeToanVien = Value
		End Set
	End Property
	''' <summary>
	''' Tai file: Report.Main.vb
	''' </summary>
	Public Property varTenKeToanVien() As String
		Get
			m_TenKeToanVien = ReportVars.GetVar("TenKeToanVien", m_TenKeToanVien, m_TenKeToanVien)
			Return m_TenKeToanVien
		End Get
		Set(ByVal Value As String)
			m_TenKeToanVien = Value
		End Set
	End Property
	''' <summary>
	''' Tai file: Report.Main.vb
	''' </summary>
	Public Property varKeToanGhiSo() As String
		Get
			m_KeToanGhiSo = ReportVars.GetVar("KeToanGhiSo", m_KeToanGhiSo, ReportVars.KyGhiRoHoTen)
			Return m_KeToanGhiSo
		End Get
		Set(ByVal Value As String)
			m_KeToanGhiSo = Value
		End Set
	End Property
	''' <summary>
	''' Tai file: Report.Main.vb
	''' </summary>
	Public Property varTenKeToanGhiSo() As String
		Get
			m_TenKeToanGhiSo = ReportVars.GetVar("TenKeToanGhiSo", m_TenKeToanGhiSo, m_TenKeToanGhiSo)
			Return m_TenKeToanGhiSo
		End Get
		Set(ByVal Value As String)
			m_TenKeToanGhiSo = Value
		End Set
	End Property
	''' <summary>
	''' Tai file: Report.Main.vb
	''' </summary>
	Public Property varThuQuy() As String
		Get
			' Reads and writes CashierTitle, so a value set through either name is seen through
			' the other, and every read can overwrite it with the GetVar result.
			CashierTitle = ReportVars.GetVar("ThuQuy", CashierTitle, ReportVars.KyGhiRoHoTen)
			Return CashierTitle
		End Get
		Set(ByVal Value As String)
			CashierTitle = Value
		End Set
	End Property
	''' <summary>
	''' Tai file: Report.Main.vb
	''' </summary>
	Public Property varTenThuQuy() As String
		Get
			' Backed by CashierName under the key TenThuQuy, following the same read-refresh
			' pattern.
			CashierName = ReportVars.GetVar("TenThuQuy", CashierName, CashierName)
			Return CashierName
		End Get
		Set(ByVal Value As String)
			CashierName = Value
		End Set
	End Property
	''' <summary>
	''' Tai file: Report.Main.vb
	''' </summary>
	Public Property varNguoiLapPhieu() As String
		Get
			' Same pattern as the other title properties, stored in m_NguoiLapPhieu under the key
			' NguoiLapPhieu.
			m_NguoiLapPhieu = ReportVars.GetVar("NguoiLapPhieu", m_NguoiLapPhieu, ReportVars.KyGhiRoHoTen)
			Return m_NguoiLapPhieu
		End Get
		Set(ByVal Value As String)
			m_NguoiLapPhieu = Value
		End Set
	End Property

#End Region


End Class
