' Lists salary report rows in a grid, filtered by the period chosen in the cbPYear combo, and
' shows a tree of report groups beside it. On load the combo is filled from oReportGroups, the
' grid is bound to a filtered view of oReportMain's rows and the tree is built from the group
' table. Toolbar buttons and function keys move the form between View, Add and Edit through
' ReportDataState and ChangedReportDataState. oReportMain is the shared record buffer: selecting a
' grid row copies that row into it and then into the controls, and saving copies the controls back
' into it before inserting or updating.
Imports TELDARA.CoreLib
Imports TELDARA.Controls

Partial Public Class frmHRM_ReportDetail_Salary
    Inherits TELDARA.CoreLib.FormBase16

#Region "Declare variables"

    ''' <summary>
    ''' Both report objects are used as soon as the form loads, so they must be assigned before Load
    ''' runs.
    ''' </summary>
    Dim oReportMain As bit9ReportMain
    Dim oReportGroups As bit9ReportGroups
    ''' <summary>
    ''' Holds every row returned by oReportMain.LoadTable(0); the period filter is applied through
    ''' its DefaultView, and cmdDel checks its row count.
    ''' </summary>
    Dim tblSalary_Children As DataTable
    ''' <summary>
    ''' Group rows for the tree, linked to each other through their ID and ParentID columns.
    ''' </summary>
    Dim tblSalary As DataTable

#End Region

#Region "Form_Events"

    Private Sub frmHRM_ReportDetail_Salary_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim tblYear As DataTable
        Dim dvSalary As DataView
        Dim drAll As DataRow

        Me.grdDetail.Clear()
        tblYear = oReportGroups.LoadTableChiTietNhat(0)
        dvSalary = New DataView()
        ' An extra "(All)" row with ID -2 goes first in the year list. When it is picked, the row
        ' filter below is cleared.
        drAll = tblYear.NewRow()
        drAll("Nam") = "(All)"
        drAll("ID") = -2
        tblYear.Rows.InsertAt(drAll, 0)

        Me.cbPYear.IsLoading = True
        Me.cbPYear.DataSourceType = BitsComboBox.enmDataSourceType.DataTable
        Me.cbPYear.VisibleColumns = New String() {"Nam"}
        Me.cbPYear.DisplayMember = "Nam"
        Me.cbPYear.ValueMember = "ID"
        Me.cbPYear.DataSource = tblYear
        Me.tvwReport.Refresh()
        Me.cbPYear.IsLoading = False

        Me.grdDetail.AutoResize = True
        tblSalary_Children = oReportMain.LoadTable(0)
        dvSalary = tblSalary_Children.DefaultView
        ' The combo value is joined into the filter text as it stands: a value of 5 gives
        ' "Period_Time_ = 5", while -2 gives an empty filter, which shows every row.
        dvSalary.RowFilter = If(cbPYear.Value.ToString() = "-2", "", "Period_Time_ = " & cbPYear.Value.ToString())
        ' The grid is bound to the live view here, so a later change to the DefaultView's
        ' RowFilter would show in the grid; LoadData binds a copied table instead.
        Me.grdDetail.DataSource = dvSalary
        Call TELDARA.CoreLib.AutoSizeColumns(Me.grdDetail, Nothing, AutoSizeModeEnum.AllCells)
        Me.grdDetail.AutoResize = True

        tblSalary = oReportGroups.LoadTable()
        Me.tvwReport.Update()
        Me.tvwReport.Nodes.Clear()
        ' Builds the tree from tblSalary, using Nam as the node text, ID as the key and ParentID
        ' as the link to each node's parent.
        Me.tvwReport.AddTreeNode(tblSalary, "Nam", "ID", "ParentID", Nothing)
    End Sub

    Private Sub frmHRM_ReportDetail_Salary_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        If Me.ActiveControl IsNot Nothing Then
            Me.ActiveControl.Select()
        End If

        ' F12 saves, F3 edits, F4 adds and Ctrl+F8 deletes. Each key runs its command only when
        ' that button is visible and enabled, so the shortcuts follow the same availability as the
        ' toolbar. Keys not handled here go to FormKeyDown.
        If e.KeyCode = Keys.F12 Then
            If Me.cmdSave.Visible AndAlso Me.cmdSave.Enabled Then
                cmdSave_Click(Me.cmdSave, e)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            If Me.cmdEdit.Visible AndAlso Me.cmdEdit.Enabled Then
                cmdEdit_Click(Me.cmdEdit, e)
            End If
        ElseIf e.KeyCode = Keys.F4 Then
            If Me.cmdAdd.Visible AndAlso Me.cmdAdd.Enabled Then
                cmdAdd_Click(Me.cmdAdd, e)
            End If
        ElseIf e.KeyCode = Keys.F8 AndAlso e.Control Then
            If Me.cmdDel.Visible AndAlso Me.cmdDel.Enabled Then
                cmdDel_Click(Me.cmdDel, e)
            End If
        ElseIf e.KeyCode = Keys.F10 Then
            TELDARAMsgBox("Function key F10.", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        ElseIf e.KeyCode = Keys.F1 Then
            TELDARAMsgBox("Help is not available.", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape first abandons an Add or Edit, and only closes the form when it is in any
            ' other state.
            If Me.ReportDataState = enmReportState.Add Or Me.ReportDataState = enmReportState.Edit Then
                If Me.cmdUndo.Visible AndAlso Me.cmdUndo.Enabled Then
                    cmdUndo_Click(Me.cmdUndo, e)
                End If
            Else
                If Me.cmdExit.Visible AndAlso Me.cmdExit.Enabled Then
                    cmdExit_Click(Me.cmdExit, e)
                End If
            End If
        Else
            FormKeyDown(CType(sender, Form), e)
        End If
    End Sub

    Private Sub frmHRM_ReportDetail_Salary_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only Add and Edit ask before closing; answering No cancels the close and keeps the
        ' unsaved input. In any other state the form closes without a prompt.
        If Me.ReportDataState = enmReportState.Add Or Me.ReportDataState = enmReportState.Edit Then
            If TELDARAMessageBox(gc_Message_Close_Form, MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub frmHRM_ReportDetail_Salary_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Makes the parent report reload after this form closes, so it shows rows saved or deleted
        ' here.
        If Me.ParentReport IsNot Nothing Then
            Me.ParentReport.ReloadData()
        End If
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.ReportDataState = enmReportState.Add
        Me.ChangedReportDataState(Me.ReportDataState)
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.ReportDataState = enmReportState.Edit
        Me.ChangedReportDataState(Me.ReportDataState)
    End Sub

    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Delete works only in View and only when rows are loaded. A row whose ReportID is 0 is
        ' skipped with no prompt, but the state is still reset to View.
        If Me.ReportDataState <> enmReportState.View Then Exit Sub
        If tblSalary_Children.Rows.Count < 1 Then Exit Sub

        If Me.grdDetail.Rows(Me.grdDetail.Row)("ReportID") <> 0 Then
            If TELDARAMessageBox(CStr("Delete " & Me.grdDetail.Rows(Me.grdDetail.Row)("ReportName") & "?"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = DialogResult.Yes Then
                oReportMain.Delete(CInt(Me.grdDetail.Rows(Me.grdDetail.Row)("ReportID")))
                Me.grdDetail.RemoveItem(Me.grdDetail.Row)
            End If
        End If

        Me.ReportDataState = enmReportState.View
        Me.ChangedReportDataState(Me.ReportDataState)
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim iCount As Integer
        iCount = 0
        ' Copies the controls into oReportMain before validating, so the check and the save both
        ' use what the user typed.
        Call GetDataFromControls(oReportMain)

        If CheckInvalidData() > 0 Then
            TELDARAMessageBox("Invalid data!", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Exit Sub
        End If

        ' Update runs in Edit and Insert runs in Add; in any other state neither runs, so iCount
        ' stays 0 and no message appears.
        If Me.ReportDataState = enmReportState.Edit Then
            iCount += oReportMain.Update()
        ElseIf Me.ReportDataState = enmReportState.Add Then
            ' GetDataFromGrid may have left the key of the last selected row in oReportMain, so it
            ' is reset before the new record is inserted.
            oReportMain.ReportID = 0
            iCount += oReportMain.Insert()
        End If

        ' Only a positive count returns the form to View and marks the parent as changed; with 0
        ' records saved, the form keeps its Add or Edit state.
        If iCount > 0 Then
            TELDARAMsgBox("Saved " & iCount & " record(s).", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Me.ReportDataState = enmReportState.View
            Me.ChangedReportDataState(Me.ReportDataState)
            If Me.ParentReport IsNot Nothing Then
                Me.ParentReport.IsDataChanged = True
            End If
        End If
    End Sub

    Private Sub cmdUndo_Click(ByVal sender As Object, ByVal e As EventArgs)
        If Me.ReportDataState = enmReportState.Add Or Me.ReportDataState = enmReportState.Edit Then
            ' Uses the same confirmation as closing; Yes returns the form to View.
            If TELDARAMessageBox(gc_Message_Close_Form, MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = DialogResult.Yes Then
                Me.ReportDataState = enmReportState.View
                Me.ChangedReportDataState(Me.ReportDataState)
            End If
        End If
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub cmdShowHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        TELDARAMessageBox(gc_Message_Help, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
    End Sub

    Private Sub cmdPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub cmdDeleteDetail_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub grdDetail_RowColChange(ByVal sender As Object, ByVal e As EventArgs) Handles grdDetail.RowColChange
        ' In Add mode, moving through the grid must not overwrite the controls the user is filling
        ' in.
        If Me.ReportDataState = enmReportState.Add Then Exit Sub
        ' Skips grid loading and header rows, since rows below Rows.Fixed carry no record.
        If Me.grdDetail.IsLoading Or Me.grdDetail.Row < Me.grdDetail.Rows.Fixed Then Exit Sub

        oReportMain.GetDataFromGrid(Me.grdDetail.Row, Me.grdDetail)
        Call ShowDataToControls(oReportMain)
    End Sub

#End Region

#Region "Procedure"

    ''' <summary>
    ''' Reloads the rows and applies the same period filter as Load, but binds a copy made by
    ''' ToTable. The grid is then detached from tblSalary_Children, so a new period needs another
    ''' call to LoadData.
    ''' </summary>
    Public Sub LoadData()
        Dim tblSalaryDetail As DataTable

        Me.grdDetail.Clear()
        tblSalary_Children = oReportMain.LoadTable(0)
        tblSalary_Children.DefaultView.RowFilter = If(cbPYear.Value.ToString() = "-2", "", "Period_Time_ = " & cbPYear.Value.ToString())
        tblSalaryDetail = tblSalary_Children.DefaultView.ToTable()
        Me.grdDetail.DataSource = tblSalaryDetail
        Call TELDARA.CoreLib.AutoSizeColumns(Me.grdDetail, Nothing, AutoSizeModeEnum.AllCells)
    End Sub

#End Region

End Class
