' Emails a FlexReport from a form whose properties wrap its own controls, so a caller can preset
' recipient, subject, attachment type and report before showing it. Loading fills the sender
' address from an EmailClass record and the sender name from the session, then builds an
' attachment path in the temp folder from the subject slug and chosen format. Sending checks
' sender and recipient, can quote the report as in-memory HTML in the body, can export it as PDF
' or HTML to the attachment path, and sends through the same EmailClass instance. The recipient is
' remembered after success, and the attachment file is deleted afterwards either way.
Imports TELDARA.Dictionary
Imports System.IO
Imports C1.Win.FlexReport
Imports TELDARA.Controls
Imports TELDARA.LogManager
Imports TELDARA.Extensions
Imports TELDARA.CoreLib

Public Class EmailReportForm
    ''' <summary>
    ''' Shared by ActionLoadData, which loads it and reads FromEmailAddress, and by the send
    ''' handler, which sets FromName and calls SendEmail.
    ''' </summary>
    Public m_EmailObject As New EmailClass
    ''' <summary>
    ''' When this stays Nothing, the send handler skips both the quoted content and the attachment
    ''' export, so only the typed text is sent.
    ''' </summary>
    Private m_C1ReportObject As C1.Win.FlexReport.C1FlexReport


#Region "Properties"
    ''' <summary>
    ''' Đối tượng báo cáo
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property C1ReportObject() As C1.Win.FlexReport.C1FlexReport
        Get
            Return m_C1ReportObject
        End Get
        Set(ByVal value As C1.Win.FlexReport.C1FlexReport)
            m_C1ReportObject = value
        End Set
    End Property
    ''' <summary>
    ''' Khóa bảo mật (Token)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private m_SestionID As String = ""
    Property SestionID() As String
        Get
            ' Filled lazily from the hash of the current time on the first read while empty, then
            ' kept until it is set again.
            If m_SestionID = "" Then m_SestionID = Now.GetHashCode
            Return m_SestionID
        End Get
        Set(ByVal value As String)
            m_SestionID = value
        End Set
    End Property
    ''' <summary>
    ''' Tên người gửi
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property FromName() As String
        Get
            ' A blank or whitespace-only name is replaced by the session user's full name, and
            ' that name is written back into the text box.
            If EmailFromName.Text.Trim = "" Then EmailFromName.Text = SessionHelper.UserFullName
            Return EmailFromName.Text
        End Get
        Set(ByVal value As String)
            EmailFromName.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Email người nhận
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property MailTo() As String
        Get
            Return EmailTo.Text
        End Get
        Set(ByVal value As String)
            EmailTo.Value = value
        End Set
    End Property
    ''' <summary>
    ''' Tiêu đề email
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property Subject() As String
        Get
            Return EmailSubject.Text
        End Get
        Set(ByVal value As String)
            EmailSubject.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Nội dung email
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private m_BodyMessage As String = ""
    ReadOnly Property BodyMessage() As String
        Get
            ' Rebuilt on every read: the typed content, or the subject when the content is empty.
            ' For example, empty content with subject "Q1" and quoting off gives just "Q1".
            If EmailContent.Text <> "" Then
                m_BodyMessage = EmailContent.Text
            Else
                m_BodyMessage = EmailSubject.Text
            End If
            If AttachmentContentCheck.Checked Then
                ' The footer and quoted report HTML are added only when quoting is checked and the
                ' send handler has already filled EmailContent2.
                If EmailContent2.Text <> "" Then m_BodyMessage &= vbCrLf & "---Created by " & vbCrLf & EmailFromName.Text & vbCrLf & "---" & vbCrLf & vbCrLf & " Attachment detail:" & vbCrLf & EmailContent2.Text
            End If
            Return m_BodyMessage
        End Get
    End Property
    ''' <summary>
    ''' Danh sách file đính kèm (theo kiểu xuống dòng)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property Attachment() As String
        Get
            Return EmailAttachment.Text
        End Get
        Set(ByVal value As String)
            EmailAttachment.Value = value
        End Set
    End Property
    ''' <summary>
    ''' Kiểu đính kèm
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property AttachmentType() As String
        Get
            Dim ret = ""
            ' The comparison ignores case, and any other text, including empty, maps to ".pdf".
            If cmbAttachmentType.Text.ToLower = "html" Then
                ret = ".html"
            Else
                ret = ".pdf"
            End If
            Return ret
        End Get
        Set(ByVal value As String)
            cmbAttachmentType.Text = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Thiết lập các thông số hiển thị ban đầu
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Function ActionLoadSettings() As Boolean
        Me.IsBusy = True
        'Phân quyền
        SetControlPermission(Me.btnAdd, False, False)
        SetControlPermission(Me.btnEdit, False, False)
        SetControlPermission(Me.btnDelete, False, False)
        SetControlPermission(Me.btnPrint, False, False)
        SetControlPermission(Me.btnRefresh, False, False)
        SetControlPermission(Me.lblMessage, False, False)

        'Giá trị khởi tạo
        EmailTo.Text = MySettings.GetValue(Of String)(EmailTo.Name, String.Empty)
        cmbAttachmentType.SelectedIndex = 0 'HTML
        Return True
    End Function

    ''' <summary>
    ''' Nạp các giá trị mặc định, khởi tạo
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function ActionLoadData() As Boolean
        m_EmailObject.Load(0)
        ' The send handler refuses to continue while this sender address is empty.
        EmailFrom.Text = m_EmailObject.FromEmailAddress
        EmailFromName.Text = SessionHelper.UserFullName
        ' Uses whatever subject the caller preset, so the path exists before the user changes
        ' anything.
        GenerateFileName()
        Return True
    End Function
    Private Function GenerateFileName() As String
        ' With no subject there is no file name, so the attachment path is cleared. For example,
        ' subject "Q1 report" gives %TEMP%\TELDARA\Reports\ plus the slug of the subject plus
        ' ".html".
        If Not String.IsNullOrEmpty(Subject) Then
            ' GetTempPath ends with a separator, so plain concatenation yields a valid folder
            ' path.
            Dim OutputDirectory = Path.GetTempPath & "TELDARA\Reports"
            If Not Directory.Exists(OutputDirectory) Then Directory.CreateDirectory(OutputDirectory)
            Dim FileName = Subject.ToSlugString("_")
            FileName &= AttachmentType
            FileName = Path.Combine(OutputDirectory, FileName)
            ' ChangeExtension replaces whatever follows the last dot, so the stored path always
            ' ends in the selected extension.
            EmailAttachment.Value = Path.ChangeExtension(FileName, AttachmentType)
        Else
            EmailAttachment.Value = String.Empty
        End If
        Return EmailAttachment.Text
    End Function
    ''' <summary>
    ''' Kept at form level and passed to every SelectList call from the lookup button.
    ''' </summary>
    Dim m_dtDT As DataTable
    Private Sub EmailTo_ModalButtonClick(sender As Object, e As EventArgs) Handles EmailTo.ModalButtonClick
        Dim drTemp As DataRow
#Disable Warning
        ' Looks up ID_DT and E_MAIL filtered on E_MAIL by the current text; when a row comes back,
        ' its E_MAIL replaces the recipient, and otherwise the field stays as it was.
        drTemp = New DoiTuongClass().SelectList(Me, sender, m_dtDT, "ID_DT;E_MAIL", Nothing, "E_MAIL", sender.Text, False, "", "")
#Enable Warning
        If drTemp IsNot Nothing Then
            sender.Value = drTemp.Item("E_MAIL").ToString
        End If
    End Sub
    Private Sub btnSendMail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSendMail.Click
        Dim errText As String = ""
        ' Errors are accumulated rather than returned one at a time, so the user sees every
        ' missing item in one message.
        If EmailFrom.Text = "" Then
            errText = vbCrLf & ".Chưa thiết lập máy chủ gửi email"
        End If
        If EmailTo.Text = "" Then
            errText &= vbCrLf & ".Chưa có email người nhận"
        End If
        If errText <> "" Then
            Dialogs.ThongBao("Xin Quý vị chú ý: " & errText, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Return
        End If
        Try
            Me.Cursor = Cursors.WaitCursor
            m_EmailObject.FromName = EmailFromName.Text
            'Nội dung đính kèm (Trích dẫn)
            If AttachmentContentCheck.Checked AndAlso C1ReportObject IsNot Nothing Then
                ' GetTempFileName creates an empty file on disk, so it is deleted after the HTML
                ' render into memory, whether or not the render succeeds.
                Dim tempFile As String = Path.GetTempFileName
                Try
                Using ms As New MemoryStream
                    ' Setting Stream sends the HTML output to memory; the temp file only gives the
                    ' filter a file name.
                    Dim filter As C1.Win.C1Document.Export.ExportFilter = New C1.Win.C1Document.Export.HtmlFilter
                    filter.ShowOptions = False
                    filter.FileName = tempFile
                    filter.Stream = ms
                    C1ReportObject.RenderToFilter(filter)
                    If ms IsNot Nothing Then
                        ms.Position = 0
                        ' GetBuffer can be longer than the written data, so decoding stops at
                        ' Length to avoid trailing zero bytes.
                        EmailContent2.Text = System.Text.Encoding.UTF8.GetString(ms.GetBuffer, 0, CInt(ms.Length))
                    Else
                        EmailContent2.Text = ""
                    End If
                    ms.Close()
                End Using
                Finally
                If File.Exists(tempFile) Then File.Delete(tempFile)
                End Try
            End If
            'Tạo tệp đính kèm
            GenerateFileName()
            If AttachmentCheck.Checked AndAlso C1ReportObject IsNot Nothing Then
                Dim filter As C1.Win.C1Document.Export.ExportFilter
                ' Any type other than HTML gets the PDF filter, matching the AttachmentType
                ' getter.
                If AttachmentType = ".pdf" Then
                    filter = New C1.Win.C1Document.Export.PdfFilter
                Else
                    filter = New C1.Win.C1Document.Export.HtmlFilter
                End If
                filter.ShowOptions = False
                filter.FileName = Attachment
                C1ReportObject.Export(filter)
            End If
            ' When export was skipped or produced no file, the path is cleared, so SendEmail gets
            ' no attachment and the later delete finds nothing.
            If File.Exists(Attachment) = False Then Attachment = ""

            'Gửi email
            m_EmailObject.SendEmail(MailTo, Subject, BodyMessage, Attachment, True)
            Dialogs.Alert("Đã gửi thành công!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            'Lưu người nhận
            MySettings.SetValue(EmailTo.Name, EmailTo.Text)
        Catch ex As Exception
            ' Every failure, including render, export or send errors, is logged under this
            ' method's name and shown to the user, and the sending step stops there.
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        Finally
            'Xóa dữ liệu đính kèm
            Try
                ' Runs whether or not sending succeeded; a delete failure is logged on its own so
                ' the cursor is still restored.
                If File.Exists(Attachment) Then File.Delete(Attachment)
            Catch ex As Exception
                LogHelper.SaveException(ex)
            End Try
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Public Overrides Sub ActionKey_F6()
        ' F6 sends only while the button is visible and enabled, but the base F6 handling runs in
        ' both cases.
        If btnSendMail.Visible AndAlso btnSendMail.Enabled Then btnSendMail_Click(btnSendMail, New System.EventArgs)
        MyBase.ActionKey_F6()
    End Sub

    Private Sub cmbAttachmentType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAttachmentType.SelectedIndexChanged
        ' Switching the format rebuilds the path with the new extension, so subject "Q1 report"
        ' moves from the ".html" file to the ".pdf" one.
        GenerateFileName()
    End Sub
End Class
