' Maps one row of LST_HRM_BHXH, keyed by ID_DT, onto an object with two code strings and three
' dates. It runs the table's select, insert, update and delete SQL through CoreLib.Db with named
' parameters. Load and ImportFromDR fill the properties from the database, and Insert and Update
' write the current property values back, so the properties must be set first. Load, Exist and
' Delete take an optional ID and fall back to the object's own ID_DT. Reading methods log, alert
' and swallow errors, while writing methods log, alert and then rethrow.
Imports System.Reflection

Public Class lstBH_CLS
	''' <summary>
	''' The empty state uses 0, empty strings and Nothing. For a DateTime, Nothing is
	''' DateTime.MinValue, not a null. ResetValue and ImportFromDR use the same defaults.
	''' </summary>
	Sub New()
		_ID_DT = 0
		_MA_BHXH = ""
		_NGAY_BHXH = Nothing
		_MA_BHYT = ""
		_NGAY_BHYT = Nothing
		_NGAY_VAO_CTY = Nothing
	End Sub
	''' <summary>
	''' Copies each argument into its backing field with no checks, so empty codes and default dates
	''' are kept as given.
	''' </summary>
	Sub New(ByVal ID_DT As Int32, ByVal MA_BHXH As String, ByVal NGAY_BHXH As DateTime, ByVal MA_BHYT As String, ByVal NGAY_BHYT As DateTime, ByVal NGAY_VAO_CTY As DateTime)
		_ID_DT = ID_DT
		_MA_BHXH = MA_BHXH
		_NGAY_BHXH = NGAY_BHXH
		_MA_BHYT = MA_BHYT
		_NGAY_BHYT = NGAY_BHYT
		_NGAY_VAO_CTY = NGAY_VAO_CTY
	End Sub
	Private _ID_DT As Integer
	Public Property ID_DT() As Integer
		Get
			Return _ID_DT
		End Get
		Set(ByVal value As Integer)
			_ID_DT = value
		End Set
	End Property
	Private _MA_BHXH As String
	Public Property MA_BHXH() As String
		Get
			Return _MA_BHXH
		End Get
		Set(ByVal value As String)
			_MA_BHXH = value
		End Set
	End Property
	Private _NGAY_BHXH As DateTime
	Public Property NGAY_BHXH() As DateTime
		Get
			Return _NGAY_BHXH
		End Get
		Set(ByVal value As DateTime)
			_NGAY_BHXH = value
		End Set
	End Property
	Private _MA_BHYT As String
	Public Property MA_BHYT() As String
		Get
			Return _MA_BHYT
		End Get
		Set(ByVal value As String)
			_MA_BHYT = value
		End Set
	End Property
	Private _NGAY_BHYT As DateTime
	Public Property NGAY_BHYT() As DateTime
		Get
			Return _NGAY_BHYT
		End Get
		Set(ByVal value As DateTime)
			_NGAY_BHYT = value
		End Set
	End Property
	Private _NGAY_VAO_CTY As DateTime
	Public Property NGAY_VAO_CTY() As DateTime
		Get
			Return _NGAY_VAO_CTY
		End Get
		Set(ByVal value As DateTime)
			_NGAY_VAO_CTY = value
		End Set
	End Property

	''' <summary>
	''' Reads the single row for the chosen ID into this object. If no row exists, every field is
	''' reset, including ID_DT, which then becomes 0.
	''' </summary>
	Public Sub Load(Optional ByVal ID_DT As Integer=0)
		Dim mv_DT As DataTable
		Dim sSQL As String = "SELECT * FROM LST_HRM_BHXH WHERE ID_DT= @ID_DT"
        Try
            Dim args(0) As CoreLib.DbParameter
            ' IIf picks the argument only when it is above 0, otherwise the object's ID_DT. For
            ' example, Load() with ID_DT 7 queries 7, and Load(12) queries 12. A negative argument
            ' also falls back to ID_DT.
            args(0) = New CoreLib.DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            mv_DT = CoreLib.Db.LoadTable(sSQL, args, False)
            ' Only the first row is imported, even if several rows share the ID.
            If mv_DT.Rows.Count > 0 Then
                ImportFromDR(mv_DT.Rows(0))
            Else
                ' Clearing here means a later Update() or Delete() with no argument targets ID 0
                ' rather than the ID that was looked up.
                ResetValue()
            End If
        Catch ex As Exception
            LogManager.LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
	End Sub
	''' <summary>
	''' Returns the whole table. On an error the exception is logged and alerted, and the method
	''' returns Nothing, so callers must check for Nothing before using the rows.
	''' </summary>
	Public Function LoadTable() As DataTable
		Dim sSQL As String = "SELECT * FROM LST_HRM_BHXH"
		Dim mv_DT As DataTable = Nothing
        Try
            mv_DT = CoreLib.Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogManager.LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return mv_DT
	End Function

	''' <summary>
	''' Writes all six properties as a new row. The result is whatever CoreLib.Db.Execute returns.
	''' </summary>
	Public Function Insert() As Int32
		Dim _result As Integer = 0
        Dim sSQL As String = "INSERT INTO LST_HRM_BHXH(ID_DT, MA_BHXH, NGAY_BHXH, MA_BHYT, NGAY_BHYT, NGAY_VAO_CTY) " & _
            "VALUES(@ID_DT, @MA_BHXH, @NGAY_BHXH, @MA_BHYT, @NGAY_BHYT, @NGAY_VAO_CTY)"
        Try
            Dim args(5) As CoreLib.DbParameter
            args(0) = New CoreLib.DbParameter("@ID_DT", Me.ID_DT, False)
            args(1) = New CoreLib.DbParameter("@MA_BHXH", Me.MA_BHXH, False)
            args(2) = New CoreLib.DbParameter("@NGAY_BHXH", Me.NGAY_BHXH, False)
            args(3) = New CoreLib.DbParameter("@MA_BHYT", Me.MA_BHYT, False)
            args(4) = New CoreLib.DbParameter("@NGAY_BHYT", Me.NGAY_BHYT, False)
            args(5) = New CoreLib.DbParameter("@NGAY_VAO_CTY", Me.NGAY_VAO_CTY, False)
            _result = CoreLib.Db.Execute(sSQL, args, False)
            ' The audit entry is written only after Execute returns without throwing.
            CoreLib.LogHelper.SaveToDB(21, "HRM_BHXH: " & Me.ID_DT, "", "", "", "")
        Catch ex As Exception
            LogManager.LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' The rethrown exception carries only the original message, so callers lose the
            ' original type and stack trace but still see the failure.
            Throw New Exception(ex.Message)
        End Try

        Return _result
	End Function
	''' <summary>
	''' ID_DT appears only in the WHERE clause, so Update can change the other five columns but
	''' never the key. To move a record to another ID, delete it and insert it again.
	''' </summary>
	Public Function Update() As Int32
		Dim _result As Integer = 0
        Dim sSQL As String = "UPDATE LST_HRM_BHXH SET MA_BHXH=@MA_BHXH, NGAY_BHXH=@NGAY_BHXH, " & _
            "MA_BHYT=@MA_BHYT, NGAY_BHYT=@NGAY_BHYT, NGAY_VAO_CTY=@NGAY_VAO_CTY WHERE ID_DT =@ID_DT"
        Try
            Dim args(5) As CoreLib.DbParameter
            args(0) = New CoreLib.DbParameter("@ID_DT", Me.ID_DT, False)
            args(1) = New CoreLib.DbParameter("@MA_BHXH", Me.MA_BHXH, False)
            args(2) = New CoreLib.DbParameter("@NGAY_BHXH", Me.NGAY_BHXH, False)
            args(3) = New CoreLib.DbParameter("@MA_BHYT", Me.MA_BHYT, False)
            args(4) = New CoreLib.DbParameter("@NGAY_BHYT", Me.NGAY_BHYT, False)
            args(5) = New CoreLib.DbParameter("@NGAY_VAO_CTY", Me.NGAY_VAO_CTY, False)
            _result = CoreLib.Db.Execute(sSQL, args, False)
            ' Audit logging follows the same order as Insert, after a successful Execute and with
            ' a different code.
            CoreLib.LogHelper.SaveToDB(31, "HRM_BHXH: " & Me.ID_DT, "", "", "", "")
        Catch ex As Exception
            LogManager.LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try

        Return _result
	End Function
	''' <summary>
	''' Uses the same ID fallback as Load: an argument of 0 or less means the object's own ID_DT.
	''' The object's properties are left unchanged after the row is deleted.
	''' </summary>
	Public Function Delete(Optional ByVal ID_DT As Integer=0) As Int32
		Dim _result As Integer = 0
        Dim sSQL As String = "DELETE LST_HRM_BHXH WHERE ID_DT= @ID_DT"
        Try
            Dim args(0) As CoreLib.DbParameter
            args(0) = New CoreLib.DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            _result = CoreLib.Db.Execute(sSQL, args, False)
            ' Recomputes the same IIf choice so the audit entry names the ID that was actually
            ' deleted. CInt is needed because IIf returns Object.
            CoreLib.LogHelper.SaveToDB(40, "HRM_BHXH: " & CInt(IIf(ID_DT > 0, ID_DT, Me.ID_DT)), "", "", "", "")
        Catch ex As Exception
            LogManager.LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return _result
	End Function
	''' <summary>
	''' Returns True only when ExecuteScalar's result converts to an integer above 0. An exception,
	''' or a result of 0 or less, gives False.
	''' </summary>
	Public Function Exist(Optional ByVal ID_DT As Integer=0) As Boolean
		Dim sSQL As String = "SELECT * FROM LST_HRM_BHXH WHERE ID_DT= @ID_DT"
        Try
            Dim args(0) As CoreLib.DbParameter
            args(0) = New CoreLib.DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            ' CInt of Nothing is 0, so a query that returns no row ends in the False path rather
            ' than throwing.
            If CInt(CoreLib.Db.ExecuteScalar(sSQL, args, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogManager.LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
	End Function
	''' <summary>
	''' Each column is read by name. A DBNull value becomes 0, an empty string or Nothing, matching
	''' ResetValue. If a column is missing from the row, the exception is caught, and the fields
	''' assigned before that point keep their new values.
	''' </summary>
	Public Sub ImportFromDR(ByVal drLST_HRM_BHXH As DataRow)
        Try
            If IsDBNull(drLST_HRM_BHXH("ID_DT")) = False Then
                Me.ID_DT = CInt(drLST_HRM_BHXH("ID_DT"))
            Else
                Me.ID_DT = 0
            End If
            If IsDBNull(drLST_HRM_BHXH("MA_BHXH")) = False Then
                Me.MA_BHXH = CStr(drLST_HRM_BHXH("MA_BHXH"))
            Else
                Me.MA_BHXH = ""
            End If
            If IsDBNull(drLST_HRM_BHXH("NGAY_BHXH")) = False Then
                Me.NGAY_BHXH = CDate(drLST_HRM_BHXH("NGAY_BHXH"))
            Else
                Me.NGAY_BHXH = Nothing
            End If
            If IsDBNull(drLST_HRM_BHXH("MA_BHYT")) = False Then
                Me.MA_BHYT = CStr(drLST_HRM_BHXH("MA_BHYT"))
            Else
                Me.MA_BHYT = ""
            End If
            If IsDBNull(drLST_HRM_BHXH("NGAY_BHYT")) = False Then
                Me.NGAY_BHYT = CDate(drLST_HRM_BHXH("NGAY_BHYT"))
            Else
                Me.NGAY_BHYT = Nothing
            End If
            If IsDBNull(drLST_HRM_BHXH("NGAY_VAO_CTY")) = False Then
                Me.NGAY_VAO_CTY = CDate(drLST_HRM_BHXH("NGAY_VAO_CTY"))
            Else
                Me.NGAY_VAO_CTY = Nothing
            End If
        Catch ex As Exception
            LogManager.LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

	End Sub

	''' <summary>
	''' Restores the same defaults as the parameterless constructor, so a reset object cannot be
	''' told apart from a freshly built one.
	''' </summary>
	Public Sub ResetValue()
        Try
            Me.ID_DT = 0
            Me.MA_BHXH = ""
            Me.NGAY_BHXH = Nothing
            Me.MA_BHYT = ""
            Me.NGAY_BHYT = Nothing
            Me.NGAY_VAO_CTY = Nothing
        Catch ex As Exception
            LogManager.LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
	End Sub
End Class
