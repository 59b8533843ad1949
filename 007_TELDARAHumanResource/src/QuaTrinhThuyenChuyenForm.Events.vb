' Event handlers for a WinForms grid of one person's transfer records, keyed by m_ID_DT and kept
' in dtLSTC. Keyboard shortcuts and toolbar buttons lead to the same delete, edit, cancel, save
' and close routines. FormState decides what Escape and closing do: in states 21 and 31, Escape
' cancels and closing asks for confirmation; in other states, both simply close. Save and cancel
' return the form to state 0 through SetFormState. The add flag stops the unit combo's change
' handler from running while the form is loading.
Imports TELDARA.CoreLib

Partial Public Class QuaTrinhThuyenChuyenForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' False during _Load so that filling the unit combo in LoadDonVi does not trigger LoadBoPhan;
    ''' it is set to True once loading is done.
    ''' </summary>
    Dim add As Boolean

    Dim dtLSTC As DataTable

    Private Sub _Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        InitControl(Me, Me.btEdit, Me.btDelete, Me.btSave, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Me.add = False
        Me.grdDinhKem.BringToFront()
        Me.grdQuaTrinhThuyenChuyen.BringToFront()

        Me.LoadDonVi()
        Me.add = True
    End Sub


    Private Sub FormBase16_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' F12 saves, F10 closes, Shift+F8 deletes all records, and F3 edits. Each shortcut works
        ' only while its button is enabled, so it follows the same state rules as the button.
        If e.KeyCode = Keys.F12 And Me.btSave.Enabled Then
            LSTC_Ghi(Me.btSave, e)
        ElseIf e.KeyCode = Keys.F10 And Me.btClose.Enabled Then
            LSTC_Dong(Me.btClose, e)
        ElseIf e.Shift And e.KeyCode = Keys.F8 And Me.btDelete.Enabled Then
            LSTC_Xoa(Me.btDelete, e)
        ElseIf e.KeyCode = Keys.F3 And Me.btEdit.Enabled Then
            LSTC_Sua(Me.btEdit, e)
        ElseIf e.KeyCode = Keys.Escape Then
            If Me.FormState = 21 Or Me.FormState = 31 Then
                ' While a grid cell editor is open, Escape is left to the grid to end that cell
                ' edit, and the form is not cancelled.
                If Me.grdQuaTrinhThuyenChuyen.Editor Is Nothing Then
                    LSTC_Huy(Me.btCancel, e)
                End If
            Else
                LSTC_Dong(Me.btClose, e)
            End If
        End If

    End Sub

    Private Sub _KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdQuaTrinhThuyenChuyen.KeyDown

        Try
            If Me.grdQuaTrinhThuyenChuyen.AllowEditing Then
                ' Shift is excluded so that Shift+F8 stays the form-level delete-all shortcut.
                ' Plain F8 or Delete removes only the current grid row.
                If Me.grdQuaTrinhThuyenChuyen.AllowDelete AndAlso Not e.Shift AndAlso Not e.Control AndAlso (e.KeyCode = Keys.F8 Or e.KeyCode = Keys.Delete) Then
                    ' A row whose key cell is blank is removed without asking. Any other row needs
                    ' a Yes answer first. On No, the current cell is selected again.
                    If String.IsNullOrEmpty(Convert.ToString(Me.grdQuaTrinhThuyenChuyen(Me.grdQuaTrinhThuyenChuyen.Row, ""))) OrElse Me.grdQuaTrinhThuyenChuyen(Me.grdQuaTrinhThuyenChuyen.Row, "") Is Nothing Then
                        Me.grdQuaTrinhThuyenChuyen.RemoveItem(Me.grdQuaTrinhThuyenChuyen.Row)
                    ElseIf Show_MsgBox("" & Me.Label14.Text & "" & Me.Portal.HRM_Language("") & "" & Me.grdQuaTrinhThuyenChuyen(Me.grdQuaTrinhThuyenChuyen.Row, "") & "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                        Me.grdQuaTrinhThuyenChuyen.RemoveItem(Me.grdQuaTrinhThuyenChuyen.Row)
                    Else
                        Me.grdQuaTrinhThuyenChuyen.Select(Me.grdQuaTrinhThuyenChuyen.Row, Me.grdQuaTrinhThuyenChuyen.Col)
                    End If
                End If
            End If

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub

    Private Sub _KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

    End Sub

    Private Sub LoadBoPhan(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbIDThuyenChuyen.SelectedValueChanged

        ' Ignores changes to the combo value while the form is still loading.
        If Not Me.add Then Exit Sub

        If Me.CheckDonVi() Then
            Me.LoadBoPhan()
        Else
            ShowNotify("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' When CheckDonVi rejects the new choice, the combo text is restored from its Tag.
            Me.cmbIDThuyenChuyen.Text = CStr(Me.cmbIDThuyenChuyen.Tag)
        End If
    End Sub

    Private Sub treeView_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView.AfterSelect
        c1gDanhSach_Load()
    End Sub

    Private Sub _AfterRowAdded(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs)
        cbGrid_Load()
    End Sub

#Region "LSTC"

    Private Sub _FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.FormState = 21 Or Me.FormState = 31 Then
            If Show_MsgBox(GetConfirmCloseMessage(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub LSTC_Refresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btRefresh.Click
        ' Scrolls the selected tree node into view. No data is reloaded here.
        If Me.TreeView.SelectedNode IsNot Nothing Then
            Me.TreeView.SelectedNode.EnsureVisible()
        End If
    End Sub

    Private Sub LSTC_Dong(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btClose.Click
        Me.Close()
    End Sub

    Private Sub LSTC_Xoa(ByVal sender As Object, ByVal e As System.EventArgs) Handles btDelete.Click

        ' Without a selected person (ID 0), the delete cannot run.
        If Me.m_ID_DT = 0 Then
            Show_MsgBox("Bạn_chưa chọn cán bộ", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Exit Sub
        End If

        If Show_MsgBox("" & Me.Label14.Text & "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
            ' Deletes every transfer record of the person in one call and then reloads the grid.
            Me.HRM_QTrThuyenChuyen.Delete_All(Me.m_ID_DT)
            Me.cbGrid_Load()
        End If
    End Sub

    Private Sub LSTC_Sua(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEdit.Click
        ' Edit mode (state 31) needs a positive ID that bit2QTrHDLD.Exists confirms.
        If Me.m_ID_DT > 0 AndAlso Me.bit2QTrHDLD.Exists(Me.m_ID_DT) Then
            Me.FormState = 31
            Me.SetFormState(Me.FormState)
        Else
            ShowNotify("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End If
    End Sub

    Private Sub LSTC_Huy(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        If Me.dtLSTC IsNot Nothing Then
            ' RejectChanges undoes every added, edited and deleted row since the last accepted
            ' load. The Nothing check covers a table that was never loaded.
            Me.dtLSTC.RejectChanges()
        End If

        Me.grdDinhKem.Refresh()
        Me.FormState = 0
        Me.SetFormState(Me.FormState)
    End Sub

    Private Sub LSTC_Ghi(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSave.Click
        Try
            ' Commits the open cell edit and then the pending binding edit, so GetChanges can see
            ' the last typed value.
            Me.grdQuaTrinhThuyenChuyen.FinishEditing(False)
            Me.BindingContext(Me.dtLSTC).EndCurrentEdit()

            ' With no changes, the state is applied again, so the form stays in edit mode.
            If Me.dtLSTC.GetChanges() Is Nothing Then
                ShowNotify("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                Me.SetFormState(Me.FormState)
                Exit Sub
            End If

            ' When validation fails, the method returns without resetting the state, so the user
            ' can correct the input.
            If Not Me.IsValid() Then
                Exit Sub
            End If

            For i As Integer = 0 To Me.dtLSTC.Rows.Count - 1
                ' Deleted rows are skipped because reading their fields throws. A DBNull ID_DT
                ' converts to an empty string, so new rows receive the current person's ID.
                If Me.dtLSTC.Rows(i).RowState <> DataRowState.Deleted Then
                    If String.IsNullOrEmpty(Convert.ToString(Me.dtLSTC.Rows(i).Item("ID_DT"))) Then
                        Me.dtLSTC.Rows(i).Item("ID_DT") = Me.m_ID_DT
                    End If
                End If
            Next

            ' A result above zero counts as success and reloads the grid. Either way, the form
            ' then returns to state 0.
            If UpdateDataTable("", Me.dtLSTC, Nothing) > 0 Then
                ShowNotify("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                Me.cbGrid_Load()
            Else
                ShowNotify("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            End If

            Me.FormState = 0
            Me.SetFormState(Me.FormState)

        Catch ex As Exception
            ' On an exception, FormState is not reset, so the form stays in edit mode.
            ShowNotify("" & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub

#End Region

End Class
