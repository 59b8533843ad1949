' Wraps one pay-grade record (an integer ID, a code and a name) and moves it between stored
' procedures, DataRows and a C1FlexGrid row. Load, Insert, Update, Delete and Exist call
' procedures through Db. Most of them take an optional ID and fall back to the object's own
' ID_NGACH when that argument is zero or negative. Insert, Update and Delete also write an audit
' entry through LogHelper.SaveToDB and rethrow failures. Load, LoadTable, the Exist checks and the
' import and export helpers log, show an alert and carry on instead.
Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms
Imports TELDARA.CoreLib
Imports TELDARA.Report.Common
Imports TELDARA.LogManager
Imports TELDARA.CoreSystem
Public Class bit1NgachLuong

#Region "Properties & constructure"
    ''' <summary>
    ''' Sets the backing fields of the auto-properties directly, so a new instance starts with ID 0
    ''' and empty code and name.
    ''' </summary>
    Public Sub New()
        _ID_NGACH = 0
        _MA_NGACH = ""
        _TEN_NGACH = ""
    End Sub
    Public Sub New(ByVal ID_NGACH As Integer, ByVal MA_NGACH As String, ByVal TEN_NGACH As String)
        _ID_NGACH = ID_NGACH
        _MA_NGACH = MA_NGACH
        _TEN_NGACH = TEN_NGACH
    End Sub
    Public Property ID_NGACH As Integer

    Public Property MA_NGACH As String

    Public Property TEN_NGACH As String
#End Region
#Region "Methods"
    ''' <summary>
    ''' An omitted ID is Nothing, which is 0 for an Integer, so the "&gt; Nothing" test means "&gt;
    ''' 0". For example, Load(7) reads row 7, while Load() or Load(-1) reads Me.ID_NGACH. Only the
    ''' first returned row is imported. When no row matches, the object is cleared by ResetValue
    ''' instead of keeping stale values.
    ''' </summary>
    Public Sub Load(Optional ID_NGACH As Integer = Nothing)
        Dim mSql As String = "stbl1NgachLuong_SELECTBY"
        Try
            Dim dt As DataTable = Db.LoadTable(mSql, New DbParameter() {New DbParameter("ID_NGACH", IIf(ID_NGACH > Nothing, ID_NGACH, Me.ID_NGACH), False)}, False)
            If dt.Rows.Count > 0 Then
                Me.ImportFromDR(dt.Rows(0))
            Else
                Me.ResetValue()
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Returns Nothing when the query fails, because the error is only logged and alerted, so
    ''' callers should check the result before binding it.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim mSql As String = "stbl1NgachLuong_SELECTALL"
        Dim dt As DataTable = Nothing
        Try
            dt = Db.LoadTable(mSql, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' MA_NGACH and TEN_NGACH must be set before the call. ID_NGACH is ignored on input and
    ''' replaced afterwards.
    ''' </summary>
    Public Function Insert() As Integer
        Dim mReturn As Integer
        Dim mSQL As String = "stbl1NgachLuong_INSERT"
        Try
            Dim pc(1) As DbParameter
            pc(0) = New DbParameter("MA_NGACH", MA_NGACH, False)
            pc(1) = New DbParameter("TEN_NGACH", Me.TEN_NGACH, False)
            ' The return value is whatever Db.Execute reports for the insert procedure, not the
            ' new ID.
            mReturn = Db.Execute(mSQL, pc, False)
            ' The new ID comes from a separate scalar procedure that runs only after the insert
            ' has succeeded. If the insert throws, Me.ID_NGACH keeps its old value.
            Me.ID_NGACH = CInt(Db.ExecuteScalar("stbl1NgachLuong_GetNewID", False))
            ' Audit code 21 marks an insert. The update and delete paths below use 31 and 40.
            LogHelper.SaveToDB(21, "INSERT INTO HRM_NGACHLUONG VALUES ID_NGACH=" & Me.ID_NGACH, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' Rethrows a new Exception that carries only the message, so callers of Insert, Update
            ' and Delete see the failure after the alert has already been shown.
            Throw New Exception(ex.Message)
        End Try
        Return mReturn
    End Function
    ''' <summary>
    ''' Sends all three properties. The row to change is chosen by the current ID_NGACH, so Load or
    ''' an import should run first.
    ''' </summary>
    Public Function Update() As Integer
        Dim mReturn As Integer
        Dim mSQL As String = "stbl1NgachLuong_UPDATE"
        Try
            Dim pc(2) As DbParameter
            pc(0) = New DbParameter("ID_NGACH", ID_NGACH, False)
            pc(1) = New DbParameter("MA_NGACH", MA_NGACH, False)
            pc(2) = New DbParameter("TEN_NGACH", TEN_NGACH, False)
            mReturn = Db.Execute(mSQL, pc, False)
            LogHelper.SaveToDB(31, "UPDATE HRM_NGACHLUONGINT WHERE ID_NGACH=" & Me.ID_NGACH, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return mReturn
    End Function
    ''' <summary>
    ''' Uses the same fallback rule as Load: Delete(0) or Delete() removes the row for Me.ID_NGACH.
    ''' The audit text repeats the same IIf so that it names the ID actually sent.
    ''' </summary>
    Public Function Delete(Optional ID_NGACH As Integer = Nothing) As Integer
        Dim mReturn As Integer
        Dim mSQL As String = "stbl1NgachLuong_DELETE"
        Try
            Dim pc(0) As DbParameter
            pc(0) = New DbParameter("ID_NGACH", IIf(ID_NGACH > Nothing, ID_NGACH, Me.ID_NGACH), False)
            mReturn = Db.Execute(mSQL, pc, False)
            LogHelper.SaveToDB(40, "DELETE HRM_NGACHLUONGall WHERE ID_NGACH=" & IIf(ID_NGACH > Nothing, ID_NGACH, Me.ID_NGACH), "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return mReturn
    End Function
    ''' <summary>
    ''' True only when the check procedure's scalar, converted by CInt, is above 0. A query error is
    ''' alerted and then reported as False, the same as "not found".
    ''' </summary>
    Public Function Exist(Optional ID_NGACH As Integer = Nothing) As Boolean
        Dim mSql As String = "stbl1NgachLuong_CHECK"
        Try
            Dim pc(0) As DbParameter
            pc(0) = New DbParameter("ID_NGACH", IIf(ID_NGACH > Nothing, ID_NGACH, Me.ID_NGACH), False)
            If CInt(Db.ExecuteScalar(mSql, pc, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Both parameters fall back to Me.ID_NGACH when they are zero or negative. A call with no
    ''' arguments therefore sends the same ID in both slots, and the procedure decides what that
    ''' means.
    ''' </summary>
    Public Function ExistExID(Optional ID_NGACH As Integer = Nothing, Optional ExID_NGACH As Integer = Nothing) As Boolean
        Dim mSql As String = "stbl1NgachLuong_CHECK_ExID"
        Try
            Dim pc(1) As DbParameter
            pc(0) = New DbParameter("ID_NGACH", IIf(ID_NGACH > Nothing, ID_NGACH, Me.ID_NGACH), False)
            pc(1) = New DbParameter("ExID_NGACH", IIf(ExID_NGACH > Nothing, ExID_NGACH, Me.ID_NGACH), False)
            If CInt(Db.ExecuteScalar(mSql, pc, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Relies on late-bound conversion from the row's Object values. A DBNull ID becomes 0 and a
    ''' DBNull code or name becomes "". A missing column stops the import midway, and the fields
    ''' assigned before it keep their new values.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drLST_HRM_NgachCCh As DataRow)
        Try
            ID_NGACH = If(IsDBNull(drLST_HRM_NgachCCh("ID_NGACH")), Nothing, drLST_HRM_NgachCCh("ID_NGACH"))
            MA_NGACH = If(IsDBNull(drLST_HRM_NgachCCh("MA_NGACH")), "", drLST_HRM_NgachCCh("MA_NGACH"))
            TEN_NGACH = If(IsDBNull(drLST_HRM_NgachCCh("TEN_NGACH")), "", drLST_HRM_NgachCCh("TEN_NGACH"))
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the cells of the given grid row by column name. Null cells are mapped the same way as
    ''' in ImportFromDR.
    ''' </summary>
    Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            ID_NGACH = If(IsDBNull(C1Grid(_row, "ID_NGACH")), Nothing, C1Grid(_row, "ID_NGACH"))
            MA_NGACH = If(IsDBNull(C1Grid(_row, "MA_NGACH")), "", C1Grid(_row, "MA_NGACH"))
            If Not IsDBNull(C1Grid(_row, "TEN_NGACH")) Then
                TEN_NGACH = C1Grid(_row, "TEN_NGACH")
            Else
                TEN_NGACH = ""
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the three properties into the caller's row in place. The row's table must already
    ''' have these columns, or the error is only alerted.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            dr("ID_NGACH") = Me.ID_NGACH
            dr("MA_NGACH") = Me.MA_NGACH
            dr("TEN_NGACH") = Me.TEN_NGACH
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' The grid is typed as Object, so the indexer is resolved at run time and any object with a
    ''' (row, column-name) indexer is accepted.
    ''' </summary>
    Public Sub ExportToC1R(ByVal _row As Integer, ByRef C1Grid As Object)
        Try
            C1Grid(_row, "ID_NGACH") = Me.ID_NGACH
            C1Grid(_row, "MA_NGACH") = Me.MA_NGACH
            C1Grid(_row, "TEN_NGACH") = Me.TEN_NGACH
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the object to its constructor state. ID 0 is what the fallback tests in Load, Delete
    ''' and Exist treat as "no ID given".
    ''' </summary>
    Public Sub ResetValue()
        Try
            ID_NGACH = Nothing
            MA_NGACH = ""
            TEN_NGACH = ""
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Builds inline SQL and doubles single quotes in the code, so "A'B" becomes 'A''B'. An ID of 0
    ''' or less is replaced by Me.ID_NGACH, so a filter on the ID is always added. The result is
    ''' True when the scalar converted by CInt is above 0, and any error gives False after an alert.
    ''' </summary>
    Public Function Exist_MANM(Optional ByVal MA_Ngach As String = "", Optional ByVal ID_NGACH_LUONG As Integer = Nothing) As Boolean
        Dim mSql As String
        mSql = "Select 1 from tblHRM_NAMNGACHLUONG where MA_NGACH='" & Replace(MA_Ngach, "'", "''") & "'"
        Try
            If ID_NGACH_LUONG > 0 Then
                mSql &= " AND ID_NGACH_LUONG=" & ID_NGACH_LUONG
            Else
                mSql &= " AND ID_NGACH_LUONG=" & Me.ID_NGACH
            End If
            If CInt(Db.ExecuteScalar(mSql, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Chosen over the integer Exist overload when the first argument is a String. It differs from
    ''' Exist_MANM in three ways. An ID of 0 adds no ID filter, so every ID matches, while a
    ''' negative ID is still used as a filter. The check counts returned rows instead of reading a
    ''' scalar. Errors are rethrown without logging or an alert.
    ''' </summary>
    Public Function Exist(ByVal MA_Ngach As String, Optional ByVal ID_NGACH_LUONG As Integer = Nothing) As Boolean
        Dim mSql As String
        mSql = "SELECT 1 FROM tblHRM_NAMNGACHLUONG WHERE MA_NGACH='" & Replace(MA_Ngach, "'", "''") & "' "
        If ID_NGACH_LUONG <> 0 Then
            mSql &= " AND ID_NGACH_LUONG=" & ID_NGACH_LUONG
        End If
        Try
            If Db.LoadTable(mSql, False).Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
        Return False
    End Function
#End Region

End Class
