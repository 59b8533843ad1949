Imports System.Net.Mail

Namespace CoreLib

    ''' <summary>Grid helpers shared by the parts.</summary>
    Public NotInheritable Class SystemHelper
        ''' <summary>
        ''' Makes the grid column show, for each stored value, the listed columns of the matching
        ''' row of the table ("MA - TEN"), through the column's DataMap.
        ''' </summary>
        Public Shared Sub SetDataMap(ByVal table As DataTable, ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal gridColumn As String,
                                     ByVal valueColumn As String, ByVal displayColumns As String)
            If table Is Nothing OrElse grid Is Nothing OrElse grid.Cols.IndexOf(gridColumn) < 0 Then Return
            Dim map As New Specialized.ListDictionary()
            For Each r As DataRow In table.Rows
                If IsDBNull(r(valueColumn)) Then Continue For
                Dim parts As New List(Of String)
                For Each c As String In displayColumns.Split(";"c, ","c)
                    If table.Columns.Contains(c.Trim()) Then parts.Add(Convert.ToString(r(c.Trim())))
                Next
                If Not map.Contains(r(valueColumn)) Then map.Add(r(valueColumn), String.Join(" - ", parts))
            Next
            Dim col As Object = grid.Cols(gridColumn)
            col.DataMap = map
        End Sub
    End Class

    ''' <summary>The error log under the name some classes use (see LogHelper).</summary>
    Public NotInheritable Class Logger
        Public Shared Sub [Error](ByVal ex As Exception)
            LogHelper.SaveException(ex)
        End Sub

        ''' <summary>The words put before an error's message in the log.</summary>
        Public Const ErrorTitle As String = "Lỗi: "

        Public Shared Sub WriteLog(ByVal message As String, Optional ByVal source As String = "", Optional ByVal detail As String = "")
            LogHelper.SaveToFile(message, source, detail)
        End Sub

        ''' <summary>An error under its source (the method that caught it).</summary>
        Public Shared Sub WriteLog(ByVal source As String, ByVal ex As Exception)
            If ex IsNot Nothing Then LogHelper.SaveToFile(ex.ToString(), source, "ERROR")
        End Sub
        Public Shared Sub WriteLog(ByVal source As Type, ByVal ex As Exception)
            WriteLog(If(source Is Nothing, "", source.FullName), ex)
        End Sub

        ''' <summary>A database error's message under its source, marked SQL.</summary>
        Public Shared Sub LogSqlExceptionInFile(ByVal message As String, Optional ByVal source As String = "", Optional ByVal detail As String = "")
            LogHelper.SaveToFile(message, source, If(String.IsNullOrEmpty(detail), "SQL", detail))
        End Sub

        Public Shared Sub LogMessage(ByVal ex As Exception)
            LogHelper.SaveException(ex)
        End Sub

        Public Shared Sub LogEvent(ByVal source As String, ByVal ex As Exception)
            LogHelper.SaveException(ex, source)
        End Sub

        ''' <summary>A writer whose entries name the method.</summary>
        Public Shared Function GetLogger(ByVal method As Reflection.MethodBase) As LogWriter
            Return TELDARA.LogManager.LogModule.GetLogger(method)
        End Function
    End Class

    ''' <summary>
    ''' Sends e-mail through the mail server of the settings: sysSetting section EMAIL, name
    ''' "Account&lt;id&gt;" (fields Host, Port, EnableSsl, UserName, Password, FromEmailAddress, FromName).
    ''' </summary>
    Public Class EmailClass

        Public Property Host As String = "127.0.0.1"
        Public Property Port As Integer = 25
        Public Property EnableSsl As Boolean
        Public Property UserName As String = ""
        Public Property Password As String = ""
        Public Property FromEmailAddress As String = ""
        Public Property FromName As String = ""

        ''' <summary>Reads the mail account of that number from the settings.</summary>
        Public Sub Load(ByVal id As Integer)
            Dim name As String = "Account" & id
            Host = Db.GetSysSetting("EMAIL", name, "Host", Host, "Máy chủ gửi thư")
            Port = Db.GetValue(Db.GetSysSetting("EMAIL", name, "Port", Port, "Cổng máy chủ gửi thư"), Port)
            EnableSsl = Db.GetSysSetting("EMAIL", name, "EnableSsl", "0", "Gửi thư qua SSL").AsBool(False)
            UserName = Db.GetSysSetting("EMAIL", name, "UserName", "", "Tài khoản gửi thư")
            Password = Db.GetSysSetting("EMAIL", name, "Password", "", "Mật khẩu tài khoản gửi thư")
            FromEmailAddress = Db.GetSysSetting("EMAIL", name, "FromEmailAddress", "", "Địa chỉ người gửi")
            FromName = Db.GetSysSetting("EMAIL", name, "FromName", SessionHelper.TEN_DV, "Tên người gửi")
        End Sub

        ''' <summary>Sends one message to the addresses in mailTo (',' or ';' separated), with the file attached when given.</summary>
        Public Sub SendEmail(ByVal mailTo As String, ByVal subject As String, ByVal body As String, Optional ByVal attachment As String = "", Optional ByVal isHtml As Boolean = False)
            Using msg As New MailMessage()
                msg.From = New MailAddress(FromEmailAddress, FromName)
                For Each a As String In If(mailTo, "").Split(","c, ";"c)
                    If a.Trim() <> "" Then msg.To.Add(a.Trim())
                Next
                msg.Subject = subject
                msg.Body = body
                msg.IsBodyHtml = isHtml
                msg.BodyEncoding = Text.Encoding.UTF8
                msg.SubjectEncoding = Text.Encoding.UTF8
                If Not String.IsNullOrEmpty(attachment) AndAlso IO.File.Exists(attachment) Then msg.Attachments.Add(New Attachment(attachment))
                Using client As New SmtpClient(Host, Port)
                    client.EnableSsl = EnableSsl
                    If UserName <> "" Then client.Credentials = New Net.NetworkCredential(UserName, Password)
                    client.Send(msg)
                End Using
            End Using
        End Sub

    End Class

End Namespace

Namespace Cryptography
    ''' <summary>
    ''' Encrypted report definitions (.bcr) are the maker's protected files: they are not read
    ''' here (the plain .flxr/.xml definitions are used instead).
    ''' </summary>
    Public Class DESCryptography
        Public Function FileDecrypt(ByVal file As String) As String
            Throw New NotSupportedException("Mẫu báo cáo mã hóa không được hỗ trợ: " & file)
        End Function
    End Class
End Namespace
