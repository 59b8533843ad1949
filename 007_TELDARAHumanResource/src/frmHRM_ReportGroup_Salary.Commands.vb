' Handles the command buttons of a form that keeps salary report groups in a tree and each group's
' report items in a member grid. Save validates the running group object, inserts or updates it,
' then places or moves its node in the tree. It then rewrites the group's members and rebinds the
' parent-group combo to a copy of the groups table. Cancel reloads the group from the row held in
' _drCurent and drops unsaved member rows. Add member copies items picked in a checked-list dialog
' into new member rows. The handlers share _bit9RunningGroups, _dtGroups and _dtMembers, and
' EditMode selects which branch of save and cancel runs.
Imports TELDARA.CoreLib
Imports TELDARA.Controls

Partial Public Class frmHRM_ReportGroup_Salary
    Inherits FormBase16

    ''' <summary>
    ''' Group object edited by the form; save writes it to the database and copies it back into the
    ''' groups table.
    ''' </summary>
    Private _bit9RunningGroups As bit9ReportGroups
    Private _bit9Main As bit9ReportMain
    ''' <summary>
    ''' Groups table; each tree node's Row points at one of its rows, so edits to a row also change
    ''' what the node carries.
    ''' </summary>
    Private _dtGroups As DataTable
    Private _dtMembers As DataTable

    ''' <summary>
    ''' Copy of the groups table bound to the parent-group combo, rebuilt after each save.
    ''' </summary>
    Private _dtMembersOutput As DataTable
    ''' <summary>
    ''' Row reloaded into the running group when an edit is cancelled.
    ''' </summary>
    Private _drCurent As DataRow

    Private Sub btnSave_Click(ByVal e As Object, ByVal i As System.EventArgs)
        Dim iOldParentID As Integer
        Dim iRowIndex As Integer
        Dim tnNew As TreeNodeEx
        Dim drNew As DataRow
        Dim tnParent As TreeNodeEx
        Dim tnFound As TreeNodeEx
        Dim iRow As Integer

        BindGroupData(_bit9RunningGroups)
        ' ValidateInput returns a count of problems; any positive count stops the save before
        ' anything is written.
        If ValidateInput() > 0 Then
            MessageBox9.Show("Invalid data, please check again.", MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Return
        End If

        ' Mode 21 inserts a new group, and a new node whose Row is a fresh groups-table row filled
        ' from the saved group.
        If EditMode = 21 Then
            _bit9RunningGroups.Insert()
            tnNew = New TreeNodeEx(_bit9RunningGroups.GroupName)
            drNew = _dtGroups.NewRow
            _bit9RunningGroups.GetToDR(drNew)
            tnNew.Row = drNew
            _dtGroups.Rows.Add(drNew)
            tnNew.ImageIndex = 0

            ' With no parent chosen in the combo, the new node goes at the root.
            If cboParentGroup.SelectedIndex = -1 Then
                tvwGroups.Nodes.Add(tnNew)
                RememberGroup(tnNew.Row("GROUP_ID"))
            Else
                If tvwGroups.SelectedNode Is Nothing Then
                    tnParent = Nothing
                Else
                    ' tnParent is only read in the next test after the Parent IsNot Nothing check,
                    ' so a root selection never dereferences it.
                    tnParent = CType(tvwGroups.SelectedNode.Parent, TreeNodeEx)
                End If

                ' The chosen parent is the selected node, so the new group becomes its child.
                If tvwGroups.SelectedNode IsNot Nothing AndAlso cboParentGroup.SelectedValue = tvwGroups.SelectedItem("GROUP_ID") Then
                    tvwGroups.SelectedNode.Nodes.Add(tnNew)
                    tvwGroups.SelectedNode.Expand()
                    RememberGroup(tvwGroups.SelectedItem("GROUP_ID"))
                ElseIf tvwGroups.SelectedNode IsNot Nothing AndAlso tvwGroups.SelectedNode.Parent IsNot Nothing AndAlso cboParentGroup.SelectedValue = tnParent.Row("GROUP_ID") Then
                    tvwGroups.SelectedNode.Parent.Nodes.Add(tnNew)
                    tvwGroups.SelectedNode.Parent.Expand()
                    RememberGroup(tnParent.Row("GROUP_ID"))
                Else
                    ' Otherwise the whole tree is searched for the parent ID; if no node has it,
                    ' the new node falls back to the root.
                    tnFound = tvwGroups.SearchNode(cboParentGroup.SelectedValue, tvwGroups.Nodes, Nothing)
                    If tnFound Is Nothing Then
                        tvwGroups.Nodes.Add(tnNew)
                        RememberGroup(tnNew.Row("GROUP_ID"))
                    Else
                        tnFound.Nodes.Add(tnNew)
                        tvwGroups.ExpandPath(tnFound.FullPath)
                        RememberGroup(tnFound.Row("GROUP_ID"))
                    End If
                End If
            End If

        ElseIf EditMode = 31 Then
            ' HasMember is only ever set to True here; an empty member table leaves the stored
            ' flag as loaded.
            If _dtMembers.Rows.Count > 0 Then
                chkHasMembers.Checked = True
                _bit9RunningGroups.HasMember = True
            End If

            ' iOldParentID stays 0 for a root node; e.g. a root group whose ParentID is now 5
            ' gives 0 <> 5, so the node is moved.
            If tvwGroups.SelectedNode.Parent IsNot Nothing Then
                iOldParentID = CInt(CType(tvwGroups.SelectedNode.Parent, TreeNodeEx).Row("GROUP_ID"))
            End If

            _bit9RunningGroups.Update()
            iRowIndex = FindRowIndex(_bit9RunningGroups.GetGroupID(), "GROUP_ID", _dtGroups)
            If iRowIndex >= 0 Then
                With _bit9RunningGroups
                    .GetToDR(_dtGroups.Rows(iRowIndex))
                End With
            End If

            _bit9RunningGroups.GetGroupID()
            tvwGroups.SelectedNode.Text = _bit9RunningGroups.GroupName
            ' Reselecting the updated row lets the tree pick up the new values.
            tvwGroups.SelectedItem = _dtGroups.Rows(iRowIndex)

            If iOldParentID <> _bit9RunningGroups.ParentID Then
                Try
                    ' A False result ends the save before the members are rewritten, leaving the
                    ' form in edit mode; an exception is only shown, and the save goes on.
                    If Not tvwGroups.MoveNode(_bit9RunningGroups.GetGroupID(), _bit9RunningGroups.ParentID, False, False) Then
                        Return
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, Nothing)
                End Try
            End If
        End If

        ' Members are rewritten, not merged: every stored member of the group is deleted and
        ' each row now in the members table is inserted again, in one transaction. The first
        ' insert that affects no rows returns at once and the delete is rolled back, so the
        ' form stays in edit mode with the stored members as they were.
        _dtGroups.GetChanges()
        _dtGroups.AcceptChanges()
        Db.BeginTransaction()
        _bit9Main.DeleteGroup(_bit9RunningGroups.GetGroupID())

        For iRow = 0 To _dtMembers.Rows.Count - 1
            _bit9Main.LoadFromDR(_dtMembers.Rows(iRow))
            _bit9Main.Insert(0)
            If _bit9Main.RecordsAffected = 0 Then
                Db.RollBack()
                Return
            End If
        Next
        Db.Commit()

        _dtGroups.DefaultView.Sort = "ORDER_NO"
        ' The combo gets a copy, so its binding does not follow later edits to _dtGroups.
        _dtMembersOutput = _dtGroups.Copy()
        cboParentGroup.DataSourceType = BitsComboBox.enmDataSourceType.DataTable
        cboParentGroup.DisplayColumns = New String() {"GROUP_NAME"}
        cboParentGroup.DisplayMember = "GROUP_NAME"
        cboParentGroup.ValueMember = "GROUP_ID"
        cboParentGroup.DataSource = _dtMembersOutput

        ' Leaving edit mode must come before SetControlState so the controls show the browse
        ' state.
        EditMode = 0
        SetControlState(EditMode)

        If pnlGroupList Is Nothing Then
            Return
        End If
        pnlGroupList.Enabled = True
    End Sub

    Private Sub btnCancel_Click(ByVal e As Object, ByVal i As System.EventArgs)
        ' Cancel does nothing unless an insert or update is in progress.
        If Not (EditMode = 21 Or EditMode = 31) Then
            Exit Sub
        End If

        If MessageBox9.Show(GetCancelConfirm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> DialogResult.Yes Then
            Exit Sub
        End If

        EditMode = 0

        ' With no groups loaded there is no current row to reload, so only the bound fields are
        ' refreshed.
        If _dtGroups.Rows.Count = 0 Then
            BindGroupData(_bit9RunningGroups)
            Return
        End If

        If Not IsNothing(_dtMembers.GetChanges()) Then
            ' Because adding members accepts earlier changes first, this removes only the rows
            ' added since the last add-member click.
            _dtMembers.RejectChanges()
        End If

        _bit9RunningGroups.LoadFromDR(_drCurent)
        BindGroupData(_bit9RunningGroups)
        SetControlState(EditMode)
    End Sub

    Private Sub btnRestore_Click(ByVal e As Object, ByVal i As System.EventArgs)
        ClearRestoreHR(Me)
    End Sub

    Private Sub btnHelp_Click(ByVal e As Object, ByVal i As System.EventArgs)
        MessageBox9.Show(GetHelpMessage(), MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
    End Sub

    Private Sub btnAddMember_Click(ByVal e As Object, ByVal i As System.EventArgs)
        Dim dt As DataTable
        Dim chkStorage As TELDARA.CoreSystem.SelectCheckedListClass
        Dim drv As DataRowView
        Dim nr As DataRow

        Dim oMain As bit9ReportMain = New bit9ReportMain
        If _dtMembers IsNot Nothing Then
            ' Accepting marks the current rows as unchanged, which sets the point a later cancel
            ' rolls back to.
            _dtMembers.AcceptChanges()
            SetColumnDefault(_dtMembers, "ITEM_CODE", "")
        End If
        dt = oMain.GetFields(0)

        chkStorage = New TELDARA.CoreSystem.SelectCheckedListClass
        With chkStorage
            .SelectCheckedList(dt.DefaultView, "DISPLAY_NAME", "Select report items")
        End With

        If chkStorage.ShowDialog() <> DialogResult.OK Then
            Exit Sub
        End If

        If chkStorage.SelectedRows Is Nothing Then
            Exit Sub
        End If

        ' Each selected item is copied column by column and tagged with the running group's ID;
        ' the rows stay in memory until save rewrites them.
        For Each drv In chkStorage.SelectedRows
            nr = _dtMembers.NewRow
            nr("GROUP_ID") = _bit9RunningGroups.GetGroupID()
            nr("ITEM_CODE") = drv("ITEM_CODE")
            nr("ITEM_NAME") = drv("ITEM_NAME")
            nr("ITEM_TYPE") = drv("ITEM_TYPE")
            nr("ITEM_GROUP") = drv("ITEM_GROUP")
            nr("REMARK") = drv("REMARK")
            nr("FORMULA") = drv("FORMULA")
            nr("DATA_TYPE") = drv("DATA_TYPE")
            nr("FORMAT") = drv("FORMAT")
            nr("WIDTH") = drv("WIDTH")
            nr("ALIGNMENT") = drv("ALIGNMENT")
            nr("SORT_NO") = drv("SORT_NO")
            _dtMembers.Rows.Add(nr)
        Next

        ' Column widths are refitted to the added rows.
        grdMembers.AutoSizeCols()
    End Sub

End Class
