' Maintains a list of code-and-name records in a form that switches between browsing and editing.
' Shown loads the table from mItem and fills lsvList. The Add, Edit, Cancel, Delete and Save
' handlers set ActionState and call ViewControls, which swaps the visible buttons, toggles the
' read-only fields and copies the selected row into mItem and the text boxes. mItem is shared
' state: in edit mode it holds the selected row, so its ID survives GetData, while Add replaces it
' with a fresh instance. Function keys in KeyDown route to the same handlers, and mLoaded keeps
' ViewControls idle until the first load finishes.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports System.ComponentModel
Imports C1.Win.Ribbon

Public Class frmTGIAO
#Region "Variables declaration"
    Private mItem As bit1TonGiao = New bit1TonGiao
    Private mCodeField As String = "MA_TGIAO"
    Private mNameField As String = "TEN_TGIAO"
    Private mColumnPrefix As String = "%"
    Private mCodeCaption As String = "Code"
    Private mNameCaption As String = "Name"
    Private mItemCaption As String = "religion"
    Private mTable As DataTable
    ''' <summary>
    ''' Index of the list row shown in the fields, or -1 when the list is empty.
    ''' </summary>
    Private mCurIndex As Integer = 0
    Private mLoaded As Boolean
#End Region

    Sub New()
        InitializeComponent()
        ' btnSave_Click has no Handles clause, so this line is its only hookup; adding a Handles
        ' clause as well would run it twice per click.
        AddHandler btnSave.Click, AddressOf btnSave_Click
    End Sub

    Private Sub ViewControls(ByVal action As Integer)
        ' Returns before Shown finishes its first load and while Delete refills the list, so
        ' selection events raised during Fill do not reload the fields mid-refresh.
        If Not Me.mLoaded Then Exit Sub
        Me.ActionState = action
        If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
            Me.SetControlsVisible(False, Me.btnAdd, Me.btnDelete, Me.btnEdit, Me.btnPrint, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.SetControlsVisible(True, Me.btnCancel, Me.btnSave, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.txtTEN_DM.ReadOnly = False
            Me.txtMA_DM.ReadOnly = False
            Me.txtMA_DM.Focus()
            Me.lsvList.Enabled = False
        Else
            Me.SetControlsVisible(True, Me.btnAdd, Me.btnDelete, Me.btnEdit, Me.btnPrint, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.SetControlsVisible(False, Me.btnCancel, Me.btnSave, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.txtMA_DM.ReadOnly = True
            Me.txtTEN_DM.ReadOnly = True
            Me.lsvList.Enabled = True
        End If
        ' A new record starts from a fresh mItem with blank fields and skips row loading, so the
        ' previous row's ID is not carried into Insert.
        If Me.ActionState = EActionState.actionStateNew Then
            Me.mItem = New bit1TonGiao
            Me.txtMA_DM.Clear()
            Me.txtTEN_DM.Clear()
            Me.txtMA_DM.Focus()
            Exit Sub
        End If
        If Me.lsvList.Items.Count <= 0 Then
            Me.mCurIndex = -1
        End If
        ' Keeps the index inside the list after it shrinks: with 4 rows left and mCurIndex at 4,
        ' it becomes 3. An empty list leaves -1, and then nothing is selected.
        If Me.mCurIndex >= Me.lsvList.Items.Count Then
            Me.mCurIndex = Me.lsvList.Items.Count - 1
        End If
        If Me.mCurIndex >= 0 Then
            Me.lsvList.Items(Me.mCurIndex).Selected = True
            Me.lsvList.Items(Me.mCurIndex).Focused = True
            ' Copies the selected row into mItem, including its ID, which Delete and Update rely
            ' on.
            Me.mItem.GETfromDR(CType(Me.lsvList.SelectedInfo, DataRow))
            Me.txtMA_DM.Text = Me.mItem.MA_TGIAO
            Me.txtTEN_DM.Text = Me.mItem.TEN_TGIAO
        End If
        If Me.ActionState = EActionState.actionStateUpdate Then
            Me.txtMA_DM.Focus()
        Else
            Me.lsvList.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Copies only the code and name, so an ID already in mItem is kept for Update.
    ''' </summary>
    Private Sub GetData(ByRef item As bit1TonGiao)
        item.MA_TGIAO = Me.txtMA_DM.Text
        item.TEN_TGIAO = Me.txtTEN_DM.Text
    End Sub

    Private Sub frmTGIAO_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Each entry is the column, a semicolon and the caption, for example "MA_TGIAO;Code".
        Me.lsvList.DataColumns = New String() {Me.mCodeField & ";" & Me.mCodeCaption, Me.mNameField & ";" & Me.mNameCaption}
        Me.mTable = Me.mItem.LoadTable()
        ' 0 is neither New nor Update, so ViewControls takes its browse branch.
        Me.ActionState = 0
        If Me.mTable.Rows.Count > 0 Then
            Me.lsvList.Fill(Me.mTable)
            Me.lsvList.Select()
            Me.lsvList.Items(0).Selected = True
        Else
            ' An empty table leaves the list disabled; Save enables it again after a successful
            ' insert.
            Me.lsvList.Enabled = False
        End If
        Me.mLoaded = True
        ViewControls(Me.ActionState)
    End Sub

    Private Sub frmTGIAO_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' Hands activation back to the owning form when there is one.
        If Me.Owner IsNot Nothing Then
            Me.Owner.Activate()
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Me.ActionState = EActionState.actionStateNew
        ViewControls(Me.ActionState)
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' Edit is ignored when there are no rows, since there would be no row to load into mItem.
        If Me.mTable.Rows.Count > 0 Then
            Me.ActionState = EActionState.actionStateUpdate
            ViewControls(Me.ActionState)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.ActionState = 0
        ViewControls(Me.ActionState)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If Me.mTable.Rows.Count <= 0 Then Exit Sub
        ' Stops when mItem holds no stored record, for example right after Add has replaced it
        ' with a new instance.
        If Me.mItem.ID_TGIAO <= 0 Then Exit Sub
        If Fx.ThongBao("Delete " & Me.mItemCaption & ": " & Me.mItem.TEN_TGIAO & "?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Two) = DialogResult.Yes Then
            Me.mItem.Delete(Me.mItem.ID_TGIAO)
            If Me.Owner IsNot Nothing Then
                Fx.SetReloadState(Me.Owner, True)
            End If
            ' After a confirmed delete, the table is reloaded and the list is cleared and
            ' refilled. mLoaded is lowered around Fill so the selection event does not reach
            ' ViewControls until the list is complete.
            Me.mTable = Me.mItem.LoadTable()
            Me.lsvList.Items.Clear()
            Me.ActionState = 0
            If Me.mTable.Rows.Count > 0 Then
                Me.mLoaded = False
                Me.lsvList.Fill(Me.mTable)
                Me.mLoaded = True
            Else
                Me.lsvList.Enabled = False
            End If
        End If
        ' Runs whether or not the delete was confirmed; on No it simply redisplays the current
        ' row, and after a delete it clamps mCurIndex to the shorter list.
        ViewControls(Me.ActionState)
    End Sub

#Region "Rows moving"
    Private Sub frmTGIAO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F12 saves, F10 closes, Ctrl+F8 deletes, F3 edits and F4 adds, each only while its button
        ' is visible, so the keys follow the current mode.
        If e.KeyCode = System.Windows.Forms.Keys.F12 And Me.btnSave.Visible Then
            Me.btnSave_Click(Me.btnSave, e)
            Exit Sub
        End If
        If e.KeyCode = System.Windows.Forms.Keys.F10 And Me.btnClose.Visible Then
            Me.btnClose_Click(Me.btnClose, e)
            Exit Sub
        End If
        If e.Control And e.KeyCode = System.Windows.Forms.Keys.F8 And Me.btnDelete.Visible Then
            Me.btnDelete_Click(Me.btnDelete, e)
            Exit Sub
        End If
        If e.KeyCode = System.Windows.Forms.Keys.F3 And Me.btnEdit.Visible Then
            Me.btnEdit_Click(Me.btnEdit, e)
            Exit Sub
        End If
        If e.KeyCode = System.Windows.Forms.Keys.F4 And Me.btnAdd.Visible Then
            Me.btnAdd_Click(Me.btnAdd, e)
            Exit Sub
        End If
        ' Escape cancels an add or edit in progress and otherwise closes the form.
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
                Me.btnCancel_Click(Me.btnCancel, e)
            Else
                Me.btnClose_Click(Me.btnClose, e)
            End If
            Exit Sub
        End If
        Fx.HandleNextTAB(CType(sender, Form), e)
    End Sub

    Private Sub lsvList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvList.SelectedIndexChanged
        If Me.lsvList.Items.Count <= 0 Then
            Me.mCurIndex = -1
            Exit Sub
        End If
        ' When no item has focus, the previous index is kept and the fields are not refreshed.
        If Me.lsvList.FocusedItem Is Nothing Then Exit Sub
        Me.mCurIndex = Me.lsvList.FocusedItem.Index
        ViewControls(Me.ActionState)
    End Sub
#End Region

#Region "Close form"
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer = 0
        GetData(Me.mItem)
        Select Case Me.ActionState
            Case EActionState.actionStateNew
                ' In New mode, a code reported by Exist shows a message and leaves the form in
                ' edit mode with the code box selected. In Update mode, the record's ID is passed
                ' to Exist as well.
                If Me.mItem.Exist(Me.mItem.MA_TGIAO) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : Me.txtMA_DM.Select() : Exit Sub
                i = Me.mItem.Insert()
            Case EActionState.actionStateUpdate
                If Me.mItem.Exist(Me.mItem.MA_TGIAO, Me.mItem.ID_TGIAO) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : Me.txtMA_DM.Select() : Exit Sub
                i = Me.mItem.Update()
            Case Else
                Exit Sub
        End Select
        ' A non-positive result from Insert or Update leaves the form in edit mode with the typed
        ' values still in place.
        If i <= 0 Then Exit Sub
        Me.ActionState = 0
        ' On success, the form returns to browse mode with a freshly loaded list.
        Me.mTable = Me.mItem.LoadTable
        Me.lsvList.Items.Clear()
        Me.lsvList.Fill(Me.mTable)
        Me.lsvList.Enabled = True
        ViewControls(Me.ActionState)
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
#End Region

End Class
