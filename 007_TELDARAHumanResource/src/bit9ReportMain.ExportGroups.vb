' Holds one report record's thirteen properties and moves them, always in the same order, into a
' DataRow, a late-bound grid row or an ArrayList, or resets them to defaults. It also runs group
' and report lookups through SqlHelper. The instance's GroupID is shared state: ExistGroup,
' LoadGroupReport and DeleteGroup fall back to it when their optional argument is zero or
' negative. Most methods log a failure, show it in a message and return Nothing, False or 0, but
' DeleteGroup and Exist rethrow.
Option Strict Off
Option Explicit On

Imports TELDARA.CoreLib
Imports TELDARA.Report.Common
Imports C1.C1Excel
Imports TELDARA.CoreSystem
Imports TELDARA.OpenXML

Partial Public Class bit9ReportMain

    ''' <summary>
    ''' Columns are written one at a time, so an exception partway leaves the earlier columns
    ''' already set; it is then logged and shown, not rethrown.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            dr("") = ReportID
            dr("") = GroupID
            dr("") = ReportCode
            dr("") = ReportName
            dr("") = ReportSource
            dr("") = ReportBody
            dr("") = IsReadOnly
            dr("") = IsTextView
            dr("") = ParameterForm
            dr("") = ReportPath
            dr("") = ReportDescription
            dr("") = UserID
            dr("") = ID_BP
        Catch ex As Exception
            Logger.WriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            MessageHelper.ShowMessage(MessageHelper.ErrorPrefix() & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' C1Grid is typed Object and Option Strict is Off, so each indexed assignment is resolved at
    ''' run time and a bad column only shows up as an exception caught below.
    ''' </summary>
    Public Sub ExportToC1R(_row As Integer, ByRef C1Grid As Object)
        Try
            C1Grid(_row, "") = ReportID
            C1Grid(_row, "") = GroupID
            C1Grid(_row, "") = ReportCode
            C1Grid(_row, "") = ReportName
            C1Grid(_row, "") = ReportSource
            C1Grid(_row, "") = ReportBody
            C1Grid(_row, "") = IsReadOnly
            C1Grid(_row, "") = IsTextView
            C1Grid(_row, "") = ParameterForm
            C1Grid(_row, "") = ReportPath
            C1Grid(_row, "") = ReportDescription
            C1Grid(_row, "") = UserID
            C1Grid(_row, "") = ID_BP
        Catch ex As Exception
            Logger.WriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            MessageHelper.ShowMessage(MessageHelper.ErrorPrefix() & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Values are added in the same order that ExportToDR and ExportToC1R write them, so a caller
    ''' reading by index depends on that order.
    ''' </summary>
    Public Function ToArrayList() As ArrayList
        Try
            Dim list As New ArrayList()
            list.Add(ReportID)
            list.Add(GroupID)
            list.Add(ReportCode)
            list.Add(ReportName)
            list.Add(ReportSource)
            list.Add(ReportBody)
            list.Add(IsReadOnly)
            list.Add(IsTextView)
            list.Add(ParameterForm)
            list.Add(ReportPath)
            list.Add(ReportDescription)
            list.Add(UserID)
            list.Add(ID_BP)
            Return list
        Catch ex As Exception
            Logger.WriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            MessageHelper.ShowMessage(MessageHelper.ErrorPrefix() & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        ' Reached only when an exception was caught above.
        Return Nothing
    End Function

    ''' <summary>
    ''' Numeric fields become 0, text fields become empty and flags become False.
    ''' </summary>
    Public Sub ResetValue()
        Try
            ReportID = 0
            GroupID = 0
            ReportCode = ""
            ReportName = ""
            ReportSource = ""
            ReportBody = ""
            IsReadOnly = False
            IsTextView = False
            ParameterForm = ""
            ReportPath = ""
            ReportDescription = ""
            UserID = 0
            ID_BP = 0
        Catch ex As Exception
            Logger.WriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            MessageHelper.ShowMessage(MessageHelper.ErrorPrefix() & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    Public Function LoadTableNhom() As DataTable
        Dim sql As String = ""
        Dim dt As DataTable = Nothing
        Try
            dt = SqlHelper.ExecuteDataTable(sql, False)
        Catch ex As Exception
            Logger.WriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            MessageHelper.ShowMessage(MessageHelper.ErrorPrefix() & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        ' Stays Nothing if the query failed, so callers must check before using it.
        Return dt
    End Function

    ''' <summary>
    ''' For example, with Me.GroupID = 7, ExistGroup() and ExistGroup(0) both look up 7, while
    ''' ExistGroup(3) looks up 3.
    ''' </summary>
    Public Function ExistGroup(Optional GroupID As Integer = 0) As Boolean
        Dim sql As String = ""
        Try
            Dim params(0) As DbParameter
            params(0) = New DbParameter("", IIf(GroupID > 0, GroupID, Me.GroupID), False)
            ' A scalar that CInt cannot convert raises an exception, which is caught and ends in
            ' False.
            If CInt(SqlHelper.ExecuteScalar(sql, params, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            Logger.WriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            MessageHelper.ShowMessage(MessageHelper.ErrorPrefix() & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    Public Function LoadGroupReport(Optional GroupID As Integer = 0) As DataTable
        Dim dt As DataTable = Nothing
        Dim sql As String = ""
        Try
            Dim params(0) As DbParameter
            params(0) = New DbParameter("", IIf(GroupID > 0, GroupID, Me.GroupID), False)
            dt = SqlHelper.ExecuteDataTable(sql, params, False)
        Catch ex As Exception
            Logger.WriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            MessageHelper.ShowMessage(MessageHelper.ErrorPrefix() & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Returns the count from ExecuteNonQuery, and unlike the other lookups it both shows and
    ''' rethrows any failure.
    ''' </summary>
    Public Function DeleteGroup(Optional GroupID As Integer = 0) As Integer
        Dim result As Integer = 0
        Dim sql As String = ""
        Try
            Dim params(0) As DbParameter
            params(0) = New DbParameter("", IIf(GroupID > 0, GroupID, Me.GroupID), False)
            result = SqlHelper.ExecuteNonQuery(sql, params, False)
            ' Runs only after the delete succeeded and uses the same fallback ID, so the logged
            ' group matches the deleted one.
            SystemLog.WriteAction(40, "" & CStr(IIf(GroupID > 0, GroupID, Me.GroupID)), "", "", "", "")
        Catch ex As Exception
            Logger.WriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            MessageHelper.ShowMessage(MessageHelper.ErrorPrefix() & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' The new exception carries only the message text, not the original exception.
            Throw New Exception(ex.Message)
        End Try
        Return result
    End Function

    Public Function LoadTable_BP(ID_BP As Integer) As DataTable
        Dim sql As String = ""
        Dim dt As DataTable = Nothing
        ' The ID is appended to the query as text, so 12 becomes "12".
        sql = "" & CStr(ID_BP)
        Try
            dt = SqlHelper.ExecuteDataTable(sql, False)
        Catch ex As Exception
            Logger.WriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            MessageHelper.ShowMessage(MessageHelper.ErrorPrefix() & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function

    Public Function LoadTableNhom_BP(ID_BP As Integer) As DataTable
        Dim sql As String = ""
        Dim dt As DataTable = Nothing
        ' Built the same way as in LoadTable_BP, with the ID concatenated as text.
        sql = "" & CStr(ID_BP)
        Try
            dt = SqlHelper.ExecuteDataTable(sql, False)
        Catch ex As Exception
            Logger.WriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            MessageHelper.ShowMessage(MessageHelper.ErrorPrefix() & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' The parameters are built outside the Try block, and nothing is logged or shown here; any
    ''' query failure reaches the caller as a new exception holding only the message.
    ''' </summary>
    Public Function Exist(MA_NL As String, ID_NL As Integer) As Boolean
        Dim sql As String = ""
        Dim params(1) As DbParameter
        params(0) = New DbParameter("", MA_NL, False)
        params(1) = New DbParameter("", ID_NL, False)
        Try
            If CInt(SqlHelper.ExecuteScalar(sql, params, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Each row supplies a token and a value, and every occurrence of the token in the formula is
    ''' replaced. For example, with token T and value 5, "T*2" becomes "5*2". Rows are applied in
    ''' order, so text inserted by one row can be matched by a later row's token. If the table is
    ''' Nothing or has no rows, the formula comes back unchanged.
    ''' </summary>
    Public Function Check_ThamSOHT_TinhLuong(CONG_THUC As String, Optional dtTSHTTL As DataTable = Nothing) As String
        Dim value As String
        Dim lastIndex As Integer
        Dim index As Integer
        If dtTSHTTL IsNot Nothing Then
            lastIndex = dtTSHTTL.Rows.Count - 1
            For index = 0 To lastIndex
                ' There is no Try here, so a value CStr cannot convert, such as DBNull, throws
                ' straight to the caller.
                value = CStr(dtTSHTTL.Rows(index)(""))
                CONG_THUC = Replace(CONG_THUC, CStr("" & dtTSHTTL.Rows(index)("") & ""), value)
            Next
        End If
        Return CONG_THUC
    End Function

End Class
