' Holds one record of eight fields (an integer id, a name, a description and five boolean flags)
' and moves it between stored procedures, a DataRow, a C1FlexGrid row and an ArrayList. Load,
' Exist and Delete look rows up by name, falling back to the OprName already held when no name is
' passed, while Insert and Update send all eight fields in the same fixed order. Callers usually
' fill the fields first, through Load, an Import method or the properties, and then call Insert,
' Update or an Export method. Every method logs and alerts on failure, but only Insert, Update and
' Delete rethrow. Option Strict Off allows the late-bound grid indexing in ExportToC1R.
Option Strict Off
Imports System
Imports System.Data
Imports System.Windows.Forms
Imports System.Drawing
Imports C1.Win.C1Input
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1List
Imports C1.Win.C1Command
Imports C1.Win.C1SplitContainer
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.LogManager

Public Class bit9Operators

#Region " Declare "
	''' <summary>
	''' Class-level Dim fields are private; each backs the property of the same name, and the
	''' starting values here are the same ones ResetValue writes.
	''' </summary>
	Dim m_OprID As Integer
	Dim m_OprName As String
	Dim m_Description As String
	Dim m_NumericOpr As Boolean
	Dim m_StringOpr As Boolean
	Dim m_BooleanOpr As Boolean
	Dim m_DateTimeOpr As Boolean
	Dim m_RelationOpr As Boolean
#End Region

#Region " Constructor "

	''' <summary>
	''' Gives the same defaults as ResetValue: zero id, empty strings and all flags False.
	''' </summary>
	Public Sub New()

		m_OprID = 0
		m_OprName = ""
		m_Description = ""
		m_NumericOpr = False
		m_StringOpr = False
		m_BooleanOpr = False
		m_DateTimeOpr = False
		m_RelationOpr = False

	End Sub

	''' <summary>
	''' Parameters follow the same order that ToArrayList, Insert and Update use.
	''' </summary>
	Public Sub New(ByVal OprID As Integer, ByVal OprName As String, ByVal Description As String, ByVal NumericOpr As Boolean, ByVal StringOpr As Boolean, ByVal BooleanOpr As Boolean, ByVal DateTimeOpr As Boolean, ByVal RelationOpr As Boolean)

		m_OprID = OprID
		m_OprName = OprName
		m_Description = Description
		m_NumericOpr = NumericOpr
		m_StringOpr = StringOpr
		m_BooleanOpr = BooleanOpr
		m_DateTimeOpr = DateTimeOpr
		m_RelationOpr = RelationOpr

	End Sub

#End Region

#Region " Properties "

	Public Property OprID() As Integer
		Get
			Return m_OprID
		End Get
		Set(ByVal Value As Integer)
			m_OprID = Value
		End Set
	End Property

	Public Property OprName() As String
		Get
			Return m_OprName
		End Get
		Set(ByVal Value As String)
			m_OprName = Value
		End Set
	End Property

	Public Property Description() As String
		Get
			Return m_Description
		End Get
		Set(ByVal Value As String)
			m_Description = Value
		End Set
	End Property

	Public Property NumericOpr() As Boolean
		Get
			Return m_NumericOpr
		End Get
		Set(ByVal Value As Boolean)
			m_NumericOpr = Value
		End Set
	End Property

	Public Property StringOpr() As Boolean
		Get
			Return m_StringOpr
		End Get
		Set(ByVal Value As Boolean)
			m_StringOpr = Value
		End Set
	End Property

	Public Property BooleanOpr() As Boolean
		Get
			Return m_BooleanOpr
		End Get
		Set(ByVal Value As Boolean)
			m_BooleanOpr = Value
		End Set
	End Property

	Public Property DateTimeOpr() As Boolean
		Get
			Return m_DateTimeOpr
		End Get
		Set(ByVal Value As Boolean)
			m_DateTimeOpr = Value
		End Set
	End Property

	Public Property RelationOpr() As Boolean
		Get
			Return m_RelationOpr
		End Get
		Set(ByVal Value As Boolean)
			m_RelationOpr = Value
		End Set
	End Property

#End Region

#Region " Database Oprerations "

	''' <summary>
	''' Fills this instance from the first row the select-list procedure returns; when no row comes
	''' back every field is reset, so stale values never survive a failed lookup. An exception is
	''' logged and alerted, not rethrown, and the fields keep whatever they held before.
	''' </summary>
	Public Sub Load(Optional ByVal OprName As String = "")

		Dim Str As String = "spHR_Sys_Operators_SelectList"
		Try
			Dim Params(0) As DbParameter
			' IIf picks the argument when it is non-empty, otherwise the current OprName; for
			' example Load("") with OprName "X" queries "X".
			Params(0) = New DbParameter(COL_HR_SYS_OPERATORS_OPRNAME, IIf(OprName <> "", OprName, Me.OprName), False)
			Dim drResult As DataTable = Db.LoadTable(Str, Params, False)
			If drResult.Rows.Count > 0 Then
				ImportFromDR(drResult.Rows(0))
			Else
				Call ResetValue()
			End If
		Catch ex As Exception
			LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try

	End Sub

	''' <summary>
	''' Returns the whole table from the select-table procedure, or Nothing if the call throws,
	''' after logging and alerting.
	''' </summary>
	Public Function LoadTable() As DataTable

		Dim Str As String
		Str = "spHR_Sys_Operators_SelectTable"


		Dim dt As DataTable = Nothing
		Try
			dt = Db.LoadTable(Str, False)
		Catch ex As Exception
			LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try
		Return dt

	End Function

	''' <summary>
	''' Sends all eight fields as parameters in index order 0 to 7 and returns whatever Db.Execute
	''' reports.
	''' </summary>
	Public Function Insert() As Integer

		Dim intResult As Integer = 0
		Dim Str As String = "spHR_Sys_Operators_Insert"

		Try
			Dim Params(7) As DbParameter
			Params(0) = New DbParameter(COL_HR_SYS_OPERATORS_OPRID, OprID, False)
			Params(1) = New DbParameter(COL_HR_SYS_OPERATORS_OPRNAME, OprName, False)
			Params(2) = New DbParameter(COL_HR_SYS_OPERATORS_DESCRIPTION, Description, False)
			Params(3) = New DbParameter(COL_HR_SYS_OPERATORS_NUMERICOPR, NumericOpr, False)
			Params(4) = New DbParameter(COL_HR_SYS_OPERATORS_STRINGOPR, StringOpr, False)
			Params(5) = New DbParameter(COL_HR_SYS_OPERATORS_BOOLEANOPR, BooleanOpr, False)
			Params(6) = New DbParameter(COL_HR_SYS_OPERATORS_DATETIMEOPR, DateTimeOpr, False)
			Params(7) = New DbParameter(COL_HR_SYS_OPERATORS_RELATIONOPR, RelationOpr, False)
			intResult = Db.Execute(Str, Params, False)
			' The audit entry is written only after Execute returns without throwing.
			LogHelper.SaveToDB(21, "Insert Sys_Operators" & OprName, "", "", "", "")
		Catch ex As Exception
			LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
			' The rethrown exception carries only the message text, so the inner stack trace is
			' not attached; callers still learn the write failed.
			Throw New Exception(ex.Message)
		End Try
		Return intResult

	End Function

	''' <summary>
	''' Same parameter layout as Insert; the row to change is chosen by the procedure, which
	''' receives both OprID and OprName.
	''' </summary>
	Public Function Update() As Integer

		Dim intResult As Integer = 0
		Dim Str As String = "spHR_Sys_Operators_Update"

		Try
			Dim Params(7) As DbParameter
			Params(0) = New DbParameter(COL_HR_SYS_OPERATORS_OPRID, OprID, False)
			Params(1) = New DbParameter(COL_HR_SYS_OPERATORS_OPRNAME, OprName, False)
			Params(2) = New DbParameter(COL_HR_SYS_OPERATORS_DESCRIPTION, Description, False)
			Params(3) = New DbParameter(COL_HR_SYS_OPERATORS_NUMERICOPR, NumericOpr, False)
			Params(4) = New DbParameter(COL_HR_SYS_OPERATORS_STRINGOPR, StringOpr, False)
			Params(5) = New DbParameter(COL_HR_SYS_OPERATORS_BOOLEANOPR, BooleanOpr, False)
			Params(6) = New DbParameter(COL_HR_SYS_OPERATORS_DATETIMEOPR, DateTimeOpr, False)
			Params(7) = New DbParameter(COL_HR_SYS_OPERATORS_RELATIONOPR, RelationOpr, False)
			intResult = Db.Execute(Str, Params, False)
			LogHelper.SaveToDB(31, "Update Sys_Operators" & OprName, "", "", "", "")
		Catch ex As Exception
			LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
			Throw New Exception(ex.Message)
		End Try
		Return intResult

	End Function

	''' <summary>
	''' Deletes by name only, using the same fallback to Me.OprName as Load.
	''' </summary>
	Public Function Delete(Optional ByVal OprName As String = "") As Integer

		Dim intResult As Integer = 0
		Dim Str As String = "spHR_Sys_Operators_Delete"

		Try
			Dim Params(0) As DbParameter
			Params(0) = New DbParameter(COL_HR_SYS_OPERATORS_OPRNAME, IIf(OprName <> "", OprName, Me.OprName), False)
			intResult = Db.Execute(Str, Params, False)
			' The log text repeats the fallback so it names the same value that was sent to the
			' procedure.
			LogHelper.SaveToDB(40, "Delete Sys_Operators" & IIf(OprName <> "", OprName, Me.OprName), "", "", "", "")
		Catch ex As Exception
			LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
			Throw New Exception(ex.Message)
		End Try
		Return intResult

	End Function

	''' <summary>
	''' Runs the select-list procedure as a scalar and returns True only when the first value it
	''' yields converts to an integer above zero. Any exception, including a failed conversion, is
	''' logged and alerted and the result is False.
	''' </summary>
	Public Function Exist(Optional ByVal OprName As String = "") As Boolean

		Dim Str As String = "spHR_Sys_Operators_SelectList"

		Try
			Dim Params(0) As DbParameter
			Params(0) = New DbParameter(COL_HR_SYS_OPERATORS_OPRNAME, IIf(OprName <> "", OprName, Me.OprName), False)
			If CInt(Db.ExecuteScalar(Str, Params, False)) > 0 Then
				Return True
			End If
		Catch ex As Exception
			LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try
		Return False

	End Function

#End Region

#Region "Convert"

	''' <summary>
	''' Each column that is DBNull falls back to the ResetValue default. If a conversion throws
	''' partway through, fields already assigned keep their new values and the rest stay as they
	''' were, since the exception is caught here.
	''' </summary>
	Public Sub ImportFromDR(ByVal drSYS_Operators As DataRow)

		Try
			If Not IsDBNull(drSYS_Operators(COL_HR_SYS_OPERATORS_OPRID)) Then OprID = CInt(drSYS_Operators(COL_HR_SYS_OPERATORS_OPRID)) Else OprID = 0
			If Not IsDBNull(drSYS_Operators(COL_HR_SYS_OPERATORS_OPRNAME)) Then OprName = CStr(drSYS_Operators(COL_HR_SYS_OPERATORS_OPRNAME)) Else OprName = ""
			If Not IsDBNull(drSYS_Operators(COL_HR_SYS_OPERATORS_DESCRIPTION)) Then Description = CStr(drSYS_Operators(COL_HR_SYS_OPERATORS_DESCRIPTION)) Else Description = ""
			If Not IsDBNull(drSYS_Operators(COL_HR_SYS_OPERATORS_NUMERICOPR)) Then NumericOpr = CBool(drSYS_Operators(COL_HR_SYS_OPERATORS_NUMERICOPR)) Else NumericOpr = False
			If Not IsDBNull(drSYS_Operators(COL_HR_SYS_OPERATORS_STRINGOPR)) Then StringOpr = CBool(drSYS_Operators(COL_HR_SYS_OPERATORS_STRINGOPR)) Else StringOpr = False
			If Not IsDBNull(drSYS_Operators(COL_HR_SYS_OPERATORS_BOOLEANOPR)) Then BooleanOpr = CBool(drSYS_Operators(COL_HR_SYS_OPERATORS_BOOLEANOPR)) Else BooleanOpr = False
			If Not IsDBNull(drSYS_Operators(COL_HR_SYS_OPERATORS_DATETIMEOPR)) Then DateTimeOpr = CBool(drSYS_Operators(COL_HR_SYS_OPERATORS_DATETIMEOPR)) Else DateTimeOpr = False
			If Not IsDBNull(drSYS_Operators(COL_HR_SYS_OPERATORS_RELATIONOPR)) Then RelationOpr = CBool(drSYS_Operators(COL_HR_SYS_OPERATORS_RELATIONOPR)) Else RelationOpr = False
		Catch ex As Exception
			LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try

	End Sub

	''' <summary>
	''' Reads row _row of the grid by column key, with the same null fallbacks and
	''' partial-assignment behaviour as ImportFromDR.
	''' </summary>
	Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As C1FlexGrid)

		Try
			If Not IsDBNull(C1Grid(_row, COL_HR_SYS_OPERATORS_OPRID)) Then OprID = CInt(C1Grid(_row, COL_HR_SYS_OPERATORS_OPRID)) Else OprID = 0
			If Not IsDBNull(C1Grid(_row, COL_HR_SYS_OPERATORS_OPRNAME)) Then OprName = CStr(C1Grid(_row, COL_HR_SYS_OPERATORS_OPRNAME)) Else OprName = ""
			If Not IsDBNull(C1Grid(_row, COL_HR_SYS_OPERATORS_DESCRIPTION)) Then Description = CStr(C1Grid(_row, COL_HR_SYS_OPERATORS_DESCRIPTION)) Else Description = ""
			If Not IsDBNull(C1Grid(_row, COL_HR_SYS_OPERATORS_NUMERICOPR)) Then NumericOpr = CBool(C1Grid(_row, COL_HR_SYS_OPERATORS_NUMERICOPR)) Else NumericOpr = False
			If Not IsDBNull(C1Grid(_row, COL_HR_SYS_OPERATORS_STRINGOPR)) Then StringOpr = CBool(C1Grid(_row, COL_HR_SYS_OPERATORS_STRINGOPR)) Else StringOpr = False
			If Not IsDBNull(C1Grid(_row, COL_HR_SYS_OPERATORS_BOOLEANOPR)) Then BooleanOpr = CBool(C1Grid(_row, COL_HR_SYS_OPERATORS_BOOLEANOPR)) Else BooleanOpr = False
			If Not IsDBNull(C1Grid(_row, COL_HR_SYS_OPERATORS_DATETIMEOPR)) Then DateTimeOpr = CBool(C1Grid(_row, COL_HR_SYS_OPERATORS_DATETIMEOPR)) Else DateTimeOpr = False
			If Not IsDBNull(C1Grid(_row, COL_HR_SYS_OPERATORS_RELATIONOPR)) Then RelationOpr = CBool(C1Grid(_row, COL_HR_SYS_OPERATORS_RELATIONOPR)) Else RelationOpr = False
		Catch ex As Exception
			LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try

	End Sub

	''' <summary>
	''' Writes straight into the passed row, so a row that belongs to a DataTable is changed in
	''' place; ByRef is not needed for that.
	''' </summary>
	Public Sub ExportToDR(ByRef dr As DataRow)

		Try
			dr(COL_HR_SYS_OPERATORS_OPRID) = OprID
			dr(COL_HR_SYS_OPERATORS_OPRNAME) = OprName
			dr(COL_HR_SYS_OPERATORS_DESCRIPTION) = Description
			dr(COL_HR_SYS_OPERATORS_NUMERICOPR) = NumericOpr
			dr(COL_HR_SYS_OPERATORS_STRINGOPR) = StringOpr
			dr(COL_HR_SYS_OPERATORS_BOOLEANOPR) = BooleanOpr
			dr(COL_HR_SYS_OPERATORS_DATETIMEOPR) = DateTimeOpr
			dr(COL_HR_SYS_OPERATORS_RELATIONOPR) = RelationOpr
		Catch ex As Exception
			LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try

	End Sub

	''' <summary>
	''' Taking the grid as Object makes every indexer call late-bound, so any object with a (row,
	''' column) default indexer works, and failures surface only at run time inside the Try.
	''' </summary>
	Public Sub ExportToC1R(ByVal _row As Integer, ByRef C1Grid As Object)

		Try
			C1Grid(_row, COL_HR_SYS_OPERATORS_OPRID) = OprID
			C1Grid(_row, COL_HR_SYS_OPERATORS_OPRNAME) = OprName
			C1Grid(_row, COL_HR_SYS_OPERATORS_DESCRIPTION) = Description
			C1Grid(_row, COL_HR_SYS_OPERATORS_NUMERICOPR) = NumericOpr
			C1Grid(_row, COL_HR_SYS_OPERATORS_STRINGOPR) = StringOpr
			C1Grid(_row, COL_HR_SYS_OPERATORS_BOOLEANOPR) = BooleanOpr
			C1Grid(_row, COL_HR_SYS_OPERATORS_DATETIMEOPR) = DateTimeOpr
			C1Grid(_row, COL_HR_SYS_OPERATORS_RELATIONOPR) = RelationOpr
		Catch ex As Exception
			LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try

	End Sub

	''' <summary>
	''' Element order matches the constructor parameters: id, name, description, then the five
	''' flags.
	''' </summary>
	Public Function ToArrayList() As ArrayList

		Dim arr As ArrayList
		Try
			arr = New ArrayList
			arr.Add(OprID)
			arr.Add(OprName)
			arr.Add(Description)
			arr.Add(NumericOpr)
			arr.Add(StringOpr)
			arr.Add(BooleanOpr)
			arr.Add(DateTimeOpr)
			arr.Add(RelationOpr)
			Return arr
		Catch ex As Exception
			LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try
		' Reached only when building the list threw.
		Return Nothing

	End Function

#End Region

#Region "Reset Value"

	''' <summary>
	''' Resets through the properties, not the fields, so any logic later added to a setter also
	''' runs here.
	''' </summary>
	Public Sub ResetValue()

		Try
			OprID = 0
			OprName = ""
			Description = ""
			NumericOpr = False
			StringOpr = False
			BooleanOpr = False
			DateTimeOpr = False
			RelationOpr = False
		Catch ex As Exception
			LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try

	End Sub

#End Region

	''' <summary>
	''' Looks up oKeyValue in the key column of oDataSource and returns the matching DataRow, or
	''' Nothing when it is absent or the table is Nothing.
	''' </summary>
	Public Function SelectList(ByVal oOwner As Object, ByVal oSender As Object, ByRef oDataSource As DataTable, ByVal sResultColumns As String, ByVal sKeyColumn As String, Optional ByRef oKeyValue As String = "") As DataRow

		Dim rowFound As DataRow = Nothing
		Try
			' Result: dataview row
			Dim rowIndex As Integer = -1
			If oDataSource IsNot Nothing Then
				' Setting Sort is required before DefaultView.Find, which searches on the sort
				' column; this also reorders the table's shared default view for anything bound to
				' it.
				oDataSource.DefaultView.Sort = sKeyColumn
				' Find returns -1 when no row matches, which leaves rowFound as Nothing.
				rowIndex = oDataSource.DefaultView.Find(oKeyValue)
			End If

			If rowIndex >= 0 Then
				rowFound = oDataSource.DefaultView(rowIndex).Row
			End If

			' Set find result: return datarow, and keyvalue (if target key is different with postback key)
			'return: DataRow ; Output: oKeyValue
			TELDARA.CoreLib.Fx.SetResultInfo(oSender, rowFound, sResultColumns, sKeyColumn, oKeyValue)
		Catch ex As Exception
			LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
			Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try

		Return rowFound
	End Function


#Region "Load DataTable  From FormatConditions"

	''' <summary>
	''' Builds, but does not run, a SELECT on sys_Operators filtered by the id column, and returns
	''' an empty string when the input is empty.
	''' </summary>
	Function Load_Operators(ByVal strOprIds As String) As String
		Dim str As String
		Dim TeamListCompare As Boolean

		If strOprIds <> "" Then
			TeamListCompare = IsDBNull(strOprIds)
			If TeamListCompare.Equals(False) Then
				' Replace doubles each single quote so the value stays inside the quoted literal;
				' for example a'b becomes a''b.
				str = "SELECT   *" & _
									  " From sys_Operators" & _
									  " WHERE " & COL_HR_SYS_OPERATORS_OPRID & " = '" & Replace(strOprIds, "'", "''") & "' "
				Return str
			End If
		End If
		str = ""
		Return str

	End Function

	''' <summary>
	''' Runs the same kind of id-filtered SELECT directly and returns its table. Unlike the other
	''' methods, an exception here only yields Nothing, with no log entry or alert.
	''' </summary>
	Function Load_Operators_DT(ByVal strOprIds As String) As DataTable
		Dim StrValue As String = " SELECT    * " & _
				" FROM   sys_Operators WHERE OPRID = '" & Replace(strOprIds, "'", "''") & "' "

		Dim TeamListCompare As Boolean
		Dim dtOprTable As DataTable
		Try
			If strOprIds <> "" Then
				TeamListCompare = IsDBNull(strOprIds)
				If TeamListCompare.Equals(False) Then
					' Returns early, so the empty-string LoadTable call below is reached only when
					' strOprIds is empty.
					dtOprTable = Db.LoadTable(StrValue, False)
					Return dtOprTable
				End If
			End If
			dtOprTable = Db.LoadTable("", False)
		Catch ex As Exception
			dtOprTable = Nothing
		End Try
		Return dtOprTable

	End Function

#End Region

End Class
