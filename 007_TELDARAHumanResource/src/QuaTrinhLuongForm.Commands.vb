' Handles keyboard shortcuts, button commands and the save, cancel and delete flow for a form that
' keeps two salary-history tables, one per tab, for the currently selected person (m_ID_DT). The
' selected tab decides which table, grid, validation routine and stored procedure a save or delete
' uses. FormStatus is the shared edit state: add moves it to update, while save, cancel and a
' no-change save set it back to 0, and SetControlStatus is called after each change. The KeyDown
' and FormClosing handlers read that state to decide whether Escape cancels and whether closing
' needs confirmation.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.LogManager
Imports TELDARA.HumanResource.DBL.HumanResource
Imports TELDARA.OpenXML
Imports TELDARA.OpenXML.OpenXMLExcel

Partial Public Class QuaTrinhLuongForm
    Inherits FormBase16

    ''' <summary>
    ''' Data behind the first tab's grid; cancel rolls its pending changes back and save sends its
    ''' changes to HRM_QTTangGiamLuong_Update.
    ''' </summary>
    Private dtQuaTrinhLuong As DataTable
    ''' <summary>
    ''' Data behind the second tab's grid; it follows the same cancel and save path, but saves
    ''' through HRM_QTTangGiamLuong_TN_Update.
    ''' </summary>
    Private dtQuaTrinhLuongTN As DataTable


#Region "Private Method..."

    ''' <summary>
    ''' Shortcuts run a button's handler only while that button is enabled: F12 saves, F10 exits,
    ''' Shift+F8 deletes and F3 adds. Escape cancels while in the new or update state and otherwise
    ''' exits.
    ''' </summary>
    Private Sub QuaTrinhLuongForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.F12 And btnLuu.Enabled Then
            btnLuu_Click(btnLuu, e)
        ElseIf e.KeyCode = Keys.F10 And btnThoat.Enabled Then
            btnThoat_Click(btnThoat, e)
        ElseIf e.Shift And e.KeyCode = Keys.F8 And btnXoa.Enabled Then
            btnXoa_Click(btnXoa, e)
        ElseIf e.KeyCode = Keys.F3 And btnThem.Enabled Then
            btnThem_Click(btnThem, e)
        ElseIf e.KeyCode = Keys.Escape Then
            If FormStatus = EActionState.actionStateNew Or FormStatus = EActionState.actionStateUpdate Then
                ' Escape only cancels when no grid cell editor is open, so pressing Escape inside
                ' a cell does not also throw away the form's pending edits.
                If c1gLuong.Editor Is Nothing Then
                    btnHuy_Click(btnHuy, e)
                End If
            Else
                btnThoat_Click(btnThoat, e)
            End If
        End If

    End Sub

    Private Sub c1twFunc_AfterSelect(ByVal sender As Object, ByVal e As C1.Win.TreeView.C1TreeViewEventArgs) Handles C1TreeView1.SelectionChanged
        ' Selection changes that fire while the form is still loading are ignored, so the list is
        ' not reloaded before the form is ready.
        If mFlagLoadingForm Then Exit Sub

        c1gDanhSach_Load()
    End Sub

    Private Sub c1gDSTD_AfterSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs)
        Update1RowFlexgrid()
    End Sub

    ''' <summary>
    ''' Closing during the new or update state asks for confirmation first, and answering No cancels
    ''' the close. This check also covers exits from btnThoat and the F10 or Escape shortcuts,
    ''' because they all end in Me.Close.
    ''' </summary>
    Private Sub QuaTrinhLuongForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If FormStatus = EActionState.actionStateNew Or FormStatus = EActionState.actionStateUpdate Then
            If ShowMessageBox(CoreLib.MsgExitForm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
            End If
        End If

    End Sub

    Private Sub btnThoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThoat.Click
        Me.Close()
    End Sub

    Private Sub btnXoa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Dim strTabName As String

        ' An m_ID_DT of 0 means no person is selected, so nothing is deleted.
        If m_ID_DT = 0 Then
            ShowMessageBox("Bạn chưa chọn đối tượng!", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Exit Sub
        End If

        strTabName = c1TabMain.SelectedTab.Name

        If strTabName = tabLuong.Name Then
            If m_ID_DT = 0 Then
                ShowMessageBox("Bạn chưa chọn đối tượng!", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                Exit Sub
            End If

            If ShowMessageBox("Bạn muốn xóa thông tin quá trình thăng giáng lương của đối tượng " & txtHoTen.Text & " ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                ' Deletes all of this person's records for the first tab in a single call, not
                ' only the grid's current row.
                HRM_QTTGL.Delete_All(m_ID_DT)
            End If
        ElseIf strTabName = tabLuongTN.Name Then
            If m_ID_DT = 0 Then
                ShowMessageBox("Bạn chưa chọn đối tượng!", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                Exit Sub
            End If

            If ShowMessageBox("Bạn chắc chắn muốn xóa các bản ghi của người " & txtHoTen.Text & " ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                HRM_QTTGL.Delete_All_TN(m_ID_DT)
            End If
        End If

        ' This runs whether or not the user confirmed the delete.
        Update1RowFlexgrid()

    End Sub

    Private Sub btnThem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThem.Click
        ' Adding does not create a row here. It only switches the form into the update state so
        ' the controls become editable.
        FormStatus = EActionState.actionStateUpdate
        SetControlStatus(FormStatus)
    End Sub

    ''' <summary>
    ''' Drops every uncommitted change in both tables, not just the visible tab's table, and then
    ''' leaves the edit state. Either table may be unset, which is why each one is null-checked.
    ''' </summary>
    Private Sub btnHuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If dtQuaTrinhLuong IsNot Nothing Then
            dtQuaTrinhLuong.RejectChanges()
        End If

        If dtQuaTrinhLuongTN IsNot Nothing Then
            dtQuaTrinhLuongTN.RejectChanges()
        End If

        c1gDanhSach.Refresh()
        FormStatus = 0
        SetControlStatus(FormStatus)
    End Sub

    Private Sub btnLuu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSave.Click

        Dim dtChanges As DataTable
        Dim intLast As Integer, i As Integer
        Dim dtChangesTN As DataTable
        Dim intLastTN As Integer, j As Integer

        Try
            Dim strTabName As String = c1TabMain.SelectedTab.Name

            If strTabName = tabLuong.Name Then
                ' Commits the grid cell editor and the binding's current edit before GetChanges.
                ' Without this, the value still being typed would be missing from the saved
                ' changes.
                c1gLuong.FinishEditing(False)
                Me.BindingContext(dtQuaTrinhLuong).EndCurrentEdit()
                dtChanges = dtQuaTrinhLuong.GetChanges()

                ' A failed check exits before the state is reset, so the user stays in edit mode
                ' and can correct the data.
                If Not CheckDataLuong() Then Exit Sub

                If dtChanges Is Nothing Then
                    FormStatus = 0
                    ShowNotification("Không có dữ liệu nào được cập nhật!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                    SetControlStatus(FormStatus)
                    Exit Sub
                End If

                ' New rows get the selected person's ID when theirs is DBNull. Deleted rows are
                ' skipped because reading a deleted row's fields throws. Example: with m_ID_DT =
                ' 42 and rows {existing, deleted, new}, only the new row receives 42.
                intLast = dtQuaTrinhLuong.Rows.Count - 1
                For i = 0 To intLast
                    If dtQuaTrinhLuong.Rows(i).RowState <> DataRowState.Deleted Then
                        If IsDBNull(dtQuaTrinhLuong.Rows(i)("ID_DT")) Then
                            dtQuaTrinhLuong.Rows(i)("ID_DT") = m_ID_DT
                        End If
                    End If
                Next

                ' A positive return counts as success and refreshes the person's row in the list.
                ' A return of 0 only shows the no-update notice.
                If DataAccess.UpdateTable("HRM_QTTangGiamLuong_Update", dtQuaTrinhLuong, Nothing) > 0 Then
                    ShowNotification("Cập nhật dữ liệu thành công!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                    Update1RowFlexgrid()
                Else
                    ShowNotification("Không có dữ liệu nào được cập nhật!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                End If

                FormStatus = 0
                SetControlStatus(FormStatus)
            ElseIf strTabName = tabLuongTN.Name Then
                ' The second tab goes through the same commit, validate, fill-ID and save
                ' sequence, using its own grid, check and procedure.
                c1gLuongTN.FinishEditing(False)
                Me.BindingContext(dtQuaTrinhLuongTN).EndCurrentEdit()
                dtChangesTN = dtQuaTrinhLuongTN.GetChanges()

                If Not CheckDataLuongTN() Then Exit Sub

                If dtChangesTN Is Nothing Then
                    FormStatus = 0
                    ShowNotification("Không có dữ liệu nào được cập nhật!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                    SetControlStatus(FormStatus)
                    Exit Sub
                End If

                intLastTN = dtQuaTrinhLuongTN.Rows.Count - 1
                For j = 0 To intLastTN
                    If dtQuaTrinhLuongTN.Rows(j).RowState <> DataRowState.Deleted Then
                        If IsDBNull(dtQuaTrinhLuongTN.Rows(j)("ID_DT")) Then
                            dtQuaTrinhLuongTN.Rows(j)("ID_DT") = m_ID_DT
                        End If
                    End If
                Next

                If DataAccess.UpdateTable("HRM_QTTangGiamLuong_TN_Update", dtQuaTrinhLuongTN, Nothing) > 0 Then
                    ShowNotification("Cập nhật dữ liệu thành công!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                    Update1RowFlexgrid()
                Else
                    ShowNotification("Không có dữ liệu nào được cập nhật!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                End If

                FormStatus = 0
                SetControlStatus(FormStatus)
            End If
        Catch ex As Exception
            ShowNotification("Lỗi: " & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            LogHelper.Instance.Logger.Error(ex)
        End Try

    End Sub

#End Region

End Class
