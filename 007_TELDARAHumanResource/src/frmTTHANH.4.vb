Imports TELDARA.CoreLib
Imports TELDARA.Dictionary

Partial Public Class frmTTHANH
    Inherits FormBase16
    ''' <summary>
    ''' Holds the rows last loaded by fOBJ.GetList(). It is refreshed after each delete.
    ''' </summary>
    Private zLskdqVK2f As DataTable

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim s As String
        ' Any row returned for this ID means the entry is still in use, so the delete is
        ' refused and only a message is shown.
        s = GetDataTable("FR_fr_td_1_select_proc ?", New DbParameter() {New DbParameter("@MA_TTHANH", fOBJ.ID_TTHANH, False)}, False).Rows.Count
        If zLskdqVK2f.Rows.Count > 0 Then
            If s <> 0 Then
                For z As Integer = 0 To ListTTHANH.Items.Count - 1
                    ' Column 2 of each list item holds the ID; the matching item is selected
                    ' and focused again so the user stays on the entry.
                    If Val(ListTTHANH.Items(z).SubItems(2).Text) = fOBJ.ID_TTHANH Then
                        ListTTHANH.Focus()
                        ListTTHANH.Items(z).Selected = True
                        ListTTHANH.Items(z).Focused = True
                        Exit For
                    End If
                Next
                MessageDialog("" & fOBJ.MA_TTHANH & "", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2)
            Else
                ' The fields show the entry that is about to be deleted while the confirmation
                ' is open.
                txtTEN_TTHANH.Text = fOBJ.TEN_TTHANH
                txtMA_TTHANH.Text = fOBJ.MA_TTHANH
                If MessageDialog("" & fOBJ.MA_TTHANH & "", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = DialogResult.Yes Then
                    fOBJ.Delete(fOBJ.ID_TTHANH)
                    ' The list is reloaded from the data source after the delete, and the
                    ' fields and button state are reset to mode 0.
                    zLskdqVK2f = fOBJ.GetList()
                    ListTTHANH.Items.Clear()
                    txtTEN_TTHANH.Clear()
                    txtMA_TTHANH.Clear()
                    FormMode = 0
                    SetButtonState(FormMode)
                    ' An empty list is disabled. Otherwise the first entry is selected so the
                    ' fields can be filled again.
                    If zLskdqVK2f.Rows.Count > 0 Then
                        ListTTHANH.LoadData(zLskdqVK2f, 11, False, "")
                        ListTTHANH.Focus()
                        ListTTHANH.Items(0).Selected = True
                    Else
                        ListTTHANH.Enabled = False
                    End If
                    If Owner IsNot Nothing Then
                        Owner.Enabled = True
                    End If
                Else
                    For x As Integer = 0 To ListTTHANH.Items.Count - 1
                        If Val(ListTTHANH.Items(x).SubItems(2).Text) = fOBJ.ID_TTHANH Then
                            ListTTHANH.Focus()
                            ListTTHANH.Items(x).Selected = True
                            ListTTHANH.Items(x).Focused = True
                            Exit For
                        End If
                    Next
                End If
            End If
        End If
    End Sub

    Private Sub FormBase11_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F12 And Not btnSave.Enabled Then
            btnSave_Click(btnSave, e)
        ElseIf e.KeyCode = Keys.F10 And btnClose.Enabled Then
            btnClose_Click(btnClose, e)
        ElseIf e.Control And e.KeyCode = Keys.F8 And btnDelete.Enabled Then
            btnDelete_Click(btnDelete, e)
        ElseIf e.KeyCode = Keys.F3 And btnEdit.Enabled Then
            btnEdit_Click(btnEdit, e)
        ElseIf e.KeyCode = Keys.F4 And Not btnAdd.Enabled Then
            btnAdd_Click(btnAdd, e)
        ElseIf e.KeyCode = Keys.Escape Then
            ' In modes 21 and 31, Escape cancels the edit. In any other mode it closes the
            ' form.
            If FormMode = 21 Or FormMode = 31 Then
                btnCancel_Click(btnCancel, e)
            Else
                btnClose_Click(btnClose, e)
            End If
        Else
            HandleFormKeys(sender, e)
        End If
    End Sub

    Private Sub ListTTHANH_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        fOBJ.GetFromList(ListTTHANH, ListTTHANH.FocusedItem.Index)
        txtTEN_TTHANH.Text = fOBJ.TEN_TTHANH
        txtMA_TTHANH.Text = fOBJ.MA_TTHANH
    End Sub

    Private Sub ListTTHANH_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        fOBJ.GetFromList(ListTTHANH, ListTTHANH.FocusedItem.Index)
        ' With DK set, the form was opened to pick an entry. DKClick tells the caller that
        ' fOBJ holds the chosen entry.
        If DK Then
            DKClick = True
            Me.Close()
        End If
    End Sub

    Private Sub ListTTHANH_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        fOBJ.GetFromList(ListTTHANH, ListTTHANH.FocusedItem.Index)
        txtTEN_TTHANH.Text = fOBJ.TEN_TTHANH
        txtMA_TTHANH.Text = fOBJ.MA_TTHANH
    End Sub
End Class
