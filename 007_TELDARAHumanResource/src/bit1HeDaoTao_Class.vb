' Holds one record (ID_HDTAO, MA_HDTAO, TEN_HDTAO) and moves it to and from the database through
' stored procedures named HRM_bit1HeDaoTao_*. Load fills the instance from the first returned row
' or clears it through ResetValue. Insert, Update and Delete send the current field values and
' write an audit entry through LogHelper.SaveToDB. Exist and ExistExID return true when the count
' they get back is above zero. Methods with an optional ID use the instance's ID_HDTAO when the
' argument is zero or negative. Every database method logs and alerts on failure, but only Insert,
' Update and Delete rethrow.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager

Public Class bit1HeDaoTao_Class
    Private _ID_HDTAO As Integer
    Private _MA_HDTAO As String
    Private _TEN_HDTAO As String


    ''' <summary>
    ''' Starts in the same state ResetValue produces. With ID 0, the optional-ID methods send 0
    ''' unless they are given a positive argument.
    ''' </summary>
    Public Sub New()

        _MA_HDTAO = ""
        _TEN_HDTAO = ""
        _ID_HDTAO = 0
    End Sub

    ''' <summary>
    ''' Only sets the fields; nothing is read or checked against the database, so the values can be
    ''' used directly by Update or Delete.
    ''' </summary>
    Public Sub New(ID_HDTAO As Integer, MA_HDTAO As String, TEN_HDTAO As String)
        Me._ID_HDTAO = ID_HDTAO
        Me._MA_HDTAO = MA_HDTAO
        Me._TEN_HDTAO = TEN_HDTAO
    End Sub

    Public Property ID_HDTAO() As Integer
        Get
            Return _ID_HDTAO
        End Get
        Set(value As Integer)
            _ID_HDTAO = value
        End Set
    End Property

    Public Property MA_HDTAO() As String
        Get
            Return _MA_HDTAO
        End Get
        Set(ByVal value As String)
            _MA_HDTAO = value
        End Set
    End Property

    Public Property TEN_HDTAO() As String
        Get
            Return _TEN_HDTAO
        End Get
        Set(ByVal value As String)
            _TEN_HDTAO = value
        End Set
    End Property


    Public Sub Load(Optional ID_HDTAO As Integer = 0)
        Dim sql As String
        Dim tbl As DataTable
        sql = "HRM_bit1HeDaoTao_Load"
        Try
            Dim dbParameters As DbParameter() = New DbParameter(0) {}
            ' A positive argument wins over the instance ID: Load(7) sends 7, while Load() or
            ' Load(-3) sends Me.ID_HDTAO.
            dbParameters(0) = New DbParameter("@ID_HDTAO", IIf(ID_HDTAO > 0, ID_HDTAO, Me.ID_HDTAO))
            tbl = Db.LoadTable(sql, dbParameters)

            'neu ko co tra ve tat ca bang rong
            If tbl.Rows.Count > 0 Then
                ' Only the first row is copied; any further rows are ignored.
                Dim dr As DataRow = tbl.Rows(0)
                ImportFromDR(dr)
            Else
                ' With no matching row, every field is cleared, so ID_HDTAO becomes 0 for later
                ' calls made without an argument.
                ResetValue()
            End If

        Catch ex As Exception
            ' The error is not rethrown, so the fields keep whatever values they held before the
            ' call.
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    Public Function LoadTable() As DataTable
        Dim sql As String
        Dim tbl As DataTable

        sql = "HRM_bit1HeDaoTao_Load"

        tbl = Nothing
        Try
            ' Uses the same procedure as Load but passes no parameters. Returns Nothing on
            ' failure, so callers must check for Nothing before reading rows.
            tbl = Db.LoadTable(sql)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Return tbl
    End Function

    Public Function Insert() As Integer
        Dim result As Integer
        Dim sql As String
        result = 0
        sql = "HRM_bit1HeDaoTao_Insert"
        Try
            Dim dbParameters As DbParameter() = New DbParameter(1) {}
            dbParameters(0) = New DbParameter("@MA_HDTAO", MA_HDTAO)
            dbParameters(1) = New DbParameter("@TEN_HDTAO", TEN_HDTAO)
            result = Db.Execute(sql, dbParameters)
            ' Reads the new key in a separate call and stores it in ID_HDTAO, so a following
            ' Update or Delete with no argument targets the inserted row.
            ID_HDTAO = CInt(Db.ExecuteScalar("SELECT @@IDENTITY"))
            ' Audit code 21. The text is joined with no separator, so ID 15 gives "Insert Trình độ
            ' học vấnID=15".
            LogHelper.SaveToDB(21, "Insert Trình độ học vấn" & "ID=" & ID_HDTAO.ToString)

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' The new exception carries only the message text, so the caller still sees the
            ' failure after the alert, but without the original stack trace.
            Throw New Exception(ex.Message)
        End Try
        Return result
    End Function

    Public Function Update() As Integer
        Dim result As Integer
        Dim sql As String
        result = 0
        sql = "HRM_bit1HeDaoTao_Update"
        Try
            Dim dbParameters As DbParameter() = New DbParameter(2) {}

            ' Update has no ID argument, so ID_HDTAO must be set or loaded first; it is sent
            ' together with the current code and name.
            dbParameters(0) = New DbParameter("@ID_HDTAO", ID_HDTAO)
            dbParameters(1) = New DbParameter("@MA_HDTAO", MA_HDTAO)
            dbParameters(2) = New DbParameter("@TEN_HDTAO", TEN_HDTAO)

            result = Db.Execute(sql, dbParameters)
            LogHelper.SaveToDB(31, "Update Trình độ học vấn" & "ID=" & ID_HDTAO.ToString)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' With instance ID 9, Delete(5) removes record 5 and Delete() removes record 9. The instance
    ''' fields are not cleared afterwards.
    ''' </summary>
    Public Function Delete(Optional ID_HDTAO As Integer = 0) As Integer
        Dim result As Integer
        Dim sql As String
        result = 0

        sql = "HRM_bit1HeDaoTao_Delete"
        Try
            Dim dbParameters As DbParameter() = New DbParameter(0) {}
            dbParameters(0) = New DbParameter("@ID_HDTAO", IIf(ID_HDTAO > 0, ID_HDTAO, Me.ID_HDTAO))
            result = Db.Execute(sql, dbParameters)
            ' Repeats the same ID choice so the audit text (code 40) names the record that was
            ' actually deleted.
            LogHelper.SaveToDB(40, "Delete Trình độ học vấn" & "ID=" & IIf(ID_HDTAO > 0, ID_HDTAO, Me.ID_HDTAO).ToString)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return result
    End Function

    Public Function Exist(Optional ID_HDTAO As Integer = 0) As Boolean
        Dim sSQL As String
        sSQL = "HRM_bit1HeDaoTao_Exist"
        Try
            Dim dbParameters As DbParameter() = New DbParameter(0) {}
            dbParameters(0) = New DbParameter("@ID_HDTAO", IIf(ID_HDTAO > 0, ID_HDTAO, Me.ID_HDTAO))
            ' A null scalar result makes CInt throw; the catch then leads to a False return.
            If CInt(Db.ExecuteScalar(sSQL, dbParameters)) > 0 Then
                Return True
            End If
            Return False
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        ' Reached only after an exception has been logged and shown.
        Return False
    End Function

    Public Function ExistExID(Optional ID_HDTAO As Integer = 0, Optional ExID_HDTAO As Integer = 0) As Boolean
        Dim sSQL As String

        sSQL = "HRM_bit1HeDaoTao_Exist"

        Try
            Dim dbParameters As DbParameter() = New DbParameter(1) {}
            dbParameters(0) = New DbParameter("@ID_HDTAO", IIf(ID_HDTAO > 0, ID_HDTAO, Me.ID_HDTAO))
            ' Both parameters fall back to the instance ID, so ExistExID() with no arguments sends
            ' the same ID twice to the Exist procedure.
            dbParameters(1) = New DbParameter("@ExID_HDTAO", IIf(ExID_HDTAO > 0, ExID_HDTAO, Me.ID_HDTAO))
            If CInt(Db.ExecuteScalar(sSQL, dbParameters)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function


    ''' <summary>
    ''' Each DBNull column maps to 0 or an empty string. If a column is missing, the exception stops
    ''' the copy partway: for example, ID_HDTAO is already updated while MA_HDTAO and TEN_HDTAO keep
    ''' their old values.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drbit1HeDaoTao As DataRow)
        Try
            If IsDBNull(drbit1HeDaoTao("ID_HDTAO")) Then
                Me.ID_HDTAO = 0
            Else
                Me.ID_HDTAO = CInt(drbit1HeDaoTao("ID_HDTAO"))
            End If
            If IsDBNull(drbit1HeDaoTao("MA_HDTAO")) Then
                Me.MA_HDTAO = ""
            Else
                Me.MA_HDTAO = CStr(drbit1HeDaoTao("MA_HDTAO"))
            End If
            If IsDBNull(drbit1HeDaoTao("TEN_HDTAO")) Then
                Me.TEN_HDTAO = ""
            Else
                Me.TEN_HDTAO = CStr(drbit1HeDaoTao("TEN_HDTAO"))
            End If

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    Public Sub ResetValue()

        Try
            Me.ID_HDTAO = 0
            Me.MA_HDTAO = ""

            Me.TEN_HDTAO = ""

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

End Class
