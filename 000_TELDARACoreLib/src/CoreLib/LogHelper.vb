Imports System.IO

Namespace CoreLib

    ''' <summary>
    ''' Writes the program's log: SaveToFile appends to Logs\yyyyMMdd.log beside the program,
    ''' SaveToDB adds a row to the database's system log (sysLog) for the session's user and unit.
    ''' </summary>
    Public Class LogHelper

        ''' <summary>Action codes written to sysLog.ACTION_ID (21 insert, 31 update, 40 delete).</summary>
        Public Enum ActionType As Integer
            Insert = 21
            Update = 31
            Delete = 40
        End Enum

        ''' <summary>The same codes under the names Add/Edit/Delete.</summary>
        Public Enum Action As Integer
            Add = 21
            Edit = 31
            Delete = 40
        End Enum

        ''' <summary>The same codes under the names ActionID, LogType.</summary>
        Public Enum ActionID As Integer
            Insert = 21
            Edit = 31
            Delete = 40
        End Enum

        Public Enum LogType As Integer
            Add = 21
            Edit = 31
            Remove = 40
        End Enum

        ''' <summary>Kinds of file log entries (written as their names).</summary>
        Public Enum Types As Integer
            LOAD = 1
            SAVE = 2
            DELETE = 3
        End Enum

        ''' <summary>The shared log object: Instance.Logger writes errors to the log file.</summary>
        Public Shared ReadOnly Property Instance As New LogHelper()

        Public ReadOnly Property Logger As New LogWriter()

        ''' <summary>
        ''' Shows the system log entries of a record: the rows of sysLog whose key is the record's
        ''' id or whose text names it ("=id" / ": id"), newest first.
        ''' </summary>
        Public Shared Sub Show_Log_Update(ByVal formName As String, ByVal id As Object, Optional ByVal idSub1 As Object = Nothing, Optional ByVal idSub2 As Object = Nothing)
            Dim key As String = Convert.ToString(id)
            Dim t As DataTable = Db.LoadTable("SELECT NGAY, USER_NAME, ACTION_ID, NOI_DUNG, TABLE_NAME, RECORD_KEY FROM sysLog " &
                                              "WHERE RECORD_KEY = @KEY OR NOI_DUNG LIKE @P1 OR NOI_DUNG LIKE @P2 ORDER BY NGAY DESC",
                                              New DbParameter() {New DbParameter("@KEY", key), New DbParameter("@P1", "%=" & key),
                                                                 New DbParameter("@P2", "%: " & key)})
            Using f As New Form With {.Text = "Lịch sử cập nhật", .StartPosition = FormStartPosition.CenterParent, .Size = New Size(760, 420)}
                f.Controls.Add(New DataGridView With {.Dock = DockStyle.Fill, .DataSource = t, .ReadOnly = True, .AllowUserToAddRows = False,
                                                      .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells})
                f.ShowDialog(Form.ActiveForm)
            End Using
        End Sub

        Private Shared ReadOnly FileLock As New Object

        Public Shared Property LogFolder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Logs")

        Public Shared Sub SaveToFile(ByVal message As String, Optional ByVal source As Object = "", Optional ByVal detail As String = "")
            Try
                SyncLock FileLock
                    Directory.CreateDirectory(LogFolder)
                    Dim line As String = String.Format("{0:yyyy-MM-dd HH:mm:ss}" & vbTab & "{1}" & vbTab & "{2}" & vbTab & "{3}",
                                                       DateTime.Now, If(source Is Nothing, "", source.ToString()), detail, message)
                    File.AppendAllText(Path.Combine(LogFolder, DateTime.Now.ToString("yyyyMMdd") & ".log"), line & Environment.NewLine)
                End SyncLock
            Catch
                ' Logging never stops the caller.
            End Try
        End Sub

        Public Shared Sub SaveException(ByVal ex As Exception, Optional ByVal where As String = "")
            If ex Is Nothing Then Return
            SaveToFile(ex.ToString(), where, "EXCEPTION")
        End Sub

        ''' <summary>
        ''' Adds one row to sysLog: the action code, its text, and the optional table, record key,
        ''' old and new values, with the session's user, unit and machine. A failure is written to
        ''' the log file instead.
        ''' </summary>
        Public Shared Function SaveToDB(ByVal actionId As Integer, ByVal content As String,
                                        Optional ByVal tableName As String = "", Optional ByVal recordKey As String = "",
                                        Optional ByVal oldValue As String = "", Optional ByVal newValue As String = "") As Integer
            Try
                Return Db.Execute("INSERT INTO sysLog (ACTION_ID, NOI_DUNG, TABLE_NAME, RECORD_KEY, OLD_VALUE, NEW_VALUE, USER_ID, USER_NAME, ID_DV, MAY_TRAM, NGAY) " &
                                  "VALUES (@ACTION_ID, @NOI_DUNG, @TABLE_NAME, @RECORD_KEY, @OLD_VALUE, @NEW_VALUE, @USER_ID, @USER_NAME, @ID_DV, @MAY_TRAM, @NGAY)",
                                  New DbParameter() {
                                      New DbParameter("@ACTION_ID", actionId),
                                      New DbParameter("@NOI_DUNG", If(content, "")),
                                      New DbParameter("@TABLE_NAME", If(tableName, "")),
                                      New DbParameter("@RECORD_KEY", If(recordKey, "")),
                                      New DbParameter("@OLD_VALUE", If(oldValue, "")),
                                      New DbParameter("@NEW_VALUE", If(newValue, "")),
                                      New DbParameter("@USER_ID", SessionHelper.UserID),
                                      New DbParameter("@USER_NAME", If(SessionHelper.UserName, "")),
                                      New DbParameter("@ID_DV", SessionHelper.ID_DV),
                                      New DbParameter("@MAY_TRAM", Environment.MachineName),
                                      New DbParameter("@NGAY", DateTime.Now)})
            Catch ex As Exception
                SaveToFile(ex.Message, "LogHelper.SaveToDB", content)
                Return 0
            End Try
        End Function

    End Class

End Namespace
