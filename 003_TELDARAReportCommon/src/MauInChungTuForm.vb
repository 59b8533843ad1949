' Manages the print templates for one document type: it lists stored templates in a grid, edits
' and saves them to the database, prints the selected one, and keeps per-user local overrides.
' LoadFormData builds the grid from three sources in order: the stored rows for ReportTag, then
' any ReportList entries missing from them, then local settings laid over each row unless a reset
' is asked for. SetFormState switches between browsing and editing. btnSave writes changed rows
' through ReportsClass and reloads. btnOK and btnDelete write or remove the local settings, using
' the same key format that LoadFormData reads.
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Dictionary
Imports TELDARA.Extensions
Imports TELDARA.LogManager

Public Class MauInChungTuForm
    ''' <summary>
    ''' Zero makes btnOK do nothing. It also forms part of both ReportTag and the local-setting key.
    ''' </summary>
    Private m_ID_LOAI_CT As Integer = 0
    Public Property ID_LOAI_CT As Integer
        Get
            Return m_ID_LOAI_CT
        End Get
        Set(value As Integer)
            m_ID_LOAI_CT = value
        End Set
    End Property

    Public Property ID_PS As Integer = 0

    ''' <summary>
    ''' Supplies the report names offered in each row's ReportName drop-down, based on that row's
    ''' ReportFile.
    ''' </summary>
    Public Property ReportObject As New ReportsClass

    ''' <summary>
    ''' Templates the caller offers. Entries with no stored row are added to the grid as new rows,
    ''' and their ReportUI values give the display map for the ReportUI column.
    ''' </summary>
    Private m_ReportList As List(Of ReportInfo)
    Public Overridable Property ReportList As List(Of ReportInfo)
        Get
            Return m_ReportList
        End Get
        Set(value As List(Of ReportInfo))
            m_ReportList = value
        End Set
    End Property

    Private m_ReportTag As String = String.Empty
    ''' <summary>
    ''' Built on first read and cached. For example, ID_LOAI_CT = 5 gives "ID_LOAI_CT=5". Changing
    ''' ID_LOAI_CT after the first read leaves the tag unchanged, so set it before the form is
    ''' shown.
    ''' </summary>
    Public ReadOnly Property ReportTag As String
        Get
            If String.IsNullOrEmpty(m_ReportTag) Then
                m_ReportTag = String.Format("ID_LOAI_CT={0}", m_ID_LOAI_CT)
            End If
            Return m_ReportTag
        End Get
    End Property

    Private m_MauInChungTu As New MauInChungTuClass()
    Private m_dtReports As DataTable = Nothing
    ''' <summary>
    ''' reset = True skips the local-setting overlay, so the grid shows only stored and ReportList
    ''' values.
    ''' </summary>
    Public Sub LoadFormData(Optional reset As Boolean = False)
        m_dtReports = m_MauInChungTu.LoadMauInChungTu(Me.ReportTag)

        ' The table is reloaded on every call, so this unbound flag column is added to a fresh
        ' table each time. It defaults to False until a local setting is found.
        Dim usingLocalSetting As New DataColumn("UsingLocalSetting", GetType(Boolean))
        usingLocalSetting.DefaultValue = False
        m_dtReports.Columns.Add(usingLocalSetting)

        If ReportList Is Nothing Then m_ReportList = New List(Of ReportInfo)

        For Each r As ReportInfo In ReportList
            ' Matches on ReportUI, so a ReportList entry whose template is already stored is not
            ' duplicated. New rows stay in the Added state, so the next Save inserts them.
            If m_dtReports.Select(String.Format("{0}='{1}'", "ReportUI", r.ReportUI)).Length <= 0 Then
                Dim row As DataRow = m_dtReports.NewRow()
                row.CopyInfo(r, False)
                row("ReportUI") = r.ReportUI
                row("ReportFile") = r.DefinitionFile
                row("ReportSource") = r.ReportSource
                row("ReportSourceSub") = r.ReportSourceSub
                row("ReportName") = r.Name
                row("ReportTitle") = r.Title
                row("ReportDescription") = r.Description
                m_dtReports.Rows.Add(row)
            End If
        Next
        ' Tạo mới list
        c1gList.DataSource = Nothing
        ' The DataSource is cleared first so the grid rebinds to the new table instead of keeping
        ' the old columns and rows.
        c1gList.DataSource = m_dtReports
        ' Depends on BackupCaption having run once in the Shown handler. Rebinding resets the
        ' headers, and this puts the saved captions back.
        c1gList.RestoreCaption()
        c1gList.BypassNonEdit = False


        If Not reset Then
            ' Starts after the fixed header rows and skips the grid's new-row placeholder, which
            ' has no ReportUI.
            For i As Integer = c1gList.Rows.Fixed To c1gList.Rows.Count - 1
                If Not c1gList.Rows(i).IsNew Then
                    Dim r As ReportInfo = ReportHelper.LoadReportSetting( _
                        String.Format(ReportHelper.SettingKeyFormat, SessionHelper.ID_DV, ID_LOAI_CT, c1gList(i, "ReportUI")))
                    If r IsNot Nothing Then
                        c1gList.Rows(i).CopyInfo(r, False)
                        c1gList.Rows(i)("ReportFile") = r.DefinitionFile
                        c1gList.Rows(i)("ReportSource") = r.ReportSource
                        c1gList.Rows(i)("ReportSourceSub") = r.ReportSourceSub
                        c1gList.Rows(i)("ReportName") = r.Name
                        c1gList.Rows(i)("ReportTitle") = r.Title
                        c1gList.Rows(i)("ReportDescription") = r.Description
                        ' A ticked box tells the user that this row shows local-setting values,
                        ' not the stored ones.
                        c1gList.SetCellCheck(i, c1gList.Cols("UsingLocalSetting").Index, CheckEnum.Checked)
                    Else
                        c1gList.SetCellCheck(i, c1gList.Cols("UsingLocalSetting").Index, CheckEnum.Unchecked)
                    End If
                End If
            Next
        End If
        ' The check boxes and local overrides set above are no edits: stored rows stay unchanged
        ' for Save.
        For Each row As DataRow In m_dtReports.Rows
            ' Only Modified rows are accepted. Rows added from ReportList remain Added and still
            ' count as changes when saving.
            If row.RowState = DataRowState.Modified Then row.AcceptChanges()
        Next


        Dim dicDistinct As Dictionary(Of String, String) = _
            ReportList.Distinct() _
            .ToDictionary(Function(x) x.ReportUI, Function(x) x.Description, StringComparer.InvariantCultureIgnoreCase)
        c1gList.Cols("ReportUI").DataMap = dicDistinct

        ' Loads the unit list for the BranchID drop-down.
        Dim dt As DataTable = (New DonViClass).LoadTable(DonViClass.LoadingEnum.QuanLy, "*")

        Dim drNew As DataRow = dt.NewRow
        ' An extra first entry with ID_DV 0, shown as "-" / "All", lets a template apply to every
        ' unit.
        drNew("ID_DV") = 0
        drNew("MA_DV") = "-"
        drNew("TEN_DV") = "All"
        dt.Rows.InsertAt(drNew, 0)

        SystemHelper.SetDataMap(dt, c1gList, "BranchID", "ID_DV", "MA_DV;TEN_DV")

        For i As Integer = c1gList.Rows.Fixed To c1gList.Rows.Count - 1
            If Not c1gList.Rows(i).IsNew Then
                ' Each data row gets its own ReportName drop-down, because the choices depend on
                ' that row's ReportFile.
                SetStyleReportComboList(i)
            End If
        Next
    End Sub

    Public Sub SetStyleReportComboList(ByVal _row As Integer)
        ' Negative indexes come from a grid with no current row.
        If _row < 0 Then Return
        Try
            Dim strModuleName As String = c1gList(_row, "ReportFile").ToString()
            ' A row without a ReportFile keeps its current style and has no list to offer.
            If String.IsNullOrEmpty(strModuleName) Then Return

            Dim style As CellStyle
            Dim ColName As String = "ReportName"
            ' The style name is unique per row, for example "StyleReportName3" for row 3. Calling
            ' this again for the same row reuses and remaps the existing style instead of adding
            ' another.
            style = c1gList.Styles.Item("Style" & ColName & CStr(_row))
            If style Is Nothing Then
                style = c1gList.Styles.Add("Style" & ColName & CStr(_row))
            End If

            Dim dicDistinct As Dictionary(Of String, String) = _
                ReportObject.GetReportList(strModuleName) _
                .Distinct().ToDictionary(Function(x) x.Key, Function(x) x.Value.DisplayName, StringComparer.InvariantCultureIgnoreCase)
            style.DataMap = dicDistinct

            c1gList.SetCellStyle(_row, ColName, style)
        Catch ex As Exception
            ' Any failure, such as an unreadable ReportFile, is logged and shown. The row keeps
            ' whatever style it had.
            LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(ex.Message)
        End Try
    End Sub

    Private Sub SetFormState(ByVal action As Integer)
        ' Called before any data is bound, the grid has no columns to configure, so nothing
        ' changes, not even ActionState.
        If c1gList.DataSource Is Nothing Then Return
        Me.ActionState = action

        Dim bIsEdit As Boolean = False
        ' Editing and Adding share one layout. Every other state uses the browse layout.
        If Me.ActionState = ActionStateEnum.Editing Or Me.ActionState = ActionStateEnum.Adding Then
            bIsEdit = True
            c1gList.KeyActionEnter = KeyActionEnum.MoveAcross
            c1gList.KeyActionTab = KeyActionEnum.MoveAcross

            ' While editing, printing and writing local settings are hidden, so they cannot run on
            ' unsaved rows.
            SetControlsVisible(False, btnEdit, btnPrint, btnOK)
            SetControlsVisible(True, btnSave, btnCancel)
        Else
            bIsEdit = False
            c1gList.KeyActionEnter = KeyActionEnum.None
            c1gList.KeyActionTab = KeyActionEnum.None

            SetControlsVisible(True, btnEdit, btnPrint, btnOK)
            SetControlsVisible(False, btnSave, btnCancel)
        End If

        ' Editing stays on in browse mode too. That is how users change the name, description and
        ' check box before writing local settings with OK.
        c1gList.AllowEditing = True
        c1gList.AllowAddNew = bIsEdit
        ' Rows are never removed from the grid directly. Shift+F8 marks them instead, and Save
        ' deletes them.
        c1gList.AllowDelete = False

        c1gList.Cols("UsingLocalSetting").Visible = True
        c1gList.Cols("UsingLocalSetting").AllowEditing = True

        ' The source, file and branch columns appear only in edit mode. Those fields belong to the
        ' stored template.
        c1gList.Cols("ReportSource").Visible = bIsEdit
        c1gList.Cols("ReportSourceSub").Visible = bIsEdit

        c1gList.Cols("ReportUI").Visible = True
        c1gList.Cols("ReportUI").AllowEditing = False

        c1gList.Cols("ReportDescription").Visible = True
        c1gList.Cols("ReportDescription").AllowEditing = True

        c1gList.Cols("ReportFile").Visible = bIsEdit

        c1gList.Cols("ReportName").Visible = True
        c1gList.Cols("ReportName").AllowEditing = True

        c1gList.Cols("ReportTitle").Visible = True
        ' The title can only be changed in edit mode, unlike the name and description.
        c1gList.Cols("ReportTitle").AllowEditing = bIsEdit

        c1gList.Cols("BranchId").Visible = bIsEdit

        c1gList.AutoSizeCols()
    End Sub

    ''' <summary>
    ''' Shows a message and returns False when there are errors or no rows. Otherwise it returns
    ''' True.
    ''' </summary>
    Public Function ValidFormData() As Boolean
        Dim iRowCount As Integer = 0
        Dim iRowError As Integer = 0
        Dim strTmp As String = ""


        If iRowError > 0 Then
            If strTmp <> "" Then
                Dialogs.ThongBao("Quý vị kiểm tra lại các thông tin sau: " & strTmp)
            End If
            Return False
        ElseIf iRowCount <= 0 Then
            Dialogs.ThongBao(App.Message_InvalidData)
            Return False
        End If
        Return True
    End Function

    Private Sub frmMauInChungTu_List_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Each shortcut works only while its button is visible and enabled, so the current form
        ' state also decides which keys act.
        If e.KeyCode = Keys.F1 Then
            ActionHelp()
        ElseIf e.KeyCode = Keys.F2 Then
            If btnPrint.Visible And btnPrint.Enabled Then
                btnPrint_Click(btnPrint, e)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            If btnEdit.Visible And btnEdit.Enabled Then
                btnEdit_Click(btnEdit, e)
            End If
        ElseIf e.KeyCode = Keys.F4 Then
        ElseIf e.KeyCode = Keys.F5 Then
            If btnRefresh.Visible And btnRefresh.Enabled Then
                btnRefresh_Click(btnRefresh, e)
            End If
        ElseIf e.KeyCode = Keys.F6 Then
        ElseIf e.KeyCode = Keys.F7 Then
        ElseIf e.Control And e.KeyCode = Keys.F8 Then
        ElseIf e.KeyCode = Keys.F9 Then
            If btnOption.Visible And btnOption.Enabled Then
                btnOption_Click(btnOption, e)
            End If
        ElseIf e.KeyCode = Keys.F10 Then
        ElseIf e.KeyCode = Keys.F11 Then
            If Me.WindowState = FormWindowState.Normal Then
                Me.WindowState = FormWindowState.Maximized
            Else
                Me.WindowState = FormWindowState.Normal
            End If
        ElseIf e.KeyCode = Keys.F12 Then
            If btnSave.Visible And btnSave.Enabled Then
                btnSave_Click(btnSave, e)
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape cancels the edit when editing and closes the form otherwise.
            If Me.ActionState = ActionStateEnum.Editing Or Me.ActionState = ActionStateEnum.Adding Then
                If btnCancel.Visible And btnCancel.Enabled Then
                    btnCancel_Click(btnCancel, e)
                End If
            Else
                If btnClose.Visible And btnClose.Enabled Then
                    btnClose_Click(btnClose, e)
                End If
            End If
        Else
            ' Keys not handled above go to the shared tab-navigation handler. F4, F6, F7, Ctrl+F8
            ' and F10 are consumed without any action.
            Dialogs.HandleNextTAB(CType(sender, Form), e)
        End If
    End Sub

    ''' <summary>
    ''' Runs on Shown, not Load, so the form is already on screen when the permission check may
    ''' close it.
    ''' </summary>
    Private Sub frmMauInChungTu_List_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Kiểm tra phân quyền nhập liệu
        If Not SetPermission(Me, btnEdit, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) Then
            Dialogs.ThongBao(App.Message_NoPermition)
            Me.Close()
            Return
        End If

        ' Must run before LoadFormData, because each reload restores the captions saved here.
        c1gList.BackupCaption()

        ' Nạp thông tin và cập nhật lưới
        Me.LoadFormData()
        lblID_LOAI_CT.Text = Me.ReportTag

        ' Thiết lập trạng thái của Form
        SetFormState(ActionStateEnum.DoNothing)
        Me.IsBusy = False
    End Sub

    Private Sub frmForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Đang Edit hoặc thêm mới thì hỏi người dùng
        If Me.ActionState = ActionStateEnum.Editing Or Me.ActionState = ActionStateEnum.Adding Then
            ' Closing during an edit needs a Yes. Any other answer cancels the close and keeps the
            ' unsaved grid.
            Dim iOption As DialogResult = Dialogs.ThongBao(App.Message_ConfirmCancelUpdate, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If iOption <> Windows.Forms.DialogResult.Yes Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub frmForm_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Gives focus back to the calling window.
        If Me.Owner IsNot Nothing Then Me.Owner.Activate()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ActionHelp()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' A negative Row means no row is selected.
        Dim _row As Integer = c1gList.Row
        If _row < 0 Then
            Dialogs.ThongBao("Mẫu không xác định")
            Exit Sub
        End If

        Dim r As New ReportInfo
        ' Copies the matching fields from the grid row. The report fields are then set explicitly
        ' because their column names differ from the ReportInfo property names.
        Extentions.ImportDataRow(r, c1gList.Rows(_row))
        r.DefinitionFile = CStr(c1gList.Rows(_row)("ReportFile"))
        r.ReportSource = CStr(c1gList.Rows(_row)("ReportSource"))
        r.ReportSourceSub = CStr(c1gList.Rows(_row)("ReportSourceSub"))
        r.Name = CStr(c1gList.Rows(_row)("ReportName"))
        r.Title = CStr(c1gList.Rows(_row)("ReportTitle"))
        r.Description = CStr(c1gList.Rows(_row)("ReportDescription"))

        If r.DefinitionFile = "" Then
        Else
            ' Expands the folder token. For example, "%ReportDir%\A.rpt" with ReportFolder "C:\R"
            ' becomes "C:\R\A.rpt".
            r.DefinitionFile = r.DefinitionFile.Replace("%ReportDir%", App.ReportFolder)
        End If
        If r.ReportSource = "" Then
        Else
            ' Here the document id is passed as a parameter. PrintMauChungTu instead substitutes
            ' it into the source text.
            r.ReportSourceParameterList = New List(Of DbParameter)({New DbParameter("@ID_PS", ID_PS)})
        End If
        If r.ReportSourceSub = "" Then
        Else
            r.ReportSourceSubParameterList = New List(Of DbParameter)({New DbParameter("@ID_PS", ID_PS)})
        End If
        ReportHelper.PrintMauChungTu(r, True)
    End Sub
    ''' <summary>
    ''' Uses ByRef, so the caller's strings come back with the folder expanded, the id substituted
    ''' and the title upper-cased.
    ''' </summary>
    Public Sub PrintMauChungTu(ByVal ID_PS As Integer, ByRef strReportTitle As String, _
                         ByRef strReportFile As String, ByRef strReportName As String, _
                         ByRef strReportSource As String, ByRef strReportSourceSub As String, _
                         ByVal _Preview As Boolean)

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        If strReportFile = "" Then
        Else
            strReportFile = strReportFile.Replace("%ReportDir%", App.ReportFolder)
        End If
        If strReportSource = "" Then
        Else
            ' Plain text replacement. With ID_PS = 42, every "@ID_PS" in the source becomes "42".
            strReportSource = strReportSource.Replace("@ID_PS", ID_PS.ToString())
        End If
        If strReportSourceSub = "" Then
        Else
            strReportSourceSub = strReportSourceSub.Replace("@ID_PS", ID_PS.ToString())
        End If
        If strReportTitle = "" Then
        Else
            strReportTitle = strReportTitle.ToUpper()
        End If

        ' Preview opens a viewer. Otherwise the report goes straight to the printer.
        If _Preview Then
            Dim frmP As New ReportsClass
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            frmP.DefinitionFile = strReportFile
            frmP.ReportSource = strReportSource
            frmP.ReportSourceSub = strReportSourceSub
            frmP.Name = strReportName
            frmP.Title = strReportTitle
            Windows.Forms.Cursor.Current = Cursors.Default

            frmP.ShowPreview()
        Else
            Dim frmP As New ReportsClass
            frmP.DefinitionFile = strReportFile
            frmP.ReportSource = strReportSource
            frmP.ReportSourceSub = strReportSourceSub
            frmP.Name = strReportName
            frmP.Title = strReportTitle
            frmP.Print()
        End If

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub


    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' The reset flag drops the local-setting overlay, so the grid shows stored values only.
        Me.LoadFormData(True)
    End Sub

    Private Sub btnOption_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOption.Click

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub c1gList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1gList.DoubleClick
        ' Double-click prints only in browse mode, so clicking while editing does not print.
        If Me.ActionState = ActionStateEnum.Editing Or Me.ActionState = ActionStateEnum.Adding Then Return
        btnPrint_Click(btnPrint, e)
    End Sub

    Private Sub c1gList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles c1gList.KeyDown
        ' Errors are not raised here. The error source is shown once at the end of the handler.
        On Error Resume Next
        If sender Is Nothing OrElse sender.Row < 0 Then Return
        If e.KeyCode = Keys.Enter Then
            If Me.ActionState = ActionStateEnum.Editing Or Me.ActionState = ActionStateEnum.Adding Then Return
            btnPrint_Click(btnPrint, e)
        ElseIf e.KeyCode = Keys.F6 Then
            ' F6 rebuilds the ReportName list of the current row by hand.
            SetStyleReportComboList(c1gList.Row)
        ElseIf e.Shift And e.KeyCode = Keys.F8 Then
            If c1gList.Row >= 0 Then
                If Dialogs.ThongBao("Quý vị có chắc chắn xóa dòng chi tiết này không?", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                    ' Setting this column marks the DataRow as Modified, so the row is included in
                    ' Save's changes, where its RowState value sends it down the delete path.
                    c1gList.Rows(c1gList.Row)("RowState") = RowStateEnum.DeletedRow
                End If
            End If
        End If

        If Err.Number <> 0 Then
            Dialogs.ThongBao(Err.Source)
        End If
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' Edit mode needs an extra authorization prompt on top of the permission checked at
        ' startup.
        If SessionHelper.IsAuthorized(Me.GetType().FullName, "Nhập mã bảo vệ") Then
            SetFormState(ActionStateEnum.Editing)
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Pending cell edits are committed to the DataTable before the row states are scanned.
        ' Without this, the last edited cell would not be saved.
        c1gList.FinishEditing()
        Me.BindingContext(m_dtReports).EndCurrentEdit()

        For i As Integer = 0 To m_dtReports.Rows.Count - 1
            ' Unchanged rows are skipped, and only changed rows get the stamps below.
            If m_dtReports.Rows(i).RowState = DataRowState.Unchanged Then Continue For
            m_dtReports.Rows(i)("ReportTag") = Me.ReportTag
            If DataHelper.IsEmpty(m_dtReports.Rows(i)("ReportGID")) Then
                ' New templates get a fresh GUID. Existing values are kept.
                m_dtReports.Rows(i)("ReportGID") = Guid.NewGuid()
            End If
            If DataHelper.IsEmpty(m_dtReports.Rows(i)("ReportCode")) Then
                ' ReportCode defaults to the report name when empty.
                m_dtReports.Rows(i)("ReportCode") = m_dtReports.Rows(i)("ReportName")
            End If
            If DataHelper.IsEmpty(m_dtReports.Rows(i)("DateCreate")) Then
                ' DateCreate is set only once, while DateModified is refreshed on every save.
                m_dtReports.Rows(i)("DateCreate") = Now
            End If
            m_dtReports.Rows(i)("DateModified") = Now
        Next

        Dim totalRowAffect As Integer = 0
        Dim _dtChanges As DataTable = m_dtReports.GetChanges()

        Dim _report As New ReportsClass()
        If _dtChanges IsNot Nothing Then
            For i As Integer = 0 To _dtChanges.Rows.Count - 1
                ' The custom RowState column chooses the action: NewRow or higher saves the row,
                ' and anything lower deletes it by ReportID.
                If _dtChanges.Rows(i)("RowState") >= RowStateEnum.NewRow Then
                    ' Thêm mới hoặc sửa
                    _report.ImportFromDrEx(_dtChanges.Rows(i))
                    ' A nonzero ReportID is treated as an existing record and updated. Zero means
                    ' insert.
                    If _report.ReportID Then
                        totalRowAffect += _report.UpdateEx()
                    Else
                        totalRowAffect += _report.InsertEx()
                    End If
                Else
                    ' Xóa
                    Dim _ReportID As Integer = DataHelper.GetValue(_dtChanges.Rows(i)("ReportID"), 0)
                    ' Rows marked for deletion that were never stored have ReportID 0 and are
                    ' skipped.
                    If _ReportID Then
                        totalRowAffect += _report.Delete(_ReportID)
                    End If
                End If
            Next
        End If

        If totalRowAffect > 0 Then
            ' Reloads only when something was written. The state still returns to browse either
            ' way.
            Dialogs.Alert(App.Message_Updated & totalRowAffect)
            Me.LoadFormData()
        End If

        SetFormState(ActionStateEnum.DoNothing)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If Dialogs.ThongBao("Quý vị có chắc chắn hủy bỏ những thay đổi không?", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
            ' Reloading with local settings discards every unsaved grid change.
            Me.LoadFormData()
            SetFormState(ActionStateEnum.DoNothing)
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Without a document type, the setting key would not identify any template group.
        If m_ID_LOAI_CT = 0 Then Return
        Dialogs.EndCurrentEdit(Me)
        c1gList.FinishEditing()

        ' Writes one local setting per data row, using the key LoadFormData reads. The next normal
        ' load then shows these values with the box ticked.
        For i As Integer = c1gList.Rows.Fixed To c1gList.Rows.Count - 1
            If c1gList.Rows(i).IsNew = False Then
                Dim r As New ReportInfo
                Extentions.ImportDataRow(r, c1gList.Rows(i))
                r.DefinitionFile = CStr(c1gList.Rows(i)("ReportFile"))
                r.Name = CStr(c1gList.Rows(i)("ReportName"))
                r.Title = CStr(c1gList.Rows(i)("ReportTitle"))
                r.Description = CStr(c1gList.Rows(i)("ReportDescription"))

                ReportHelper.SaveReportSetting( _
                    String.Format(ReportHelper.SettingKeyFormat, SessionHelper.ID_DV, ID_LOAI_CT, r.ReportUI), _
                    r)
            End If
        Next

        Dialogs.Alert("Đã thực hiện.")
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim ex As String = String.Empty
        Try
            ' Goes through ReportList, not the grid, so stored rows that are not in ReportList
            ' keep their local settings.
            For Each r As ReportInfo In ReportList
                ReportHelper.DeleteDefaultMauIn(String.Format(ReportHelper.SettingKeyFormat, SessionHelper.ID_DV, ID_LOAI_CT, r.ReportUI))
            Next
            ex = "Quý vị đã bỏ chọn mẫu in mặc định."
        Catch ex1 As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex1)
            ex = ex1.Message
        End Try

        ' Shows either the confirmation text or the message of the first failure. Entries
        ' processed before the failure stay removed.
        Dialogs.Alert(ex)
    End Sub

    Private Sub c1gList_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles c1gList.AfterEdit
        ' Changing ReportFile changes which report names are valid, so that row's drop-down is
        ' rebuilt.
        If e.Col = c1gList.Cols("ReportFile").Index Then
            SetStyleReportComboList(e.Row)
        End If
    End Sub
End Class
