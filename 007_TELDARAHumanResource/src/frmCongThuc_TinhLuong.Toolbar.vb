' Provides the keyboard shortcuts and toolbar actions for editing a main record and its detail
' rows. Function keys call the matching toolbar handler, but only while that button is visible and
' enabled, so shortcuts follow the same rules as the buttons. _trangthai records the current mode
' (Insert, Update or 0), and each handler calls btnGetStatus after changing it. Save writes the
' main record through vmCongThuc_Main, then writes each flagged detail row through vmCongThuc_Sub
' using the main record's Id. Delete removes both, then loads another row or an empty record.
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Controls
Imports TELDARA.Extensions

Partial Public Class frmCongThuc_TinhLuong
    Inherits FormBase16
    ''' <summary>
    ''' Holds a ButtonStatus value while inserting or updating, and 0 when idle; Escape and Save
    ''' both branch on it.
    ''' </summary>
    Dim _trangthai As Integer
    Dim vmCongThuc_Main As clsHRM_CongThuc_TinhLuong_Main
    Dim vmCongThuc_Sub As clsHRM_CongThuc_TinhLuong_Sub
    Dim dtCongThuc As DataTable
    ''' <summary>
    ''' Detail rows being edited; Save reads their TrangThai, IsUsed and Id columns to choose a
    ''' delete, insert or update.
    ''' </summary>
    Dim dtItems As DataTable
#Region "Utility"

    Private Sub frmCongThuc_TinhLuong_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        ' Any key press first dismisses an open alert.
        If Me.vAlertForm IsNot Nothing Then Me.vAlertForm.Close()
        Select Case e.KeyCode
            Case Keys.F12
                If tsSave.Visible AndAlso tsSave.Enabled Then tsSave_Click(tsSave, e)
            Case Keys.F3
                If tsEdit.Visible AndAlso tsEdit.Enabled Then tsEdit_Click(tsEdit, e)
            Case Keys.F4
                If tsInsert.Visible AndAlso tsInsert.Enabled Then tsInsert_Click(tsInsert, e)
            Case Keys.F8
                If tsDelete.Visible AndAlso tsDelete.Enabled Then tsDelete_Click(tsDelete, e)
            Case Keys.F10
                ShowAlert("Chức năng chưa được hỗ trợ.", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Case Keys.F1
                ShowAlert("Chưa có tài liệu hướng dẫn.", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Case Keys.Escape
                ' In Insert or Update mode, Escape undoes the pending edit; in any other mode it
                ' closes the form.
                If _trangthai = ButtonStatus.Insert Or _trangthai = ButtonStatus.Update Then
                    If tsUndo.Visible AndAlso tsUndo.Enabled Then tsUndo_Click(tsUndo, e)
                Else
                    If tsClose.Visible AndAlso tsClose.Enabled Then tsClose_Click(tsClose, e)
                End If
            Case Else
                FormKeyDown(CType(sender, Form), e)
        End Select
    End Sub

#End Region

#Region "Events"

    Private Sub tsInsert_Click(ByVal sender As Object, ByVal e As EventArgs)
        vmCongThuc_Main.Clear()
        ClearControls()
        ' Called after Clear, so the detail grid is loaded for the blank record's Id.
        Load_CongThuc_CT(vmCongThuc_Main.Id)
        _trangthai = ButtonStatus.Insert
        btnGetStatus(_trangthai)
    End Sub

    Private Sub tsEdit_Click(ByVal sender As Object, ByVal e As EventArgs)
        _trangthai = ButtonStatus.Update
        btnGetStatus(_trangthai)
    End Sub

    Private Sub tsDelete_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Rows.Count includes fixed rows, so with one fixed row and Count = 1 the test is 0 < 1
        ' and nothing is deleted.
        If dgvCongThuc_Main.Rows.Count - 1 < dgvCongThuc_Main.Rows.Fixed Then Exit Sub

        ' Only formulas whose IsUsed cell is 0 can be deleted; any other value skips straight to
        ' the mode reset below.
        If dgvCongThuc_Main(dgvCongThuc_Main.Row, "IsUsed") = 0 Then
            Try
                If ShowMessage("Bạn có chắc chắn muốn xóa công thức [" & dgvCongThuc_Main(dgvCongThuc_Main.Row, "TenCT") & "] không?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "Xác nhận", eDefaultButton.Button1) = DialogResult.Yes Then
                    ShowWaitForm()
                    Try
                        ' Detail rows are deleted only when the main delete reports at least one
                        ' affected row.
                        If vmCongThuc_Main.Delete(vmCongThuc_Main.Id) > 0 Then
                            vmCongThuc_Sub.Delete_ID_CT_Main(vmCongThuc_Main.Id)
                            dgvCongThuc_Main.Rows.Remove(dgvCongThuc_Main.Row)
                            ShowAlert("Đã xóa công thức.", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                        End If
                    Finally
                        CloseWaitForm(False)
                    End Try
                    ' After removal, the last remaining row is selected and loaded into the view
                    ' model; if the grid is empty, an empty record is loaded instead.
                    If dgvCongThuc_Main.Rows.Count > dgvCongThuc_Main.Rows.Fixed Then
                        dgvCongThuc_Main.Select(dgvCongThuc_Main.Rows.Count - 1, dgvCongThuc_Main.Cols.Fixed)
                        vmCongThuc_Main.GetDataFromGrid(dgvCongThuc_Main.Row, dgvCongThuc_Main)
                        ClearControls()
                        Load_CongThuc_CT(vmCongThuc_Main.Id)
                    Else
                        vmCongThuc_Main.Clear()
                        ClearControls()
                        Load_CongThuc_CT(vmCongThuc_Main.Id)
                    End If
                End If
            Catch ex As Exception
                CurentVoucherIsUpdate(False)
                ShowError(CoreLib.Language.GetError(ex.Message), "", "")
            End Try
        End If
        ' The mode reset runs whether the delete happened, was declined or failed.
        _trangthai = 0
        dtCongThuc.AcceptChanges()
        btnGetStatus(_trangthai)
    End Sub

    Private Sub tsSave_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim result As Integer = 0
        Dim dtTemp As DataTable = Nothing
        Dim lastRow As Integer
        Dim lastIdx As Integer

        ' Pending cell edits are committed to dtItems before validation, so checks and writes see
        ' the values the user typed.
        dgvItemCongThuc.FinishEditing()
        Me.BindingContext(dtItems).EndCurrentEdit()
        UpdateDataItemSource()
        If Not ValidateInput() Then Exit Sub

        If dtItems.Rows.Count = 0 Then
            ShowAlert("Vui lòng nhập chi tiết công thức.", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Exit Sub
        End If

        lastRow = dgvItemCongThuc.Rows.Count - 1
        ' The duplicate check covers every row of the detail grid.
        For i As Integer = 0 To lastRow
            If CheckDuplicate(i, -1, Nothing) <> "" Then
                ShowMessage("Dữ liệu chi tiết bị trùng.", MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                Exit Sub
            End If
        Next

        ' This copies the reference only, so dtTemp and dtItems are the same table.
        dtTemp = dtItems
        Try
            ShowWaitForm()
            ' In Insert mode a new grid row is added, selected and filled from the view model
            ' after the insert.
            If _trangthai = ButtonStatus.Insert Then
                result = vmCongThuc_Main.Insert()
                dgvCongThuc_Main.Rows.Add()
                dgvCongThuc_Main.Select(dgvCongThuc_Main.Rows.Count - 1, dgvCongThuc_Main.Cols.Fixed)
                vmCongThuc_Main.SetDataToGrid(dgvCongThuc_Main.Row, dgvCongThuc_Main)
                dgvCongThuc_Main.AutoSizeCols()
            End If
            If _trangthai = ButtonStatus.Update Then
                result = vmCongThuc_Main.Update()
                vmCongThuc_Main.SetDataToGrid(dgvCongThuc_Main.Row, dgvCongThuc_Main)
                dgvCongThuc_Main.AutoSizeCols()
            End If

            If dtTemp IsNot Nothing Then
                lastIdx = dtTemp.Rows.Count - 1
                For j As Integer = 0 To lastIdx
                    ' A TrangThai of -1 marks a row to delete and 1 marks a row to save; rows with
                    ' any other value are skipped and leave result unchanged.
                    If dtTemp.Rows(j)("TrangThai") = -1 Then
                        result = vmCongThuc_Sub.Delete(CInt(dtTemp.Rows(j)("Id")))
                    ElseIf dtTemp.Rows(j)("TrangThai") = 1 Then
                        ' An empty IsUsed marks a new detail row, which is inserted under the
                        ' current main Id; other rows are updated.
                        If String.IsNullOrEmpty(dtTemp.Rows(j)("IsUsed").ToString()) Then
                            vmCongThuc_Sub.LoadFromRow(dtTemp.Rows(j))
                            ' Set after LoadFromRow so that the loaded row values do not replace
                            ' the link to the main record.
                            vmCongThuc_Sub.Id_CT_Main = vmCongThuc_Main.Id
                            result = vmCongThuc_Sub.Insert()
                        Else
                            vmCongThuc_Sub.LoadFromRow(dtTemp.Rows(j))
                            result = vmCongThuc_Sub.Update()
                        End If
                    End If
                    If result <= 0 Then Exit For
                Next
                ' The loop stops at the first operation that affects no row, so result is positive
                ' only if every operation succeeded. The success alert and the state reset depend on it.
                If result > 0 Then
                    ShowAlert("Cập nhật công thức thành công.", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                    _trangthai = 0
                    btnGetStatus(_trangthai)
                End If
            Else
                _trangthai = 0
                btnGetStatus(_trangthai)
            End If
        Catch ex As Exception
            ShowError(CoreLib.Language.GetError(ex.Message), "", "")
            ' On error the mode is not reset, so the user stays in edit mode and can retry.
            CurentVoucherIsUpdate(False)
        Finally
            CloseWaitForm(False)
        End Try

        ' This runs after every save attempt, successful or not.
        dtCongThuc.AcceptChanges()
        dgvCongThuc_Main.DataSource = dtCongThuc
        ' Selection moves to the last row only when there are at least two data rows; with one
        ' fixed row, Count = 3 gives 2 > 1.
        If dgvCongThuc_Main.Rows.Count - 1 > dgvCongThuc_Main.Rows.Fixed Then
            dgvCongThuc_Main.Select(dgvCongThuc_Main.Rows.Count - 1, dgvCongThuc_Main.Cols.Fixed)
        End If
    End Sub
#End Region

End Class
