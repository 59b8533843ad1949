' Holds one report definition record and saves it through DatabaseAccess with parameterized
' statements, whose SQL text and parameter names come from numbered ToLang lookups. Load fills the
' instance from the first matching row, or calls ResetValue when no row matches. Insert, Update
' and Delete write the current property values and then record a WriteLog entry. Insert sends
' every field except ReportID and then reads the new key back with a separate scalar query, so
' Update and Delete need ReportID to be set first, by Load, by Insert or by the caller. Load and
' LoadTable show errors and return quietly, while the write methods rethrow.
Imports System.Reflection
Imports TELDARA.CoreLib

Partial Public Class bit9ReportMain
    ''' <summary>
    ''' Starts every field at zero, an empty string or False, so a new instance never holds Nothing
    ''' in a string property.
    ''' </summary>
    Sub New()
        Me.ReportID = 0
        Me.GroupID = 0
        Me.ReportCode = ""
        Me.ReportName = ""
        Me.ReportSource = ""
        Me.ReportBody = ""
        Me.IsReadOnly = False
        Me.IsTextView = False
        Me.ParameterForm = ""
        Me.ReportPath = ""
        Me.ReportDescription = ""
        Me.UserID = 0
        Me.ID_BP = 0
    End Sub

    ''' <summary>
    ''' Copies each argument into the property of the same name and checks no values.
    ''' </summary>
    Sub New(ReportID As Integer, GroupID As Integer, ReportCode As String, ReportName As String, ReportSource As String, ReportBody As String, IsReadOnly As Boolean, IsTextView As Boolean, ParameterForm As String, ReportPath As String, ReportDescription As String, UserID As Integer, ID_BP As Integer)
        Me.ReportID = ReportID
        Me.GroupID = GroupID
        Me.ReportCode = ReportCode
        Me.ReportName = ReportName
        Me.ReportSource = ReportSource
        Me.ReportBody = ReportBody
        Me.IsReadOnly = IsReadOnly
        Me.IsTextView = IsTextView
        Me.ParameterForm = ParameterForm
        Me.ReportPath = ReportPath
        Me.ReportDescription = ReportDescription
        Me.UserID = UserID
        Me.ID_BP = ID_BP
    End Sub

    Public Property ReportID As Integer
    Public Property GroupID As Integer
    Public Property ReportCode As String
    Public Property ReportName As String
    Public Property ReportSource As String
    Public Property ReportBody As String
    Public Property IsReadOnly As Boolean
    Public Property IsTextView As Boolean
    Public Property ParameterForm As String
    Public Property ReportPath As String
    Public Property ReportDescription As String

    ''' <summary>
    ''' Insert and Update write both of these along with the report fields, but only ReportID
    ''' selects the row in Load and Delete.
    ''' </summary>
    Public Property UserID As Integer
    Public Property ID_BP As Integer

    Public Sub Load(Optional ByVal ReportID As Integer = 0)
        Dim O As DataTable
        Dim S As String
        S = (97070).ToLang()
        Try
            Dim Params As DbParameter() = New DbParameter(0) {}
            ' The argument is used only when it is positive. With the default 0, or a negative
            ' value, the instance's own ReportID is used: Load(7) reads row 7, while Load() on an
            ' instance holding 3 reads row 3.
            Params(0) = New DbParameter((97192).ToLang(), IIf(ReportID > 0, ReportID, Me.ReportID), False)
            O = DatabaseAccess.ExecuteDataTable(S, Params, False)

            ' Only the first row is imported, even if several come back. An empty result calls
            ' ResetValue instead of keeping the earlier values.
            If O.Rows.Count > 0 Then
                ImportFromDR(O.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            ' Failures are logged and shown but not rethrown, so the caller gets no exception from
            ' a failed load.
            Logger.Error(MethodBase.GetCurrentMethod().DeclaringType, ex)
            MessageBox.Show(Setting.ErrorPrefix & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    Public Function LoadTable() As DataTable
        Dim sSQL As String
        sSQL = (97214).ToLang()
        Try
            Return DatabaseAccess.GetDataTable(sSQL, False)
        Catch ex As Exception
            Logger.Error(MethodBase.GetCurrentMethod().DeclaringType, ex)
            MessageBox.Show(Setting.ErrorPrefix & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        ' This line is reached only after the query throws, so callers must allow for Nothing.
        Return Nothing
    End Function
    Public Function Insert() As Integer
        Dim Result As Integer
        Dim SQL As String
        Result = 0
        SQL = (97278).ToLang()

        Try
            ' Twelve parameters, indices 0 to 11. ReportID is not sent because the key is read
            ' back after the insert.
            Dim Params As DbParameter() = New DbParameter(11) {}
            Params(0) = New DbParameter((94902).ToLang(), GroupID, False)
            Params(1) = New DbParameter((97958).ToLang(), ReportCode, False)
            Params(2) = New DbParameter((97984).ToLang(), ReportName, False)
            Params(3) = New DbParameter((98010).ToLang(), ReportSource, False)
            Params(4) = New DbParameter((98040).ToLang(), ReportBody, False)
            Params(5) = New DbParameter((98066).ToLang(), IsReadOnly, False)
            Params(6) = New DbParameter((98092).ToLang(), IsTextView, False)
            Params(7) = New DbParameter((98118).ToLang(), ParameterForm, False)
            Params(8) = New DbParameter((98150).ToLang(), ReportPath, False)
            Params(9) = New DbParameter((98176).ToLang(), ReportDescription, False)
            Params(10) = New DbParameter((98216).ToLang(), UserID, False)
            Params(11) = New DbParameter((11950).ToLang(), ID_BP, False)

            ' Result is the value returned by ExecuteNonQuery, not the new key.
            Result = DatabaseAccess.ExecuteNonQuery(SQL, Params, False)
            ' This runs after the insert and puts the scalar result into the ReportID property,
            ' which Update and Delete later send. No parameter shadows the name in this method.
            ReportID = CInt(DatabaseAccess.ExecuteScalar((98234).ToLang(), False))

            WriteLog(21, (98338).ToLang() & ReportID.ToString(), "", "", "", "")
        Catch ex As Exception
            Logger.Error(MethodBase.GetCurrentMethod().DeclaringType, ex)
            MessageBox.Show(Setting.ErrorPrefix & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' Rethrows as a new Exception that carries only the message, so callers see the
            ' failure but not the original exception type.
            Throw New Exception(ex.Message)
        End Try

        Return Result
    End Function
    Public Function Update() As Integer
        Dim Result As Integer
        Dim SQL As String
        Result = 0
        SQL = (98394).ToLang()

        Try
            ' Same order as Insert with ReportID added at the front, giving 13 parameters at
            ' indices 0 to 12.
            Dim Params As DbParameter() = New DbParameter(12) {}
            Params(0) = New DbParameter((97192).ToLang(), ReportID, False)
            Params(1) = New DbParameter((94902).ToLang(), GroupID, False)
            Params(2) = New DbParameter((97958).ToLang(), ReportCode, False)
            Params(3) = New DbParameter((97984).ToLang(), ReportName, False)
            Params(4) = New DbParameter((98010).ToLang(), ReportSource, False)
            Params(5) = New DbParameter((98040).ToLang(), ReportBody, False)
            Params(6) = New DbParameter((98066).ToLang(), IsReadOnly, False)
            Params(7) = New DbParameter((98092).ToLang(), IsTextView, False)
            Params(8) = New DbParameter((98118).ToLang(), ParameterForm, False)
            Params(9) = New DbParameter((98150).ToLang(), ReportPath, False)
            Params(10) = New DbParameter((98176).ToLang(), ReportDescription, False)
            Params(11) = New DbParameter((98216).ToLang(), UserID, False)
            Params(12) = New DbParameter((11950).ToLang(), ID_BP, False)

            Result = DatabaseAccess.ExecuteNonQuery(SQL, Params, False)

            WriteLog(31, (99158).ToLang & ReportID.ToString, "", "", "", "")
        Catch ex As Exception
            Logger.Error(MethodBase.GetCurrentMethod().DeclaringType, ex)
            MessageBox.Show(Setting.ErrorPrefix & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try

        Return Result
    End Function
    ''' <summary>
    ''' The parameter shadows the property, so inside this method ReportID means the argument and
    ''' Me.ReportID means the instance value.
    ''' </summary>
    Public Function Delete(Optional ByVal ReportID As Integer = 0) As Integer
        Dim Result As Integer
        Dim SQL As String
        Result = 0
        SQL = (99204).ToLang()

        Try
            Dim Params As DbParameter() = New DbParameter(0) {}

            Params(0) = New DbParameter((97192).ToLang(), IIf(ReportID > 0, ReportID, Me.ReportID), False)
            Result = DatabaseAccess.ExecuteNonQuery(SQL, Params, False)

            ' The log uses the same fallback as the parameter, so it names the row that was
            ' targeted. The instance's properties are not cleared after the delete.
            WriteLog(40, (99322).ToLang & IIf(ReportID > 0, ReportID, Me.ReportID).ToString, "", "", "", "")
        Catch ex As Exception
            Logger.Error(MethodBase.GetCurrentMethod().DeclaringType, ex)
            MessageBox.Show(Setting.ErrorPrefix & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try

        Return Result
    End Function
End Class
