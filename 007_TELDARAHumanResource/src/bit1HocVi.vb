' Holds one record with an integer key, a code and a name, and moves it to and from the database
' through Db calls whose SQL text and parameter names come from numbered lookups. Load and
' ImportFromDR fill the fields from a row, Insert, Update and Delete write them back and log the
' action through LogHelper, and Exist and ExistExID query by key. Methods that take an optional
' key fall back to the object's own ID_HVi when the argument is zero or negative. Each method logs
' any exception and shows an alert; the write methods then rethrow, while the read methods return
' a default.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Public Class bit1HocVi
    Private mID_HVi As Integer
    Private mMA_HVi As String
    Private mTEN_HVi As String

	''' <summary>
	''' Starts in the same empty state that ResetValue produces: key 0 and two empty strings.
	''' </summary>
	Public Sub New()
		mID_HVi = 0
		mMA_HVi = ""
		mTEN_HVi = ""
	End Sub

	Public Sub New(
                ByVal ID_HVi As Integer,
                ByVal MA_HVi As String,
                ByVal TEN_HVi As String
                )
		mID_HVi = ID_HVi
		mMA_HVi = MA_HVi
		mTEN_HVi = TEN_HVi
	End Sub
#Region " Public Properties "
#Region "Read/Write Properties"

	Public Property ID_HVi() As Integer
		Get
			Return mID_HVi
		End Get
		Set(ByVal Value As Integer)
			mID_HVi = Value
		End Set
	End Property
	Public Property MA_HVi() As String
		Get
			Return mMA_HVi
		End Get
		Set(ByVal Value As String)
			mMA_HVi = Value
		End Set
	End Property
	Public Property TEN_HVi() As String
		Get
			Return mTEN_HVi
		End Get
		Set(ByVal Value As String)
			mTEN_HVi = Value
		End Set
	End Property
#End Region
#End Region
#Region " Public Methods "
	''' <summary>
	''' Copies only the first returned row into the fields and clears them when no row comes back,
	''' so a caller can check ID_HVi = 0 after Load to detect a missing record.
	''' </summary>
	Public Sub Load(Optional ID_HVi As Integer = 0)
		Dim strSQL As String = GetSQLLoad(30020)
		Try
			Dim pParam(0) As DbParameter
			' IIf uses the argument only when it is positive; for example, Load(-1) on an object
			' whose ID_HVi is 7 queries key 7, and Load(5) queries key 5.
			pParam(0) = New DbParameter(GetSQL(30124), IIf(ID_HVi > 0, ID_HVi, Me.ID_HVi), False)
			Dim dtb As DataTable = Db.LoadTable(strSQL, pParam, False)
			If dtb.Rows.Count > 0 Then
				ImportFromDR(dtb.Rows(0))
			Else
				ResetValue()
			End If
		Catch ex As Exception
			Dim strMethodName As String = System.Reflection.MethodBase.GetCurrentMethod.Name
			LogService.Error(strMethodName, ex)
			Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try
	End Sub

	''' <summary>
	''' Returns Nothing when the query throws, because the exception is caught and dtb keeps its
	''' initial value.
	''' </summary>
	Public Function LoadTable() As DataTable
		Dim dtb As DataTable = Nothing
		Dim strSQL As String = GetSQLLoad(30142)
		Try
			dtb = Db.LoadTable(strSQL, False)
		Catch ex As Exception
			Dim strMethodName As String = System.Reflection.MethodBase.GetCurrentMethod.Name
			LogService.Error(strMethodName, ex)
			Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try
		Return dtb
	End Function

	Public Function Insert() As Integer
		Dim intID As Integer = 0
		Dim strSQL As String = GetSQLInsert(30196)
		Try
			Dim pParam(1) As DbParameter
			pParam(0) = New DbParameter(GetSQL(30338), MA_HVi, False)
			pParam(1) = New DbParameter(GetSQL(30356), TEN_HVi, False)
			' Insert returns the value that Db.Execute gives back here; the new key is obtained
			' separately on the next line.
			intID = Db.Execute(strSQL, pParam, False)
			' Reads the new key with a second scalar query right after the insert and stores it on
			' the object, so the log entry and any later Update or Delete use that key.
			ID_HVi = CInt(Db.ExecuteScalar(GetSQL(16842), False))
			LogHelper.SaveToDB(21, GetSQL(30376) & ID_HVi.ToString, "", "", "", "")
		Catch ex As Exception
			Dim strMethodName As String = System.Reflection.MethodBase.GetCurrentMethod.Name
			LogService.Error(strMethodName, ex)
			Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
			' Only the message is carried into the new exception, so the caller still sees the
			' failure after the alert, but without the original exception's stack trace.
			Throw New Exception(ex.Message)
		End Try
		Return intID
	End Function

	''' <summary>
	''' Targets the row by Me.ID_HVi, so the object must already hold a loaded or inserted key
	''' before this is called.
	''' </summary>
	Public Function Update() As Integer
		Dim intID As Integer = 0
		Dim strSQL As String = GetSQLUpdate(30428)
		Try
			Dim pParam(2) As DbParameter
			pParam(0) = New DbParameter(GetSQL(30124), Me.ID_HVi, False)
			pParam(1) = New DbParameter(GetSQL(30338), MA_HVi, False)
			pParam(2) = New DbParameter(GetSQL(30356), TEN_HVi, False)
			intID = Db.Execute(strSQL, pParam, False)
			LogHelper.SaveToDB(31, GetSQL(30606) & ID_HVi.ToString, "", "", "", "")
		Catch ex As Exception
			Dim strMethodName As String = System.Reflection.MethodBase.GetCurrentMethod.Name
			LogService.Error(strMethodName, ex)
			Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
			Throw New Exception(ex.Message)
		End Try
		Return intID
	End Function

	Public Function Delete(Optional ID_HVi As Integer = 0) As Integer
		Dim intID As Integer = 0
		Dim strSQL As String = GetSQLDelete(30648)
		Try
			Dim pParam(0) As DbParameter
			pParam(0) = New DbParameter(GetSQL(30124), IIf(ID_HVi > 0, ID_HVi, Me.ID_HVi), False)
			intID = Db.Execute(strSQL, pParam, False)
			' Applies the same fallback again, so the log text records the key that was sent to
			' the delete.
			LogHelper.SaveToDB(40, GetSQL(30748) & IIf(ID_HVi > 0, ID_HVi, Me.ID_HVi).ToString, "", "", "", "")
		Catch ex As Exception
			Dim strMethodName As String = System.Reflection.MethodBase.GetCurrentMethod.Name
			LogService.Error(strMethodName, ex)
			Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
			Throw New Exception(ex.Message)
		End Try
		Return intID
	End Function

	''' <summary>
	''' Returns True only when the scalar result converts to a positive integer; a zero result, or
	''' any exception during the query or the conversion, ends in False.
	''' </summary>
	Public Function Exist(Optional ID_HVi As Integer = 0) As Boolean
		Dim intID As Integer
		Dim strSQL As String = GetSQLCheckExist(30790)
		Try
			Dim pParam(0) As DbParameter
			pParam(0) = New DbParameter(GetSQL(30124), IIf(ID_HVi > 0, ID_HVi, Me.ID_HVi), False)
			intID = CInt(Db.ExecuteScalar(strSQL, pParam, False))
			If intID > 0 Then
				Return True
			End If
		Catch ex As Exception
			Dim strMethodName As String = System.Reflection.MethodBase.GetCurrentMethod.Name
			LogService.Error(strMethodName, ex)
			Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try
		Return False
	End Function

	Public Function ExistExID(Optional ID_HVi As Integer = 0, Optional ExID_HVi As Integer = 0) As Boolean
		Dim intID As Integer
		Dim strSQL As String = GetSQLCheckExistExID(30908)
		Try
			Dim pParam(1) As DbParameter
			pParam(0) = New DbParameter(GetSQL(30124), IIf(ID_HVi > 0, ID_HVi, Me.ID_HVi), False)
			' The second key also falls back to Me.ID_HVi, so when both arguments are zero, both
			' parameters carry the same value.
			pParam(1) = New DbParameter(GetSQL(30124), IIf(ExID_HVi > 0, ExID_HVi, Me.ID_HVi), False)
			intID = CInt(Db.ExecuteScalar(strSQL, pParam, False))
			If intID > 0 Then
				Return True
			End If
		Catch ex As Exception
			Dim strMethodName As String = System.Reflection.MethodBase.GetCurrentMethod.Name
			LogService.Error(strMethodName, ex)
			Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try
		Return False
	End Function

	''' <summary>
	''' Reads each column by its looked-up name and maps DBNull to 0 or an empty string, matching
	''' ResetValue's defaults. If an exception occurs part way through, the fields already assigned
	''' keep their new values.
	''' </summary>
	Public Sub ImportFromDR(ByVal drbit1HocVi As DataRow)
		Try
			If Not IsDBNull(drbit1HocVi(GetSQL(31074))) Then
				Me.ID_HVi = CInt(drbit1HocVi(GetSQL(31074)))
			Else
				Me.ID_HVi = 0
			End If
			If Not IsDBNull(drbit1HocVi(GetSQL(31090))) Then
				Me.MA_HVi = CStr(drbit1HocVi(GetSQL(31090)))
			Else
				Me.MA_HVi = ""
			End If
			If Not IsDBNull(drbit1HocVi(GetSQL(31106))) Then
				Me.TEN_HVi = CStr(drbit1HocVi(GetSQL(31106)))
			Else
				Me.TEN_HVi = ""
			End If

		Catch ex As Exception
			Dim strMethodName As String = System.Reflection.MethodBase.GetCurrentMethod.Name
			LogService.Error(strMethodName, ex)
			Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try
	End Sub

	''' <summary>
	''' Load calls this when its query returns no row, leaving the object in the same state as a
	''' newly constructed one.
	''' </summary>
	Public Sub ResetValue()
		Try
			Me.ID_HVi = 0
			Me.MA_HVi = ""
			Me.TEN_HVi = ""

		Catch ex As Exception
			Dim strMethodName As String = System.Reflection.MethodBase.GetCurrentMethod.Name
			LogService.Error(strMethodName, ex)
			Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try
	End Sub

#End Region
End Class
