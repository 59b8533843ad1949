' Wires the form's controls to its actions: shortcut keys and buttons call the save, close,
' delete, add, edit and cancel routines, list selection tracks the current row in fIndex, and
' picking a province reloads the district list. The fCanLoad flag and the province combo's Tag
' together decide when a reload may run.
Imports TELDARA.CoreLib

Partial Public Class frmQHUYEN
    Inherits TELDARA.CoreLib.FormBase16
    ''' <summary>
    ''' Province reloads run only while this is True; it is cleared around lsvList.Fill so filling
    ''' the list cannot start another reload.
    ''' </summary>
    Private fCanLoad As Boolean

    Private Sub btnClose_Click(ByVal e As Object, ByVal i As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmQHUYEN_KeyDown(ByVal e As Object, ByVal i As KeyEventArgs) Handles MyBase.KeyDown
        ' Each shortcut acts only while its button is enabled, so the keyboard obeys the same
        ' rules as the buttons.
        If i.KeyCode = Keys.F12 And btnSave.Enabled Then
            frmQHUYEN_Save(btnSave, i)
        ElseIf i.KeyCode = Keys.F10 And btnClose.Enabled Then
            btnClose_Click(btnClose, i)
        ElseIf i.Control And i.KeyCode = Keys.F8 And btnDelete.Enabled Then
            frmQHUYEN_Delete(btnDelete, i)
        ElseIf i.KeyCode = Keys.F3 And btnAdd.Enabled Then
            frmQHUYEN_AddNew(btnAdd, i)
        ElseIf i.KeyCode = Keys.F4 And btnEdit.Enabled Then
            frmQHUYEN_Edit(btnEdit, i)
        ElseIf i.KeyCode = Keys.Escape Then
            ' In these two statuses Escape cancels the pending change; in any other status it
            ' closes the form.
            If FormStatus = 21 Or FormStatus = 31 Then
                frmQHUYEN_Cancel(btnCancel, i)
            Else
                btnClose_Click(btnClose, i)
            End If
        Else
            ' Keys not handled here go to the shared handler with the form itself.
            mControlKeyDown(CType(e, Form), i)
        End If
    End Sub

    Private Sub lsvList_SelectedIndexChanged(ByVal e As Object, ByVal i As EventArgs) Handles lsvList.SelectedIndexChanged
        If lsvList.Items.Count > 0 Then
            ' With no focused item, fIndex keeps its previous value.
            If lsvList.FocusedItem Is Nothing Then Exit Sub
            fIndex = lsvList.FocusedItem.Index
            ShowFormStatus(FormStatus)
        Else
            fIndex = -1
        End If
    End Sub

    Private Sub cmbID_TINH_Enter(ByVal e As Object, ByVal i As EventArgs) Handles cboTEN_TINH.Enter
        cboTEN_TINH.Tag = 0
    End Sub

    Private Sub cmbID_TINH_Leave(ByVal e As Object, ByVal i As EventArgs) Handles cboTEN_TINH.Leave
        cboTEN_TINH.Tag = 1
    End Sub

    Private Sub cmbID_TINH_SelectedIndexChanged(ByVal e As Object, ByVal i As EventArgs) Handles cboTEN_TINH.SelectedIndexChanged
        If Not fCanLoad Then Exit Sub
        ' Tag is 0 only while the combo has focus, so a province the user picks reloads the
        ' list; ShowFormStatus moving the combo to a row's province (Tag 1) does not.
        If cboTEN_TINH.Tag = 1 Then Exit Sub
        If cboTEN_TINH.SelectedIndex >= 0 Then
            dtHuyen = fOBJ_HUYEN.LoadHuyen(CInt(cboTEN_TINH.SelectedItem("")))
        Else
            ' With no province selected, the load is called with 0.
            dtHuyen = fOBJ_HUYEN.LoadHuyen(0)
        End If
        lsvList.Items.Clear()
        ' An empty result leaves the list cleared and no row current.
        If dtHuyen.Rows.Count <= 0 Then
            fIndex = -1
            Exit Sub
        End If
        fCanLoad = False
        lsvList.Fill(dtHuyen)
        fCanLoad = True
        lsvList.Focus()
        ' Rows exist here, so item 0 can be selected.
        lsvList.Items(0).Selected = True
    End Sub
End Class
