' Handles the keyboard shortcuts and command buttons of a monthly timesheet form that has a header
' grid and a detail grid. Save walks the header table, deleting, inserting or updating each
' modified row through the shared mBangChamCong object. It then writes the detail rows flagged in
' their ThayDoi column and sets state 12. Delete removes one employee's month and reloads, while
' Cancel rejects pending edits in both tables and sets state 0. The department tree, month picker
' and option buttons reload the data unless DangNapDuLieu is set, so loading code can change those
' controls without starting a nested reload.
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid

Partial Public Class BangChamCongForm : Inherits FormBase16

    ''' <summary>
    ''' One instance is reused for every header row: LoadFromRow refills it before each Insert or
    ''' Update, so its contents reflect only the last row handled.
    ''' </summary>
    Private mBangChamCong As bit2NhanSuBangChamCong_Class
    Private tblBangChamCong As DataTable
    Private tblChiTiet As DataTable

    ''' <summary>
    ''' A shortcut calls a button's handler only when that button is visible and enabled, so a key
    ''' cannot run a command the current state has disabled. Keys not handled here go to
    ''' TELDARAControlKeyDown.
    ''' </summary>
    Private Sub BangChamCongForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyCode = Keys.F12 Then
            If btnLuu.Visible AndAlso btnLuu.Enabled Then
                btnLuu_Click(btnLuu, e)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            If btnHieuChinh.Visible AndAlso btnHieuChinh.Enabled Then
                btnHieuChinh_Click(btnHieuChinh, e)
            End If
        ElseIf e.KeyCode = Keys.F10 Then
            ShowMessage("Trong bảng chấm công này ... không có trợ giúp.", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        ElseIf e.KeyCode = Keys.F1 Then
            ShowMessage("Trong bảng chấm công này ... chưa hỗ trợ khoá nhanh.", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        ElseIf e.KeyCode = Keys.Escape Then
            ' In state 31 Escape cancels pending edits; in any other state it closes the form.
            If TrangThai = 31 Then
                If btnHuy.Visible AndAlso btnHuy.Enabled Then
                    btnHuy_Click(btnHuy, e)
                End If
            Else
                If btnDong.Visible AndAlso btnDong.Enabled Then
                    btnDong_Click(btnDong, e)
                End If
            End If
        Else
            TELDARAControlKeyDown(CType(sender, Form), e)
        End If

    End Sub

    Private Sub btnHieuChinh_Click(sender As Object, e As EventArgs)
        ' State 31 is entered only when the grid has at least one row beyond its fixed rows;
        ' otherwise a message is shown and the state is unchanged.
        If grdManHinh.Rows.Count > grdManHinh.Rows.Fixed Then
            CapNhatTrangThai(31)
            Return
        End If
        ShowMessage("Bạn chỉ có thể nhập liệu trong vòng 1 tháng!", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
    End Sub

    Private Sub btnXoa_Click(sender As Object, e As EventArgs)
        Dim soDongBangChamCong As Integer
        Dim soDongChiTiet As Integer

        If IsNothing(dtpThang.Value) Then Return
        If IsNothing(cboNhanVien.SelectedItem) Then Return

        If ShowMessage("Bạn có muốn xóa bảng chấm công tháng " & CStr(CDate(dtpThang.Value).Month) & "/" & CStr(CDate(dtpThang.Value).Year) & " của nhân viên " & cboNhanVien.Text.Trim() & " không?", MessageBoxButtons.YesNo, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) <> DialogResult.Yes Then
            Return
        End If

        ' Detail rows are removed before the header rows for the same employee and month, and a
        ' missing MaNV becomes 0. NapDuLieu runs afterwards whether or not anything was deleted.
        soDongChiTiet = (New bit2NhanSuBangChamCongChiTiet_Class).XoaTheoThang(CInt(Nz(cboNhanVien.SelectedItem("MaNV"), 0)), CDate(dtpThang.Value))
        soDongBangChamCong = mBangChamCong.XoaTheoThang(CInt(Nz(cboNhanVien.SelectedItem("MaNV"), 0)), CDate(dtpThang.Value))

        If soDongBangChamCong > 0 Or soDongChiTiet > 0 Then
            ShowMessage("Số dòng bảng chấm công đã xóa: " & CStr(soDongBangChamCong) & " - Số dòng chi tiết: " & CStr(soDongChiTiet), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End If

        NapDuLieu()
    End Sub

    Private Sub btnLuu_Click(sender As Object, e As EventArgs)
        Dim soDongBangChamCong As Short
        Dim soDongChiTiet As Integer
        Dim chiTiet As bit2NhanSuBangChamCongChiTiet_Class
        Dim dong As Integer
        Dim dongChiTiet As Integer

        Try
            ' Open cell edits and binding edits are committed first, so the RowState and ThayDoi
            ' values read below include the user's last change.
            grdManHinh.FinishEditing()
            grdChiTiet.FinishEditing()
            Me.BindingContext(tblBangChamCong).EndCurrentEdit()
            Me.BindingContext(tblChiTiet).EndCurrentEdit()

            For dong = 0 To tblBangChamCong.Rows.Count - 1
                ' Only rows in the Modified state are considered. A row that CheckValue scores as
                ' 0 is deleted from storage if it has an ID, and its ID is then cleared, so a
                ' later save would insert it anew.
                If tblBangChamCong.Rows(dong).RowState = DataRowState.Modified Then
                    If CheckValue(dong) = 0 Then
                        If Not IsDBNull(tblBangChamCong.Rows(dong)("ID")) Then
                            soDongBangChamCong += mBangChamCong.Xoa(CInt(Nz(tblBangChamCong.Rows(dong)("ID"), 0)), CDate(Nz(tblBangChamCong.Rows(dong)("Thang"), dtpThang.Value)))
                            tblBangChamCong.Rows(dong)("ID") = DBNull.Value
                        End If
                    Else
                        If IsDBNull(tblBangChamCong.Rows(dong)("ID")) Then
                            ' A new row takes its ID from IDTam and the selected month before the
                            ' insert. If Insert throws, ID is reset to DBNull and the exception
                            ' rethrown, so that row still counts as new. Rows already inserted
                            ' keep their ID, so a retry updates them.
                            tblBangChamCong.Rows(dong)("ID") = tblBangChamCong.Rows(dong)("IDTam")
                            tblBangChamCong.Rows(dong)("Thang") = dtpThang.Value
                            Me.BindingContext(tblBangChamCong).EndCurrentEdit()
                            mBangChamCong.LoadFromRow(tblBangChamCong.Rows(dong))
                            Try
                                soDongBangChamCong += mBangChamCong.Insert()
                            Catch
                                tblBangChamCong.Rows(dong)("ID") = DBNull.Value
                                Throw
                            End Try
                        Else
                            mBangChamCong.LoadFromRow(tblBangChamCong.Rows(dong))
                            soDongBangChamCong += mBangChamCong.Update()
                        End If
                    End If
                End If
            Next
            ' Reached only when every header row saved. After an exception the catch below shows
            ' the message, AcceptChanges is skipped and the state stays as it was.
            tblBangChamCong.AcceptChanges()

            soDongChiTiet = 0
            chiTiet = New bit2NhanSuBangChamCongChiTiet_Class()

            For dongChiTiet = 0 To tblChiTiet.Rows.Count - 1
                ' Detail rows use the ThayDoi flag instead of RowState. A null MaCong deletes the
                ' stored record, if any, and empties IDChiTiet. Otherwise a row without IDChiTiet
                ' is inserted and receives the new ID, so a second save updates it instead of
                ' inserting it again.
                If CBool(tblChiTiet.Rows(dongChiTiet)("ThayDoi")) Then
                    If IsDBNull(tblChiTiet.Rows(dongChiTiet)("MaCong")) Then
                        If Not IsDBNull(tblChiTiet.Rows(dongChiTiet)("IDChiTiet")) Then
                            soDongChiTiet += chiTiet.Delete(CInt(tblChiTiet.Rows(dongChiTiet)("IDChiTiet")))
                            tblChiTiet.Rows(dongChiTiet)("IDChiTiet") = DBNull.Value
                        End If
                    Else
                        chiTiet.LoadFromRow(tblChiTiet.Rows(dongChiTiet))
                        If IsDBNull(tblChiTiet.Rows(dongChiTiet)("IDChiTiet")) Then
                            soDongChiTiet += chiTiet.Insert()
                            tblChiTiet.Rows(dongChiTiet)("IDChiTiet") = chiTiet.ID
                        Else
                            soDongChiTiet += chiTiet.Update()
                        End If
                    End If
                    tblChiTiet.Rows(dongChiTiet)("ThayDoi") = False
                End If
            Next
            tblChiTiet.AcceptChanges()

            ' For example, two header rows and five detail rows saved show counts 2 and 5; when
            ' nothing was saved, no message appears.
            If soDongBangChamCong > 0 Or soDongChiTiet > 0 Then
                ShowMessage("Số dòng bảng chấm công đã lưu: " & CStr(soDongBangChamCong) & " - Số dòng chi tiết: " & CStr(soDongChiTiet), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            End If

            CapNhatTrangThai(12)

        Catch ex As Exception
            ShowError(Environment.NewLine & ex.Message, "", "")
        End Try
    End Sub

    Private Sub btnDong_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub treePhongBan_AfterSelect(sender As Object, e As TreeViewEventArgs)

        If Not DangNapDuLieu Then
            NapDuLieu()
        End If

    End Sub

    Private Sub btnHuy_Click(sender As Object, e As EventArgs)
        ' RejectChanges restores both tables to their last accepted values, which after a
        ' successful save are the saved values.
        tblBangChamCong.RejectChanges()
        tblChiTiet.RejectChanges()
        CapNhatTrangThai(0)
    End Sub

    Private Sub grdManHinh_RowColChange(sender As Object, e As EventArgs)
        If DangNapDuLieu Then Return
        ' The detail grid is not refreshed while loading or in states 21 and 31, so moving between
        ' rows during editing keeps the current detail rows on screen.
        If TrangThai = 21 Or TrangThai = 31 Then Return
        HienThiChiTiet()
    End Sub

    Private Sub btnXuatExcel_Click(sender As Object, e As EventArgs)
        XuatExcel(grdManHinh, lblTieuDe.Text)
    End Sub

    Private Sub btnIn_Click(sender As Object, e As EventArgs)
        grdManHinh.PrintGrid(GetType(BangChamCongForm).FullName, CType(81, PrintGridFlags))
    End Sub

    Private Sub optLoai_CheckedChanged(sender As Object, e As EventArgs)
        If DangNapDuLieu Then Return
        ' A change of radio option raises this event for the option being unchecked and for the
        ' one being checked. Reloading only for the checked one loads the data once per change.
        If CBool(sender.Checked) Then
            NapDuLieu()
        End If
    End Sub

    Private Sub dtpThang_ValueChanged(sender As Object, e As EventArgs)

        If Not DangNapDuLieu Then NapDuLieu()

    End Sub

    Private Sub grdChiTiet_AfterEdit(sender As Object, e As RowColEventArgs)
        ' Runs after every detail cell edit, before any save, so the value it updates follows the
        ' grid as the user types.
        Me.CalculateSoCong()
    End Sub

End Class
