' Shows the FlexReport held by a ReportsClass object in a FlexViewer ribbon form and adds export,
' e-mail, calculator, search and close actions. A caller sets ReportObject; the HandleCreated
' handler then extends the ribbon, and the Shown handler copies the object's report into
' FlexReport1, starts an asynchronous render and binds it to the viewer. Events from FlexReport1
' show, update and hide the lblRender progress label, using Invoke when they arrive off the UI
' thread. Printing, exporting and closing first check FlexReport1.IsBusy, so they wait until
' rendering ends or is cancelled with Escape. Export turns the report's source set into a
' DataView, collects field texts as labels and passes both to ReportObject.SaveExcel.
Imports System.ComponentModel
Imports C1.Win.FlexReport
Imports C1.Win.FlexViewer
Imports C1.Win.Ribbon
Imports TELDARA.LogManager

Public Class ReportPreviewForm
    Inherits C1RibbonForm

#Region "Fields"
    ''' <summary>
    ''' Backing field for ReportObject; it is public, so assigning either the field or the property
    ''' changes what the Shown handler renders.
    ''' </summary>
    Public m_ReportObject As ReportsClass
    ''' <summary>
    ''' Only the Shown handler sets this, resetting it to False; the busy checks in this class read
    ''' FlexReport1.IsBusy instead.
    ''' </summary>
    Public Property IsBusy As Boolean = False
#End Region

#Region "Propertyies"
    Public Property ReportObject As ReportsClass
        Get
            Return m_ReportObject
        End Get
        Set(ByVal value As ReportsClass)
            m_ReportObject = value
        End Set
    End Property
#End Region

#Region "Methods"

    ''' <summary>
    ''' Hides the viewer's View group and gives the existing Tools item at index 1 Excel icons. It
    ''' inserts three buttons at positions 2, 3 and 4 so they follow it in order, then appends a
    ''' "More" group with search and close buttons to the first tab.
    ''' </summary>
    Private Sub BuildUserMenu()
        FlexReportViewer.RibbonGroups.View.RibbonGroup.Visible = False
        Dim btnExport As C1.Win.Ribbon.RibbonButton
        btnExport = FlexReportViewer.RibbonGroups.Tools.RibbonGroup.Items(1)
        btnExport.SmallImage = My.Resources.Excel16x16
        btnExport.LargeImage = My.Resources.Excel32x32
        Dim btnSave As New C1.Win.Ribbon.RibbonButton() With _
               {
                   .Text = "Lưu thủ công"
               }
        With btnSave
            .SmallImage = My.Resources.Export16x16
            .LargeImage = My.Resources.Export32x32
            .SupportedGroupSizing = SupportedGroupSizing.None
            .ShortcutKeys = System.Windows.Forms.Keys.F12
            ' The manual-save button runs the same Excel export as the Tools button, so F12
            ' exports the report source.
            AddHandler .Click, AddressOf btnExportExcel_Click
        End With
        FlexReportViewer.RibbonGroups.Tools.RibbonGroup.Items.Insert(2, btnSave)

        Dim btnEmail As New C1.Win.Ribbon.RibbonButton() With _
               {
                   .Text = "Gửi email"
               }
        With btnEmail
            .SmallImage = My.Resources.MailGo16x16
            .LargeImage = My.Resources.MailForward32x32
            .SupportedGroupSizing = SupportedGroupSizing.None
            ' The form's KeyDown handler does nothing for F6 or F7, so these shortcuts act only
            ' through the ribbon buttons.
            .ShortcutKeys = Keys.F6
            AddHandler .Click, AddressOf btnSendMail_Click
        End With
        FlexReportViewer.RibbonGroups.Tools.RibbonGroup.Items.Insert(3, btnEmail)

        Dim btnCalc As New C1.Win.Ribbon.RibbonButton() With _
           {
               .Text = "Máy tính"
           }
        With btnCalc
            .SmallImage = My.Resources.TableSum16x16
            .LargeImage = My.Resources.TableSum32x32
            .SupportedGroupSizing = SupportedGroupSizing.None
            AddHandler .Click, AddressOf btnCalc_Click
        End With
        FlexReportViewer.RibbonGroups.Tools.RibbonGroup.Items.Insert(4, btnCalc)

        Dim grpAdd As C1.Win.Ribbon.RibbonGroup
        ' Groups.Add appends, so "More" becomes the last group on the first tab.
        grpAdd = FlexReportViewer.Ribbon.Tabs(0).Groups.Add("More")
        Dim btn1 As New C1.Win.Ribbon.RibbonButton() With _
               {
                   .Text = "&Tìm chứng từ"
               }
        With btn1
            .LargeImage = My.Resources.Search32x32
            .SupportedGroupSizing = SupportedGroupSizing.LargeImageOnly
            .ShortcutKeys = System.Windows.Forms.Keys.F7
            .AllowImageScaling = False
            AddHandler .Click, AddressOf btnSearchTransaction_Click
        End With
        grpAdd.Items.Add(btn1)
        grpAdd.Items.Add(New RibbonSeparator())

        Dim btnClose As New C1.Win.Ribbon.RibbonButton() With _
                          {
                              .Text = "Đóng"
                          }
        With btnClose
            .LargeImage = My.Resources.Exit32x32
            .SupportedGroupSizing = SupportedGroupSizing.LargeImageOnly
            .AllowImageScaling = False
            AddHandler .Click, AddressOf btnClose_Click
        End With
        grpAdd.Items.Add(btnClose)

        FlexReportViewer.Ribbon.Qat.Visible = True
    End Sub
    ''' <summary>
    ''' Trims the application menu's right pane to its first three items and disposes each removed
    ''' item.
    ''' </summary>
    Private Sub AppMenu_DropDown(ByVal sender As Object, ByVal e As EventArgs)
        With FlexReportViewer
            With .Ribbon.ApplicationMenu.RightPaneItems
                ' Removing from the end keeps the index valid. With 5 items it removes index 4,
                ' then index 3, and stops at 3.
                While (.Count > 3)
                    Dim Index As Integer = .Count - 1
                    Dim item As RibbonItem = .Item(Index)
                    .RemoveAt(Index)
                    item.Dispose()
                End While

            End With
        End With
    End Sub

#End Region

#Region "Events"
    ''' <summary>
    ''' Builds the ribbon once the window handle exists, before the Shown handler renders anything.
    ''' </summary>
    Private Sub ReportPreviewForm_HandleCreated(sender As Object, e As System.EventArgs) Handles Me.HandleCreated
        BuildUserMenu()
    End Sub

    ''' <summary>
    ''' Handles Shown, not Load, and F5 calls it again to re-render from the same ReportObject. When
    ''' ReportObject is Nothing, only the zoom mode and cursor are set.
    ''' </summary>
    Private Sub frmReportPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor
        lblReportMessage.Visible = False
        lblRender.Visible = False
        If ReportObject IsNot Nothing Then
            IsBusy = False
            ' Me.Tag must hold a format string with {0}. An empty Title falls back to Name, so Tag
            ' "Report - {0}" with Name "Sales" gives "Report - Sales".
            Me.Text = String.Format(Me.Tag.ToString, IIf(ReportObject.Title <> "", ReportObject.Title, ReportObject.Name))
            If ReportObject.Errors.Count Then
                ' String.Join puts " - " only before the second and later errors. Errors "A" and
                ' "B" become "A", then a new line, then " - B", followed by a blank line and the
                ' App.WebSite address.
                Dim reportMessage As String = String.Format("Xin Quý vị lưu ý:{0}{1}{0}{0}Liên hệ hỗ trợ tại: {2}", vbNewLine, String.Join(vbNewLine & " - ", ReportObject.Errors.ToArray), TELDARA.CoreLib.App.WebSite)
                lblReportMessage.Text = reportMessage
                lblReportMessage.BackColor = Color.Red
                lblReportMessage.ForeColor = Color.White
                lblReportMessage.Visible = True
            End If
            ' FlexReport1 is the target of Handles clauses, so assigning the report object's
            ' report here moves the render event handlers onto that instance.
            FlexReport1 = ReportObject.Report
            FlexReport1.Culture = CoreLib.App.CultureInfo
            ' Allows data commands to run for up to 1800 seconds, which is 30 minutes.
            FlexReport1.DataSource.CommandTimeOut = 1800
            ' RenderAsync returns at once. FlexReport1.IsBusy stays true while the report renders,
            ' and the StartReport, StartPage and EndReport handlers drive lblRender meanwhile.
            FlexReport1.RenderAsync()
            ' Clearing the source first makes the viewer rebind even when F5 assigns the same
            ' report instance again.
            FlexReportViewer.DocumentSource = Nothing
            FlexReportViewer.DocumentSource = FlexReport1
            lblRender.Refresh()
        End If

        FlexReportViewer.ZoomMode = C1.Win.FlexViewer.FlexViewerZoomMode.Custom
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Dispatches function keys and shortcuts. Some F keys have empty branches, and any key not
    ''' matched here goes to HandleNextTAB.
    ''' </summary>
    Private Sub frmTemplate01_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            If CoreLib.SessionHelper.IsAdmin Then
                ' Only administrators see the definition file path and report name.
                CoreLib.Dialogs.ShowInfo(ReportObject.DefinitionFile & vbCrLf & ReportObject.Name, "Thông tin chương trình")
            End If
        ElseIf e.KeyCode = Keys.F2 Then
            showPrintDialog()
        ElseIf e.KeyCode = Keys.F3 Then

        ElseIf e.KeyCode = Keys.F4 Then

        ElseIf e.KeyCode = Keys.F5 Then
            frmReportPreview_Load(Me, e)
        ElseIf e.KeyCode = Keys.F6 Then

        ElseIf e.KeyCode = Keys.F7 Then

        ElseIf e.KeyCode = Keys.F9 Then

        ElseIf e.KeyCode = Keys.F10 Then

        ElseIf e.KeyCode = Keys.F11 Then
            If Me.WindowState = FormWindowState.Normal Then
                Me.WindowState = FormWindowState.Maximized
            Else
                Me.WindowState = FormWindowState.Normal
            End If
        ElseIf e.KeyCode = Keys.F12 Then

        ElseIf e.KeyCode = Keys.Escape Then
            ' While the report renders, Escape only cancels; once rendering has stopped, Escape
            ' closes the form.
            If FlexReport1.IsBusy Then
                FlexReport1.Cancel = True
            Else
                btnClose_Click(sender, e)
            End If
        ElseIf e.Control AndAlso e.KeyCode = Keys.P Then
            'Ctrl+P
            showPrintDialog()
        ElseIf (e.Control AndAlso e.Shift AndAlso e.KeyCode = Keys.S) Then
            'Ctrl+Shift+S
            ReportObject.SaveReportDefinition()
        ElseIf (e.Control AndAlso e.Shift AndAlso e.KeyCode = Keys.C) Then
            'Ctrl+Shift+C
            Clipboard.SetDataObject(String.Format("--File: {0} {4}--Name: {1} {4}--Source: {2} {4}--Note: {3}", ReportObject.DefinitionFile, ReportObject.Name, ReportObject.ReportSource, ReportObject.ErrorDescription, vbNewLine), False)
            CoreLib.Dialogs.Alert("OK", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        Else
            ' Keys not handled above are passed to the shared TAB-navigation helper.
            CoreLib.Dialogs.HandleNextTAB(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Refuses to close while rendering. btnClose_Click sets Cancel first, but if the render is
    ''' still busy when Close runs, this close request is dropped.
    ''' </summary>
    Private Sub frmReportPreview_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If FlexReport1.IsBusy Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Hands focus back to the owning form, if any, after this preview closes.
    ''' </summary>
    Private Sub frmTheForm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        If Me.Owner IsNot Nothing Then
            Me.Owner.Activate()
        End If
    End Sub

    Private Sub btnExportExcel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not FlexReport1.IsBusy Then
            If ReportObject.Name = "" Then Exit Sub
            Dim sfdExcel As New SaveFileDialog
            With sfdExcel
                .Title = Me.Text
                .Filter = "Excel files(*.xls)|*.xls"
                .DefaultExt = "xls"
                .AddExtension = True
                .FileName = ReportObject.Name & ".xls"
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    Me.Cursor = Cursors.WaitCursor
                    Me.Cursor = Cursors.Default
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Export is ignored while the report is rendering, because the label harvest reads
    ''' FlexReport1.Fields.
    ''' </summary>
    Private Sub btnExportExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not FlexReport1.IsBusy Then
            ExportReportSource()
        End If
    End Sub

    ''' <summary>
    ''' Cancels any render before closing; FormClosing still blocks the close if the report remains
    ''' busy.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FlexReport1.Cancel = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the search form without blocking, owned by this form. It passes the session's ID_DV
    ''' and the report's var* filter values, including the TU_NGAY and DEN_NGAY range.
    ''' </summary>
    Private Sub btnSearchTransaction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Cursor = Cursors.WaitCursor
        Dim frmTimChungTu As New TimKiemChungTuForm
        With frmTimChungTu
            .ID_DV = CoreLib.SessionHelper.ID_DV
            .MA_TK = ReportObject.varMA_TK
            .ID_DT = ReportObject.varID_DT
            .ID_SP = ReportObject.varID_SP
            .ID_KM = ReportObject.varID_KM
            .ID_VV = ReportObject.varID_VV
            .TU_NGAY = ReportObject.varTU_NGAY
            .DEN_NGAY = ReportObject.varDEN_NGAY
            .ParentCall = False
            .Show(Me)
        End With
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnBitsHelp_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    ''' <summary>
    ''' Accepts only a DataTable, using its DefaultView so the table's sort and filter carry over,
    ''' or a DataView. For any other type it returns without exporting or showing a message.
    ''' </summary>
    Private Sub ExportReportSource()
        Try
            If ReportObject.ReportSourceSet Is Nothing Then Exit Sub
            Dim dvResult As DataView
            If TypeOf ReportObject.ReportSourceSet Is DataTable Then
                dvResult = CType(ReportObject.ReportSourceSet, DataTable).DefaultView
            ElseIf TypeOf ReportObject.ReportSourceSet Is DataView Then
                dvResult = ReportObject.ReportSourceSet
            Else
                Exit Sub
            End If
            Try
                Dim label As String = String.Empty
                Dim value As String = String.Empty
                ' Errors while collecting labels are shown in a message box, and the export still
                ' goes ahead afterwards.
                For Each reportField As C1.Win.FlexReport.FieldBase In FlexReport1.Fields
                    label = reportField.Name
                    ' Exact type checks: only plain Field and TextField instances supply labels,
                    ' and calculated fields or fields with empty text are skipped.
                    If reportField.GetType = GetType(Field) Then
                        Dim _field As Field = TryCast(reportField, Field)
                        If _field.Calculated OrElse String.IsNullOrEmpty(_field.Text) Then
                            Continue For
                        End If
                        value = TryCast(reportField, Field).Text
                    ElseIf reportField.GetType = GetType(TextField) Then
                        Dim _field As TextField = TryCast(reportField, TextField)
                        value = _field.Text
                    Else
                        Continue For
                    End If
                    ' Strips the first "Label" marker, or else "lbl", or else "ctl", ignoring
                    ' case. "lblTotal" and "TotalLabel" both become "Total".
                    Dim index As Integer = label.IndexOf("Label", StringComparison.OrdinalIgnoreCase)
                    If index >= 0 Then
                        label = label.Remove(index, 5)
                    Else
                        index = label.IndexOf("lbl", StringComparison.OrdinalIgnoreCase)
                        If index >= 0 Then
                            label = label.Remove(index, 3)
                        Else
                            index = label.IndexOf("ctl", StringComparison.OrdinalIgnoreCase)
                            If index >= 0 Then
                                label = label.Remove(index, 3)
                            End If
                        End If
                    End If
                    ' The first field to produce a key wins, and labels already set on
                    ' ReportObject are never overwritten.
                    If Not ReportObject.Labels.ContainsKey(label) Then
                        If value <> "" Then
                            ReportObject.SetLabel(label, value)
                        End If
                    End If
                Next
            Catch ex1 As Exception
                MsgBox(ex1.Message)
            End Try
            ' An untitled report takes the window caption as its Excel title.
            If String.IsNullOrEmpty(ReportObject.Title) Then
                ReportObject.Title = Me.Text
            End If
            ReportObject.SaveExcel(dvResult, "", "", "")
        Catch ex As Exception
            ' Logs with the method name, then shows the failure to the user.
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            CoreLib.Dialogs.ThongBao(CoreLib.App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", CoreLib.eDefaultButton.Button1)
        End Try
    End Sub
    ''' <summary>
    ''' Used by both F2 and Ctrl+P; it does nothing while rendering is in progress.
    ''' </summary>
    Private Sub showPrintDialog()
        If Not FlexReport1.IsBusy Then
            FlexReportViewer.Print()
        End If
    End Sub

    Private Sub btnCalc_Click(sender As Object, e As EventArgs)
        Me.Cursor = Cursors.WaitCursor
        ' Starts the system calculator through the shell; the wait cursor only covers the launch.
        Process.Start("calc")
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnSendMail_Click(sender As Object, e As System.EventArgs)
        Me.Cursor = Cursors.WaitCursor
        ' The e-mail form gets the live FlexReport1, a session id from the report's hash code, and
        ' a subject of title-or-name plus the time, for example "Sales (yyyy-MM-dd HH:mm)".
        CoreLib.Dialogs.ShowForm(New EmailReportForm With {
                                .C1ReportObject = FlexReport1,
                                .SestionID = ReportObject.ReportHashCode.ToString,
                            .Subject = IIf(ReportObject.Title <> "", ReportObject.Title, ReportObject.Name) & " (" & Now.ToString("yyyy-MM-dd HH:mm") & ")"
                            }, Me, "", False, FormStartPosition.CenterScreen)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The error banner lists the support website, and clicking it opens that same address.
    ''' </summary>
    Private Sub lblReportMessage_Click(sender As Object, e As System.EventArgs) Handles lblReportMessage.Click
        Process.Start(CoreLib.App.WebSite)
    End Sub
#End Region

#Region "MSc stuff"
    ''' <summary>
    ''' During RenderAsync these events can arrive on a worker thread, so each handler marshals
    ''' label changes through Invoke. Invoke blocks until the UI thread has applied the change.
    ''' </summary>
    Private Sub FlexReport1_StartReport(sender As Object, e As EventArgs) Handles FlexReport1.StartReport
        If lblRender.InvokeRequired Then
            Try
                lblRender.Invoke(Sub()
                                     lblRender.Visible = True
                                 End Sub)
            Catch ex As Exception
                LogService.Error(ex)
            End Try
        Else
            lblRender.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' RenderCompleted, ExportCompleted and EndReport all hide the label, so whichever event fires
    ''' last leaves it hidden.
    ''' </summary>
    Private Sub FlexReport1_RenderCompleted(sender As Object, e As AsyncCompletedEventArgs) Handles FlexReport1.RenderCompleted
        If lblRender.InvokeRequired Then
            Try
                lblRender.Invoke(Sub()
                                     lblRender.Visible = False
                                 End Sub)
            Catch ex As Exception
                LogService.Error(ex)
            End Try
        Else
            lblRender.Visible = False
        End If

    End Sub

    Private Sub FlexReport1_ExportCompleted(sender As Object, e As C1.Win.C1Document.ExportCompletedEventArgs) Handles FlexReport1.ExportCompleted
        If lblRender.InvokeRequired Then
            Try
                lblRender.Invoke(Sub()
                                     lblRender.Visible = False
                                 End Sub)
            Catch ex As Exception
                LogService.Error(ex)
            End Try
        Else
            lblRender.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Sets the message as each page starts, from FlexReport1.Page; page 3 shows "Trang 3" with the
    ''' Esc hint on the next line.
    ''' </summary>
    Private Sub FlexReport1_StartPage(sender As Object, e As ReportEventArgs) Handles FlexReport1.StartPage
        Dim msg As String = String.Format("Chương trình đang tải dữ liệu. Trang {0} ...", FlexReport1.Page) & vbCrLf & "(Nhấn phím ESC để dừng báo cáo)"
        If lblRender.InvokeRequired Then
            lblRender.Invoke(Sub() lblRender.Text = msg)
        Else
            lblRender.Text = msg
        End If
    End Sub
    ''' <summary>
    ''' Hides the progress label when the report ends, including when an Escape cancel stops it.
    ''' </summary>
    Private Sub FlexReport1_EndReport(sender As Object, e As EventArgs) Handles FlexReport1.EndReport
        If lblRender.InvokeRequired Then
            Try
                lblRender.Invoke(Sub()
                                     lblRender.Visible = False
                                 End Sub)
            Catch ex As Exception
                LogService.Error(ex)
            End Try
        Else
            lblRender.Visible = False
        End If

    End Sub
#End Region

End Class
