' Handles events for a form that edits the commendation history of the employee chosen through a
' unit lookup, a department tree and an employee grid. Changing the unit reloads the tree,
' choosing a tree node reloads the employee grid, and moving to another employee row reloads the
' history. GoFormState switches between view mode and edit mode and locks the tree and employee
' grid while editing. Buttons and function keys lead to the same handlers, and bCheckInputs_Change
' keeps the unit handler quiet while the form loads.
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Controls
Imports C1.Win.C1FlexGrid
Imports TELDARA.Dictionary
Imports TELDARA.Report.Common

Partial Public Class QuaTrinhKhenThuongForm
    Inherits FormBase16
    ''' <summary>
    ''' Stays False while Me_Load fills the unit lookup, so that filling it does not run the reload
    ''' or the unsaved-changes check.
    ''' </summary>
    Private bCheckInputs_Change As Boolean
    ''' <summary>
    ''' Holds the commendation rows that CheckInput validates and that Cancel rolls back with
    ''' RejectChanges.
    ''' </summary>
    Private dtKhenThuong As DataTable
    ''' <summary>
    ''' Stores e in FormState. New or Update locks the tree and employee grid so the employee cannot
    ''' change mid-edit, opens c1gList for editing and adding, and shows only Save and Cancel. Any
    ''' other value restores view mode.
    ''' </summary>
    Private Sub GoFormState(ByVal e As Integer)
        FormState = e
        If FormState = EActionState.actionStateNew Or FormState = EActionState.actionStateUpdate Then
            tvBoPhan.Enabled = False
            c1gDanhSach.Enabled = False
            c1gList.AllowEditing = True
            c1gList.AllowAddNew = True
            c1gList.Focus()
            ' Puts the cursor on the third column after the fixed ones in the current row, so
            ' typing starts there.
            c1gList.Select(c1gList.Row, c1gList.Cols.Fixed + 2)
            SetButtonsVisible(Me, False, btnEdit, btnDelete, btnPrint, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetButtonsVisible(Me, True, btnSave, btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            tvBoPhan.Enabled = True
            c1gDanhSach.Enabled = True
            c1gList.AllowEditing = False
            c1gList.AllowAddNew = False
            c1gDanhSach.Focus()
            SetButtonsVisible(Me, True, btnEdit, btnDelete, btnPrint, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetButtonsVisible(Me, False, btnSave, btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Counts c1gList rows from 1, past the header row. A row counts when neither field is DBNull
    ''' and at least one is non-blank after trimming. A row with a date and empty text counts, but a
    ''' row whose NoiDung is DBNull does not.
    ''' </summary>
    Private Function TinhTongNgaySuKien() As Integer
        Dim i As Integer = 0
        For j As Integer = 1 To c1gList.Rows.Count - 1
            If Not IsDBNull(c1gList(j, "NgayKhenThuong")) Then
                If Not IsDBNull(c1gList(j, "NoiDung")) Then
                    If Trim(CStr(c1gList(j, "NgayKhenThuong"))) <> "" Or Trim(CStr(c1gList(j, "NoiDung"))) <> "" Then
                        i += 1
                    End If
                End If
            End If
        Next
        Return i

    End Function
    ''' <summary>
    ''' The number of deleted rows above each row is subtracted from its row number shown in the message.
    ''' </summary>
    Private Function CheckInput() As Boolean
        Dim msg As String = ""
        Dim iDaXoa As Int16 = 0
        Dim sDong As String
        For j As Integer = 0 To dtKhenThuong.Rows.Count - 1
            If dtKhenThuong.Rows(j).RowState <> DataRowState.Deleted Then
                sDong = ""
                If IsDBNull(dtKhenThuong.Rows(j)("NgayKhenThuong")) Then
                    sDong = "Dòng " & CStr(j + 1 - iDaXoa) & ": chưa nhập ngày khen thưởng. "
                End If
                ' When both fields are missing, this message replaces the date message, so each
                ' row reports one problem at most.
                If Trim(dtKhenThuong.Rows(j)("NoiDung").ToString) = "" Then
                    sDong = "Dòng " & CStr(j + 1 - iDaXoa) & ": chưa nhập nội dung khen thưởng. "
                End If
                If sDong <> "" Then
                    msg = msg & sDong
                    If dtKhenThuong.Rows(j).RowState = DataRowState.Added Then
                        dtKhenThuong.Rows(j)("ID_DT") = m_ID_DT
                    End If
                End If
            Else
                iDaXoa += 1
            End If
        Next
        ' Returns True only when no row failed. Otherwise all row messages are joined into one
        ' dialog.
        If msg = "" Then
            CheckInput = True
        Else
            ShowMsg("Vui lòng nhập đầy đủ thông tin khi đã chọn. " & msg, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            CheckInput = False
        End If

    End Function
    ''' <summary>
    ''' Grids are formatted before LoadDonVi fills them, and the flag is set again only after
    ''' loading.
    ''' </summary>
    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        InitButtons(Me, Me, btnEdit, btnDelete, btnSave, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        bCheckInputs_Change = False
        FormatGrid(c1gDanhSach)
        FormatGrid(c1gList)
        LoadDonVi()
        bCheckInputs_Change = True
    End Sub
    Private Sub Me_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Each shortcut acts only when its button is visible, so it follows the mode set by
        ' GoFormState. Exit Sub keeps a key to one action.
        If e.KeyCode = Keys.F12 And btnSave.Visible Then
            ActionPanel1_ClickSave(btnSave, e) : Exit Sub
        End If
        If e.KeyCode = Keys.F10 And btnClose.Visible Then
            ActionPanel1_ClickClose(btnClose, e) : Exit Sub
        End If
        ' Delete needs Shift+F8, not F8 alone.
        If e.Shift And e.KeyCode = Keys.F8 And btnDelete.Visible Then
            ActionPanel1_ClickDelete(btnDelete, e) : Exit Sub
        End If
        If e.KeyCode = Keys.F3 And btnEdit.Visible Then
            ActionPanel1_ClickEdit(btnEdit, e) : Exit Sub
        End If
        ' In edit mode, Escape cancels only when no cell editor is open, so the first Escape
        ' leaves the cell. In view mode it closes the form.
        If e.KeyCode = Keys.Escape Then
            If FormState = EActionState.actionStateNew Or FormState = EActionState.actionStateUpdate Then
                If c1gList.Editor Is Nothing Then
                    ActionPanel1_ClickCancel(btnCancel, e)
                End If
            Else
                ActionPanel1_ClickClose(btnClose, e)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads departments only when CanReload allows it. Otherwise it warns and puts back the
    ''' value kept in luDonVi.Tag.
    ''' </summary>
    Private Sub cboPhongBan_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles luDonVi.TextChanged
        If bCheckInputs_Change Then
            If CanReload() Then
                LoadBoPhan()
            Else
                ShowMsgAutoClose("Vui lòng lưu hoặc hủy thay đổi trước khi chọn phòng ban khác.", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                luDonVi.SelectedValue = luDonVi.Tag
            End If
        End If
    End Sub

    Private Sub cboBoPhan_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvBoPhan.AfterSelect
        c1gDanhSach_Load()
    End Sub

    ''' <summary>
    ''' Every row or column move reloads the history of the current employee.
    ''' </summary>
    Private Sub c1gDanhSach_AfterRowColChange(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles c1gDanhSach.AfterRowColChange
        LoadQuaTrinh()
    End Sub

    ''' <summary>
    ''' Closing during New or Update asks the user. Answering No keeps the form open.
    ''' </summary>
    Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If FormState = EActionState.actionStateNew Or FormState = EActionState.actionStateUpdate Then
            If ShowMsg(C_MSG_HAS_CHANGE, MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub ActionPanel1_ClickSearch(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        If frmSearch IsNot Nothing Then
            frmSearch.Search()
        End If

    End Sub
    Private Sub ActionPanel1_ClickClose(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Needs a selected employee (m_ID_DT nonzero). After confirmation it deletes that employee's
    ''' whole history and reloads the grid.
    ''' </summary>
    Private Sub ActionPanel1_ClickDelete(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If m_ID_DT = 0 Then
            ShowMsg("sa ngày sang chỗ ? sao xóa được ngày trong một quá trình", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : Exit Sub
        End If
        If ShowMsg("Bạn có muốn xóa tất cả quá trình khen thưởng của " & lblNV.Text & " không?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = DialogResult.Yes Then
            bit2QTrKhenThuong.Delete_AllQTCT(m_ID_DT)
            LoadQuaTrinh()
        End If
    End Sub
    Private Sub ActionPanel1_ClickEdit(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        FormState = EActionState.actionStateUpdate
        GoFormState(FormState)
    End Sub
    ''' <summary>
    ''' RejectChanges returns added, edited and deleted rows to their last accepted state. FormState
    ''' 0 then falls into the view-mode branch of GoFormState.
    ''' </summary>
    Private Sub ActionPanel1_ClickCancel(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If dtKhenThuong IsNot Nothing Then
            dtKhenThuong.RejectChanges()
        End If
        c1gDanhSach.Refresh()
        FormState = 0
        GoFormState(FormState)

    End Sub
End Class
