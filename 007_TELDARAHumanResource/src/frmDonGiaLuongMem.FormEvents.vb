' Edits unit prices (DonGia) and job names (TenCongViec) for the selected department (ID_BP),
' covering loading, editing, cancelling, bulk delete and saving. The cancel, validation and save
' handlers all work directly on the DataTable DUxdQBnTx6L. OXMdQ3LyThs stays False while the form
' loads, so the unit selector's change handler ignores selections made while its list is filled.
' Saving follows a fixed order: finish the cell edit, push the bindings into the table, check for
' changes, validate with KiemTraDuLieu, fill in missing ID_BP values, then write the table and
' reload.
Option Strict Off
Option Explicit On
Imports TELDARA.CoreLib

Partial Public Class frmDonGiaLuongMem
    Inherits FormBase16

    ''' <summary>
    ''' Set to True only after LoadDonVi finishes in the load handler; until then
    ''' cboDonVi_SelectedValueChanged does nothing.
    ''' </summary>
    Private OXMdQ3LyThs As Boolean
    ''' <summary>
    ''' Table of price rows that validation, cancel and save read and change.
    ''' </summary>
    Private DUxdQBnTx6L As DataTable

    ''' <summary>
    ''' Collects one error text for all non-deleted rows. It returns True when no row was flagged;
    ''' otherwise it shows the combined text and returns False, so the save handler stops.
    ''' </summary>
    Private Function KiemTraDuLieu() As Boolean
        Dim sLoi As String = ""
        Dim iSoDongXoa As Short = 0
        Dim iSoDong As Integer = DUxdQBnTx6L.Rows.Count - 1
        For z As Integer = 0 To iSoDong
            ' Deleted rows are skipped because their current values can't be read. They are
            ' counted so that later row numbers match what the user sees.
            If DUxdQBnTx6L.Rows(z).RowState = DataRowState.Deleted Then iSoDongXoa += 1S : Continue For
            Dim sDong As String = ""
            If String.IsNullOrEmpty(Convert.ToString(DUxdQBnTx6L.Rows(z)("DonGia"))) Then
                ' The reported row number is the index plus one minus the count of deleted rows
                ' above it.
                sDong = "Dòng " & (z + 1 - iSoDongXoa) & ": chưa nhập đơn giá. "
            End If
            If DUxdQBnTx6L.Rows(z)("TenCongViec").ToString() = "" Then
                ' When both fields are blank, this message replaces the price message, so each row
                ' reports one problem. For example, index 3 with one deleted row above it is
                ' reported as row 3.
                sDong = "Dòng " & (z + 1 - iSoDongXoa) & ": chưa nhập tên công việc. "
            End If
            If sDong <> "" Then
                sLoi = sLoi & sDong
                ' A flagged new row gets the current m_ID_BP stamped here.
                If DUxdQBnTx6L.Rows(z).RowState = DataRowState.Added Then
                    DUxdQBnTx6L.Rows(z)("ID_BP") = m_ID_BP
                End If
            End If
        Next
        If sLoi = "" Then
            Return True
        End If
        ShowMessageBox("Dữ liệu chưa hợp lệ: " & sLoi, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        Return False
    End Function

    'Cell duplicate
    Public Function CheckDuplicate(ByVal iRow As Integer, Optional ByVal EditorCol As Integer = -1, Optional ByVal EditorValue As Object = Nothing) As String
        Dim sError As String = ""
        If String.IsNullOrEmpty(Convert.ToString(grdData(iRow, "DonGia"))) Then
            grdData(iRow, "DonGia") = 0
        End If
        Dim iFrom As Integer = grdData.Rows.Count - 1
        Dim iTo As Integer = grdData.Rows.Fixed
        ' Scans from the last row up to the first non-fixed row, skips iRow itself, and stops at
        ' the first match.
        For r As Integer = iFrom To iTo Step -1
            If r <> iRow Then
                If String.IsNullOrEmpty(Convert.ToString(grdData(r, "DonGia"))) Then
                    grdData(r, "DonGia") = 0
                End If
                ' While the DonGia cell is being edited, its new value is not yet in the grid, so
                ' EditorValue is compared instead of iRow's stored text. For example, typing 5000
                ' when another row holds 5000 returns "Trùng đơn giá. ".
                If grdData(r, "DonGia") = IIf(EditorCol <> grdData.Cols("DonGia").Index, Convert.ToString(grdData(iRow, "DonGia")), Convert.ToString(EditorValue)) Then
                    sError = sError & "Trùng đơn giá. "
                    Return sError
                End If
            End If
        Next
        Return sError
    End Function

    Private Sub frmDonGiaLuongMem_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.InitToolBar(Me, btnEdit, cmdDel, cmdUpdate, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        OXMdQ3LyThs = False
        SetGridStyle(grdData)
        LoadDonVi()
        OXMdQ3LyThs = True
    End Sub

    Private Sub frmDonGiaLuongMem_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        ' Each shortcut fires only while its toolbar button is enabled: F12 saves, F10 closes,
        ' Ctrl+F8 deletes and F3 starts editing.
        If e.KeyCode = Keys.F12 And cmdUpdate.Enabled Then
            tsbSavePhatDong_Click(cmdUpdate, e)
        ElseIf e.KeyCode = Keys.F10 And btnClose.Enabled Then
            tsbClosePhatDong_Click(btnClose, e)
        ElseIf e.Control And e.KeyCode = Keys.F8 And cmdDel.Enabled Then
            tsbDeletePhatDong_Click(cmdDel, e)
        ElseIf e.KeyCode = Keys.F3 And btnEdit.Enabled Then
            tsbEditPhatDong_Click(btnEdit, e)
        ElseIf e.KeyCode = Keys.Escape Then
            ' In add or edit mode, Escape cancels the edits only when no cell editor is open; in
            ' any other mode it closes the form.
            If FormStatus = Editstatus.Add Or FormStatus = Editstatus.Edit Then
                If grdData.Editor Is Nothing Then
                    tsbCancelPhatDong_Click(cmdCancel, e)
                End If
            Else
                tsbClosePhatDong_Click(btnClose, e)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles the unit selector (txtTimKiem). When switching is refused, the text held in its Tag
    ''' is put back.
    ''' </summary>
    Private Sub cboDonVi_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtTimKiem.SelectedValueChanged
        If OXMdQ3LyThs Then
            If CanChangeDonVi() Then
                LoadBoPhan()
            Else
                ShowNotification("Vui lòng lưu hoặc hủy dữ liệu đang sửa trước khi đổi đơn vị.", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                txtTimKiem.Text = Convert.ToString(txtTimKiem.Tag)
            End If
        End If
    End Sub

    Private Sub tvDanhSach_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles treMenu.AfterSelect
        c1gDanhSach_Load()
    End Sub

    Private Sub frmDonGiaLuongMem_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles MyBase.Paint
    End Sub

    Private Sub frmDonGiaLuongMem_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing while adding or editing asks for confirmation; answering No keeps the form open
        ' with its edits.
        If FormStatus = Editstatus.Add Or FormStatus = Editstatus.Edit Then
            If ShowMessageBox(msgQuestionCloseForm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub grdQD_AfterDataRefresh(ByVal sender As Object, ByVal e As EventArgs) Handles grdData.AfterDataRefresh
        If SearchPanel IsNot Nothing Then
            SearchPanel.Refresh()
        End If
    End Sub

    Private Sub tsbClosePhatDong_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub tsbDeletePhatDong_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDel.Click
        ' An m_ID_BP of 0 means no department is chosen, so nothing is deleted.
        If m_ID_BP = 0 Then
            ShowMessageBox("Chọn bộ phận", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        Else
            If ShowMessageBox("Bạn có chắc muốn xóa toàn bộ đơn giá của bộ phận này?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = DialogResult.Yes Then
                bit1DonGiaLuongMem.Delete_All(m_ID_BP)
                c1gDanhSach_Load()
            End If
        End If
    End Sub

    Private Sub tsbEditPhatDong_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit.Click
        ChangeStatus(Editstatus.Edit)
        SetControlsByStatus(FormStatus)
    End Sub

    Private Sub tsbCancelPhatDong_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        ' RejectChanges returns every row to its last accepted state, dropping added rows and
        ' restoring deleted ones.
        DUxdQBnTx6L.RejectChanges()
        grdData.Refresh()
        ChangeStatus(Editstatus.View)
        SetControlsByStatus(FormStatus)
    End Sub

    Private Sub tsbSavePhatDong_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdUpdate.Click
        Try
            ' Commits the open cell editor and then the binding's current row, so GetChanges sees
            ' the latest typed value; without this, a value still in the editor would be missed.
            grdData.FinishEditing(False)
            Me.BindingContext(DUxdQBnTx6L).EndCurrentEdit()
            If DUxdQBnTx6L.GetChanges() Is Nothing Then
                ShowNotification("No needs save!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                SetControlsByStatus(FormStatus)
                Exit Sub
            End If
            ' On invalid data the form stays in edit mode with the changes kept.
            If Not KiemTraDuLieu() Then
                Exit Sub
            End If
            Dim SoDongThayDoi As Integer = DUxdQBnTx6L.Rows.Count - 1
            For iRow As Integer = 0 To SoDongThayDoi
                If DUxdQBnTx6L.Rows(iRow).RowState = DataRowState.Deleted Then Continue For
                ' Rows still without a department get the current m_ID_BP. Deleted rows are
                ' skipped because their values can't be set.
                If String.IsNullOrEmpty(Convert.ToString(DUxdQBnTx6L.Rows(iRow)("ID_BP"))) Then
                    DUxdQBnTx6L.Rows(iRow)("ID_BP") = m_ID_BP
                End If
            Next iRow
            ' A positive count from SaveDataTable triggers a reload; zero is reported as nothing
            ' to save.
            If SaveDataTable("HRM_DonGiaLuongMem", DUxdQBnTx6L, Nothing) > 0 Then
                ShowNotification("Lưu dữ liệu thành công!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                c1gDanhSach_Load()
            Else
                ShowNotification("No needs save!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            End If
            ChangeStatus(Editstatus.View)
            SetControlsByStatus(FormStatus)
        Catch ex As Exception
            ShowNotification("Lỗi khi lưu dữ liệu: " & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            WriteErrorLog(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub

End Class
