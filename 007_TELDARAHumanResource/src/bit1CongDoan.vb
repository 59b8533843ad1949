' Holds one record of three values, a numeric ID_CD, a code MA_CD and a name TEN_CD, and moves it
' between stored procedures, DataRows and C1FlexGrid rows. Load fills the object from the first
' row its procedure returns and calls ResetValue when none comes back. Insert, Update and Delete
' send the current fields and then record the affected ID through LogHelper.SaveToDB. Load, Delete
' and Exist treat an ID argument of zero or less as a request to use the object's own ID_CD. Each
' method logs an exception and shows an alert; Insert, Update and Delete then rethrow, while the
' other methods return False or Nothing, or keep whatever fields were already set.
Imports TELDARA.CoreLib
Imports System.Windows.Forms
Imports TELDARA.LogManager
Imports C1.Win.C1FlexGrid
Imports TELDARA.Controls
Imports TELDARA.ExcelHelper
Imports C1.C1Excel
Imports System.Xml.Serialization
Imports System.Data.OleDb
Imports TELDARA.Report.Common

Public Class bit1CongDoan
#Region "Members"
    ''' <summary>
    ''' Zero is the empty value set by the default constructor, ResetValue and a DBNull import;
    ''' Insert overwrites it with the value the insert procedure returns.
    ''' </summary>
    Private _ID_CD As Integer
    Private _MA_CD As String
    Private _TEN_CD As String
#End Region

#Region "Constructors"
    Public Sub New()
        _ID_CD = 0
        _MA_CD = ""
        _TEN_CD = ""
    End Sub

    ''' <summary>
    ''' The parameters shadow the fields of the same names, so Me. is needed to reach the fields.
    ''' </summary>
    Public Sub New(ByVal _ID_CD As Integer, ByVal _MA_CD As String, ByVal _TEN_CD As String)
        Me._ID_CD = _ID_CD
        Me._MA_CD = _MA_CD
        Me._TEN_CD = _TEN_CD
    End Sub

    Public Property ID_CD() As Integer
        Get
            Return _ID_CD
        End Get
        Set(ByVal Value As Integer)
            _ID_CD = Value
        End Set
    End Property

    Public Property MA_CD() As String
        Get
            Return _MA_CD
        End Get
        Set(ByVal Value As String)
            _MA_CD = Value
        End Set
    End Property

    Public Property TEN_CD() As String
        Get
            Return _TEN_CD
        End Get
        Set(ByVal Value As String)
            _TEN_CD = Value
        End Set
    End Property
#End Region

#Region "Methods"
    ''' <summary>
    ''' Inside this method _ID_CD is the parameter, not the field. Load(5) queries ID 5, while
    ''' Load() on an object whose ID_CD is 3 queries 3.
    ''' </summary>
    Public Sub Load(Optional ByVal _ID_CD As Integer = 0)
        Dim sSQL As String = "spd_bit1CongDoan_Load"

        Try
            Dim parameters(0) As DbParameter
            parameters(0) = New DbParameter("@ID_CD", IIf(_ID_CD > 0, _ID_CD, Me.ID_CD), False)
            Dim dt As DataTable = TELDARA.CoreLib.Db.LoadTable(sSQL, parameters, False)
            ' Only the first row is read. If the procedure returns no row, all three fields go
            ' back to their defaults rather than keeping stale values.
            If dt.Rows.Count > 0 Then
                Me.ImportFromDR(dt.Rows(0))
            Else
                Me.ResetValue()
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
	
	''' <summary>
	''' Returns Nothing when the call fails, so callers must check the result before using it.
	''' </summary>
	Public Function LoadTable() As DataTable
		Dim sSQL As String
		Dim dt As DataTable
		LoadTable = Nothing
		sSQL = "spd_bit1CongDoan_LoadTable"
		dt = Nothing
		Try
			dt = Db.LoadTable(sSQL, False)
		Catch ex As Exception
			LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try
		Return dt
	End Function

	''' <summary>
	''' The insert procedure gets only the code and name. Its scalar result is stored as the new
	''' ID_CD, and the function then returns 1 whatever that ID was.
	''' </summary>
	Public Function Insert() As Integer
		Dim sSQL As String
		Insert = 0
		sSQL = "spd_bit1CongDoan_Insert"
		Try
			Dim parameters(1) As DbParameter
			parameters(0) = New DbParameter("@MA_CD", Me.MA_CD, False)
			parameters(1) = New DbParameter("@TEN_CD", Me.TEN_CD, False)
			Insert = CInt(TELDARA.CoreLib.Db.ExecuteScalar(sSQL, parameters, False))
			Me.ID_CD = Insert
			Insert = 1
			LogHelper.SaveToDB(21, "" & Me.ID_CD.ToString(), "", "", "", "")
		Catch ex As Exception
			LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
			' The exception is rethrown as a plain Exception with the same message, so callers
			' only learn that the call failed, after the user has already seen the alert.
			Throw New Exception(ex.Message)
		End Try
    End Function

    ''' <summary>
    ''' Returns whatever Db.Execute reports for the update procedure and relies on ID_CD already
    ''' holding the target record's ID.
    ''' </summary>
    Public Function Update() As Integer
        Dim sSQL As String = "spd_bit1CongDoan_Update"

        Update = 0
        Try
            Dim parameters(2) As DbParameter
            parameters(0) = New DbParameter("@ID_CD", Me.ID_CD, False)
            parameters(1) = New DbParameter("@MA_CD", Me.MA_CD, False)
            parameters(2) = New DbParameter("@TEN_CD", Me.TEN_CD, False)
            Update = TELDARA.CoreLib.Db.Execute(sSQL, parameters, False)
            LogHelper.SaveToDB(31, "" & Me.ID_CD.ToString(), "", "", "", "")
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' The same zero-or-less fallback to Me.ID_CD is used for both the procedure argument and the
    ''' log entry, so the two always name the same ID.
    ''' </summary>
    Public Function Delete(Optional ByVal _ID_CD As Integer = 0) As Integer
        Dim sSQL As String = "spd_bit1CongDoan_Delete"

        Delete = 0
        Try
            Dim parameters(0) As DbParameter
            parameters(0) = New DbParameter("@ID_CD", IIf(_ID_CD > 0, _ID_CD, Me.ID_CD), False)
            Delete = TELDARA.CoreLib.Db.Execute(sSQL, parameters, False)
            LogHelper.SaveToDB(40, "" & IIf(_ID_CD > 0, _ID_CD, Me.ID_CD).ToString(), "", "", "", "")
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Exist is set only when the scalar is above zero; otherwise the function keeps its default
    ''' False. A scalar that CInt cannot convert lands in the Catch and also yields False.
    ''' </summary>
    Public Function Exist(Optional ByVal _ID_CD As Integer = 0) As Boolean
        Dim sSQL As String = "spd_bit1CongDoan_Exist"
        Try
            Dim parameters(0) As DbParameter
            parameters(0) = New DbParameter("@ID_CD", IIf(_ID_CD > 0, _ID_CD, Me.ID_CD), False)
            If CInt(TELDARA.CoreLib.Db.ExecuteScalar(sSQL, parameters, False)) > 0 Then
                Exist = True
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Unlike Exist, the argument is passed as given with no fallback to Me.ID_CD, so calling it
    ''' without an argument sends 0.
    ''' </summary>
    Public Function ExistExID(Optional ByVal ExID_CD As Integer = 0) As Boolean
        Dim sSQL As String
        Try
            sSQL = "spd_bit1CongDoan_ExistExID"
            Dim parameters(0) As DbParameter
            parameters(0) = New DbParameter("@ID_CD", ExID_CD, False)
            If CInt(TELDARA.CoreLib.Db.ExecuteScalar(sSQL, parameters, False)) > 0 Then
                ExistExID = True
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' DBNull columns map to the same defaults ResetValue uses. If one column is missing, the
    ''' columns read before it keep their new values and the rest keep their old ones.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drbit1CongDoan As DataRow)
        Try
            If IsDBNull(drbit1CongDoan("ID_CD")) Then
                Me.ID_CD = 0
            Else
                Me.ID_CD = drbit1CongDoan("ID_CD")
            End If

            If IsDBNull(drbit1CongDoan("MA_CD")) Then
                Me.MA_CD = ""
            Else
                Me.MA_CD = drbit1CongDoan("MA_CD")
            End If

            If IsDBNull(drbit1CongDoan("TEN_CD")) Then
                Me.TEN_CD = ""
            Else
                Me.TEN_CD = drbit1CongDoan("TEN_CD")
            End If

        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the given grid row by column name, with the same DBNull defaults and the same
    ''' partial-update behaviour as ImportFromDR.
    ''' </summary>
    Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            If IsDBNull(C1Grid(_row, "ID_CD")) Then
                Me.ID_CD = 0
            Else
                Me.ID_CD = C1Grid(_row, "ID_CD")
            End If

            If IsDBNull(C1Grid(_row, "MA_CD")) Then
                Me.MA_CD = ""
            Else
                Me.MA_CD = C1Grid(_row, "MA_CD")
            End If

            If IsDBNull(C1Grid(_row, "TEN_CD")) Then
                Me.TEN_CD = ""
            Else
                Me.TEN_CD = C1Grid(_row, "TEN_CD")
            End If

        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Only column values are written, so the caller's row must already have ID_CD, MA_CD and
    ''' TEN_CD columns.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            dr("ID_CD") = Me.ID_CD
            dr("MA_CD") = Me.MA_CD
            dr("TEN_CD") = Me.TEN_CD
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Writes into an existing grid row by column name. The row must already exist, since
    ''' out-of-range indexes end in the Catch.
    ''' </summary>
    Public Sub ExportToC1R(ByVal _row As Integer, ByRef C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            C1Grid(_row, "ID_CD") = Me.ID_CD
            C1Grid(_row, "MA_CD") = Me.MA_CD
            C1Grid(_row, "TEN_CD") = Me.TEN_CD
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' The list order is ID_CD, MA_CD, TEN_CD.
    ''' </summary>
    Public Function ToArrayList() As ArrayList
        Try
            Dim _list As New ArrayList
            _list.Add(Me.ID_CD)
            _list.Add(Me.MA_CD)
            _list.Add(Me.TEN_CD)
            Return _list
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Restores the same values as the default constructor. Load calls it when no row is found.
    ''' </summary>
    Public Sub ResetValue()
        Try
            Me.ID_CD = 0
            Me.MA_CD = ""
            Me.TEN_CD = ""
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a command string rather than using DbParameter. Quotes in the code are doubled so the
    ''' value stays inside one string literal. For example, MA_CD "A'B" with ID_CD 7 gives
    ''' "spd_bit1CongDoan_Exist_Code 'A''B', 7".
    ''' </summary>
    Public Function Exist_MACD(Optional ByVal MA_CD As String = "", Optional ByVal ID_CD As Integer = 0) As Boolean
        Dim sSQL As String
        sSQL = "spd_bit1CongDoan_Exist_Code '" & Replace(MA_CD, "'", "''") & "'"
        Try
            ' The ID argument is appended only when it is positive, so the procedure receives just
            ' the code when ID_CD is 0.
            If ID_CD > 0 Then
                sSQL = sSQL & ", " & ID_CD
            End If
            If CInt(TELDARA.CoreLib.Db.ExecuteScalar(sSQL, False)) > 0 Then
                Exist_MACD = True
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Return False
        End Try
    End Function
#End Region

End Class
