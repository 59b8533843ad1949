' Handles deleting, keyboard shortcuts and list selection for a form whose list rows are loaded
' into fOBJ and shown in txtName and txtCode. Deleting needs fOBJ to already hold the selected
' row, which the list's click and selection handlers keep up to date. After a confirmed delete,
' zLskdqVK2f is reloaded through fOBJ.LoadTable and the list is rebuilt from it. aFlag carries the
' form mode, which PrepareForm and the Escape key both read.
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary

Partial Public Class frmTTHANH
    Inherits FormBase16
    ''' <summary>
    ''' Holds the rows last loaded by fOBJ.LoadTable(). It is refreshed after each delete.
    ''' </summary>
    Private zLskdqVK2f As DataTable

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim s As String
        ' Counts the rows the procedure returns for the current ID. The count is stored in a
        ' String and compared with 0, relying on implicit conversion.
        s = GetDataTable("FR_fr_td_1_select_proc ?", New DbParameter() {New DbParameter("@MA_TTHANH", fOBJ.ID_TINH, False)}, False).Rows.Count
        ' With an empty loaded table the click does nothing.
        If zLskdqVK2f.Rows.Count > 0 Then
            ' Any returned row blocks the delete: the matching list item is reselected (matching
            ' on the Val of its third column) and a message naming the code is shown.
            If s <> 0 Then
                For z As Integer = 0 To lvwList.Items.Count - 1
                    If Val(lvwList.Items(z).SubItems(2).Text) = fOBJ.ID_TINH Then
                        lvwList.Focus()
                        lvwList.Items(z).Selected = True
                        lvwList.Items(z).Focused = True
                        Exit For
                    End If
                Next
                MessageDialog("" & fOBJ.MA_TINH & "", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2)
            Else
                txtName.Text = fOBJ.TEN_TINH
                txtCode.Text = fOBJ.MA_TINH
                If MessageDialog("" & fOBJ.MA_TINH & "", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = DialogResult.Yes Then
                    fOBJ.Delete(fOBJ.ID_TINH)
                    ' Reloads from fOBJ so the list matches the data after the delete.
                    zLskdqVK2f = fOBJ.LoadTable()
                    lvwList.Items.Clear()
                    txtName.Clear()
                    txtCode.Clear()
                    aFlag = 0
                    ' Resets the form to mode 0 before the list is refilled.
                    PrepareForm(aFlag)
                    If zLskdqVK2f.Rows.Count > 0 Then
                        lvwList.LoadData(zLskdqVK2f, 11, False, "")
                        lvwList.Focus()
                        ' Selecting the first item fires ListTTHANH_SelectedIndexChanged, which
                        ' refills fOBJ and the text boxes from that row.
                        lvwList.Items(0).Selected = True
                    Else
                        lvwList.Enabled = False
                    End If
                    If Owner IsNot Nothing Then
                        Owner.Enabled = True
                    End If
                Else
                    ' Answering No keeps the same row selected by matching its ID.
                    For x As Integer = 0 To lvwList.Items.Count - 1
                        If Val(lvwList.Items(x).SubItems(2).Text) = fOBJ.ID_TINH Then
                            lvwList.Focus()
                            lvwList.Items(x).Selected = True
                            lvwList.Items(x).Focused = True
                            Exit For
                        End If
                    Next
                End If
            End If
        End If
    End Sub

    Private Sub FormBase11_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Each shortcut runs only while its button is enabled; delete needs Ctrl+F8.
        If e.KeyCode = Keys.F12 And btnSave.Enabled Then
            btnGhi_Click(btnSave, e)
        ElseIf e.KeyCode = Keys.F10 And btnClose.Enabled Then
            btnThoat_Click(btnClose, e)
        ElseIf e.Control And e.KeyCode = Keys.F8 And btnDelete.Enabled Then
            btnDelete_Click(btnDelete, e)
        ElseIf e.KeyCode = Keys.F3 And btnEdit.Enabled Then
            btnSua_Click(btnEdit, e)
        ElseIf e.KeyCode = Keys.F4 And btnNew.Enabled Then
            btnThem_Click(btnNew, e)
        ElseIf e.KeyCode = Keys.Escape Then
            ' When aFlag is 21 or 31, Escape goes to btnKhongLuu_Click; otherwise it closes
            ' through btnThoat_Click.
            If aFlag = 21 Or aFlag = 31 Then
                btnKhongLuu_Click(btnCancel, e)
            Else
                btnThoat_Click(btnClose, e)
            End If
        Else
            HandleFormKeys(sender, e)
        End If
    End Sub

    Private Sub ListTTHANH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwList.Click
        ' Copies the focused row into fOBJ so that a later delete acts on it.
        fOBJ.GetFromList(lvwList, lvwList.FocusedItem.Index)
        txtName.Text = fOBJ.TEN_TINH
        txtCode.Text = fOBJ.MA_TINH
    End Sub

    Private Sub ListTTHANH_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwList.DoubleClick
        fOBJ.GetFromList(lvwList, lvwList.FocusedItem.Index)
        ' Only when DK is True does a double-click set DKClick and close the form.
        If DK Then
            DKClick = True
            Me.Close()
        End If
    End Sub

    Private Sub ListTTHANH_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwList.SelectedIndexChanged
        fOBJ.GetFromList(lvwList, lvwList.FocusedItem.Index)
        txtName.Text = fOBJ.TEN_TINH
        txtCode.Text = fOBJ.MA_TINH
    End Sub
End Class
