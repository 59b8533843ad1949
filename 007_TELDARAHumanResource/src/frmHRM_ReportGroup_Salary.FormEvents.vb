' Runs a form that maintains a tree of report groups. On load it reads every group into a cached
' table, builds the tree view from that table and loads report data for ID 0. ReportID acts as a
' mode that the handlers share: F4 sets it to 21 and F3 sets it to 31. In either of those modes
' Escape goes back instead of closing, closing asks for confirmation, and CheckValidData applies
' its duplicate-code check. Deleting a group updates the database, the cached table, the parent
' combo and the tree together, then returns to mode 0.
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.Report.Common
Imports TELDARA.Dictionary
Imports TELDARA.LogManager
Imports System.Data.DataTable
Imports System.Data.DataSet
Imports System.Data.SqlClient
Imports TELDARA.ExcelHelper
Imports C1.C1Excel
Imports TELDARA.Extensions
Imports TELDARA.Common
Imports C1.Win.C1Report
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Data.Sql
Imports System.Math
Imports TELDARA.OpenXML


Partial Public Class frmHRM_ReportGroup_Salary
	Inherits FormBase16
#Region "Module level variables"

	''' <summary>
	''' Record for the group being edited or deleted. Its ID and Code are used by the duplicate
	''' check and by deletion.
	''' </summary>
	Private RptGrpData As bit9ReportGroups
	Private RptMainData As bit9ReportMain
	''' <summary>
	''' Cached table of every group from SelectAll. The tree, the duplicate check and the delete
	''' handler all work on this one copy.
	''' </summary>
	Private rpModelData As DataTable
	Private mblnloadFormComplete As Boolean

#End Region

#Region "Loading form process"

	''' <summary>
	''' Copies the editing controls into the given record. An unselected parent or type becomes 0,
	''' so a group with no parent gets ParentID 0.
	''' </summary>
	Private Sub LoadMasterData(ByRef iData As bit9ReportGroups)
        With iData
            .ParentID = CInt(IIf(Me.cboParent.SelectedIndex < 0, 0, Me.cboParent.SelectedValue))
            .Code = CStr(IIf(Me.txtCode.Text = "", "", Me.txtCode.Text))
            .Name = CStr(IIf(Me.txtName.Text = "", "", Me.txtName.Text))
            .Type = CInt(IIf(Me.cboType.SelectedIndex < 0, 0, Me.cboType.SelectedValue))
            .Active = CBool(IIf(Not Me.chkActive.Checked, False, Me.chkActive.Checked))
        End With
    End Sub

    ''' <summary>
    ''' Returns the number of failed checks and marks each failing control with the error provider.
    ''' A result of 0 means the data passed.
    ''' </summary>
    Private Function CheckValidData() As Integer
        Dim intRow As Integer
        Dim intError As Integer
        intError = 0
        If Trim(Me.txtCode.Text) = "" Then
            intError = intError + 1
            SetErrorProvider(Me.txtCode, Me.ErrProvider, "", ErrorIconAlignment.MiddleLeft)
        End If
        If Trim(Me.txtName.Text) = "" Then
            intError = intError + 1
            SetErrorProvider(Me.txtName, Me.ErrProvider, "", ErrorIconAlignment.MiddleLeft)
        End If
        ' Looks up the record's code in the cached groups. If the code is not found, only the two
        ' empty-field checks count.
        intRow = FindRowIndex(Me.RptGrpData.Code, "", Me.rpModelData)
        If intRow < 0 Then
            Return intError
        End If
        ' In mode 21 any existing row with this code counts as a clash. In mode 31 a match is
        ' accepted only when it is the same group's row. For example, code "A" found on ID 5 while
        ' editing ID 5 passes, but found on ID 7 it fails. In mode 0 a match is not counted.
        If Me.ReportID = 21 Then
            intError = intError + 1
            SetErrorProvider(Me.txtCode, Me.ErrProvider, "", ErrorIconAlignment.MiddleLeft)
        ElseIf Me.ReportID = 31 Then
            If Me.rpModelData.Rows(intRow)("") <> Me.RptGrpData.ID Then
                intError = intError + 1
                SetErrorProvider(Me.txtCode, Me.ErrProvider, "", ErrorIconAlignment.MiddleLeft)
            End If
        End If
        Return intError
    End Function

    Private Sub SetDefaultControls()
    End Sub
#End Region

#Region "Form events"
	''' <summary>
	''' The order matters here. The group table is loaded before the tree is built from it, and the
	''' load flag is set before the first LoadReportData(0) call.
	''' </summary>
	Private Sub frmHRM_ReportGroups_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.RptMainData.GroupID = 0
        Me.pnlDetail.Refresh()
        Me.rpModelData = CType(Me.RptGrpData.SelectAll(), DataTable)
        Me.tvGroups.Focus()
        Me.tvGroups.Nodes.Clear()
        Me.tvGroups.AddTreeNode(Me.rpModelData, "", "", "", Nothing)
        Me.SetDefaultControls()
        Me.mblnloadFormComplete = True
        Me.LoadReportData(0)
    End Sub


    ''' <summary>
    ''' Every key press first clears existing error marks. Each shortcut fires only if its menu item
    ''' is visible and enabled, and delete needs Ctrl+F8. Keys not handled here go to
    ''' CommandKeyHandler.
    ''' </summary>
    Private Sub frmHRM_ReportGroups_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If Me.ErrProvider IsNot Nothing Then
            Me.ErrProvider.Clear()
        End If
        If e.KeyCode = Keys.F12 Then
            If Me.mnuSave.Visible AndAlso Me.mnuSave.Enabled Then
                Me.mnuSave_Click(Me.mnuSave, e)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            If Me.mnuViewByRank.Visible AndAlso Me.mnuViewByRank.Enabled Then
                Me.cmdViewByRank(Me.mnuViewByRank, e)
            End If
        ElseIf e.KeyCode = Keys.F4 Then
            If Me.mnuImportMigrationDetail.Visible AndAlso Me.mnuImportMigrationDetail.Enabled Then
                Me.cmdImportMigrationDetail(Me.mnuImportMigrationDetail, e)
            End If
        ElseIf e.KeyCode = Keys.F8 AndAlso e.Control Then
            If Me.mnuDelete.Visible AndAlso Me.mnuDelete.Enabled Then
                Me.mnuDelete_Click(Me.mnuDelete, e)
            End If
        ElseIf e.KeyCode = Keys.F10 Then
            ShowNotifyMessage("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        ElseIf e.KeyCode = Keys.F1 Then
            ShowNotifyMessage("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        ElseIf e.KeyCode = Keys.Escape Then
            ' In modes 21 and 31 Escape runs the Back command. In any other mode it runs Close.
            If (Me.ReportID = 21 Or Me.ReportID = 31) Then
                If Me.mnuBack.Visible AndAlso Me.mnuBack.Enabled Then
                    Me.mnuBack_Click(Me.mnuBack, e)
                End If
            Else
                If Me.mnuClose.Visible AndAlso Me.mnuClose.Enabled Then
                    Me.mnuClose_Click(Me.mnuClose, e)
                End If
            End If
        Else
            CommandKeyHandler(CType(sender, Form), e)
        End If
	End Sub

	Private Sub frmHRM_ReportHRM_ReportGroups_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		' Only in modes 21 and 31 does closing ask for confirmation. Answering No cancels the
		' close.
		If (Me.ReportID = 21 Or Me.ReportID = 31) Then
			If ShowMessageBox(GetMessageConfirmClose(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = DialogResult.No Then
				e.Cancel = True
			End If
		End If
	End Sub

    Private Sub frmHRM_ReportGroups_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        If Me.tvTreeNodeFromSilsilehEmployer IsNot Nothing Then
            Me.tvTreeNodeFromSilsilehEmployer.UnsetGrid()
        End If
    End Sub

#End Region

#Region "Ribbon bar events"
    Private Sub cmdImportMigrationDetail(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.ReportID = 21
        Me.LoadReportData(Me.ReportID)
    End Sub

    Private Sub cmdViewByRank(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.ReportID = 31
        ' Runs the Active checkbox handler with the checkbox's current state before reloading the
        ' data for mode 31.
        Me.chkActive_CheckedChanged(Me.chkActive, e)
        Me.LoadReportData(Me.ReportID)
    End Sub

    ''' <summary>
    ''' Refuses to delete when no node is selected, when the node has descendants
    ''' (GetNodeCount(True) counts them at every depth), or when ExistGroup reports the group still
    ''' in use. It then asks for confirmation.
    ''' </summary>
    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim intRow As Integer
        Dim dtParent As DataTable
        If Me.tvGroups.SelectedNode Is Nothing Then
            Exit Sub
        End If
        If Me.tvGroups.SelectedNode.GetNodeCount(True) > 0 Then
            ShowMessageBox("", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Exit Sub
        End If
        If Me.RptMainData.ExistGroup(Me.RptGrpData.ID) Then
            ShowNotifyMessage("", 2, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End If
        If ShowMessageBox("" & Me.RptGrpData.Name & "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = DialogResult.Yes Then
            If Me.RptGrpData.Delete(0) > 0 Then
                If Me.tvTreeNodeFromSilsilehEmployer IsNot Nothing Then
                    ' Flags the other tree to reload, because the group set it displays has
                    ' changed.
                    Me.tvTreeNodeFromSilsilehEmployer.RequireRefresh = True
                End If
                intRow = FindRowIndex(Me.RptGrpData.ID, "", Me.rpModelData)
                If intRow >= 0 Then
                    Me.rpModelData.Rows(intRow).Delete()
                    ' AcceptChanges removes the deleted row from the table outright, so later
                    ' searches and the row count no longer see it.
                    Me.rpModelData.AcceptChanges()
                    ' The parent combo is rebound to a separate copy of the table, so the deleted
                    ' group is no longer offered as a parent.
                    dtParent = Me.rpModelData.Copy()
                    dtParent.DefaultView.Sort = ""
                    With Me.cboParent
                        .DataSourceType = BitsComboBox.enmDataSourceType.DataView
                        .DisplayColumns = New String() {""}
                        .DisplayMember = ""
                        .ValueMember = ""
                        .DataSource = dtParent.DefaultView
                    End With
                End If
                Me.tvGroups.SelectedNode.Remove()
                ' When the last group is gone, the record is replaced with an empty one filled
                ' from the controls, and the method returns without resetting the mode.
                If Me.rpModelData.Rows.Count = 0 Then
                    Me.RptGrpData = New bit9ReportGroups()
                    Me.LoadMasterData(Me.RptGrpData)
                    Exit Sub
                End If
            End If
        End If
        ' This is reached after any deletion that leaves groups, and also when the user declines
        ' or Delete affects no rows. Each of these paths returns to mode 0 and reloads.
        Me.tvGroups.Focus()
        Me.ReportID = 0
        Me.LoadReportData(Me.ReportID)
    End Sub
#End Region

End Class
