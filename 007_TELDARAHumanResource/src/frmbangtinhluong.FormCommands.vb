' Runs a monthly payroll sheet. On load it formats the list and summary grids, calls the combo,
' department and formula loaders, and sets the month picker to now. Keyboard shortcuts go to the
' same handlers as the edit, delete, save, cancel and exit buttons. Saving takes the changed rows
' of dt_result, stamps them with the picked month and year, and inserts or updates each through
' bang_tinh_luong, depending on whether a record exists and on Kieu_Nhap. TrangThai 21 and 31 mark
' unsaved editing, and closing, Escape and cancel all check them.
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib

Partial Public Class frmbangtinhluong
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Set False when loading starts and True only after every loader has run.
    ''' </summary>
    Private bIsFirstLoad As Boolean
    Dim bang_tinh_luong As bit2NhanSuBangLuong_v1
    ''' <summary>
    ''' Load stores the picked year here, not an employee ID.
    ''' </summary>
    Private m_ID_NV As Integer
    ''' <summary>
    ''' cmdLuu_TL_Click reads this table's pending changes, so it must be filled before a save or
    ''' the Catch block reports the error.
    ''' </summary>
    Dim dt_result As DataTable

#Region "Default Form"

    Private Sub frmbangtinhluong_Load(ByVal e As Object, ByVal i As EventArgs)
        Init_Buttons(Me, cmdSua_TL, cmdXoa_TL, cmdLuu_TL, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        bIsFirstLoad = False
        ctrList.AllowResizing = AllowResizingEnum.Both
        ctrList.AllowFreezing = AllowFreezingEnum.Columns
        FormatGrid(ctrList)
        FormatGrid(ctrTongHop)
        ctrList.Styles.Fixed.WordWrap = True
        Call Load_Combo()
        Call LoadBoPhan()
        Call Load_CT()
        dtpThangNam.Value = Now
        m_ID_NV = CDate(dtpThangNam.Value).Year
        ' Index 3 needs at least four formula groups in the list, or this line throws.
        oUsrHidNhomCongThuc.SelectedIndex = 3
        ' Set last so that it becomes True only after the combos, departments and month are
        ' filled.
        bIsFirstLoad = True
    End Sub
    Private Sub frmbangtinhluong_KeyDown(ByVal e As Object, ByVal i As System.Windows.Forms.KeyEventArgs)
        If oToolTip IsNot Nothing Then
            oToolTip.RemoveAll()
        End If

        ' Each shortcut fires only if its button is enabled and visible, so a key cannot get past
        ' the current button state.
        If i.KeyCode = Keys.F12 Then
            If cmdLuu_TL.Enabled AndAlso cmdLuu_TL.Visible Then
                cmdLuu_TL_Click(cmdLuu_TL, i)
            End If
        ElseIf i.KeyCode = Keys.F3 Then
            If cmdSua_TL.Enabled AndAlso cmdSua_TL.Visible Then
                cmdSua_TL_Click(cmdSua_TL, i)
            End If
        ElseIf i.KeyCode = Keys.F8 AndAlso i.Control Then
            If cmdXoa_TL.Enabled AndAlso cmdXoa_TL.Visible Then
                cmdXoa_TL_Click(cmdXoa_TL, i)
            End If
        ElseIf i.KeyCode = Keys.F10 Then
            TELDARA_ERR_Message("Huong dan phim tat", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        ElseIf i.KeyCode = Keys.F1 Then
            TELDARA_ERR_Message("Huong dan su dung", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        ElseIf i.KeyCode = Keys.Escape Then
            ' Escape cancels while editing (21 or 31); otherwise it closes the form.
            If TrangThai = 21 Or TrangThai = 31 Then
                If cmdBoQua_TL.Enabled AndAlso cmdBoQua_TL.Visible Then
                    cmdBoQua_TL_Click(cmdBoQua_TL, i)
                End If
            Else
                If cmdThoat_TL.Enabled AndAlso cmdThoat_TL.Visible Then
                    cmdThoat_TL_Click(cmdThoat_TL, i)
                End If
            End If
        Else
            ' Other keys go to FormKeyDown, and the cast assumes the sender is the form itself.
            FormKeyDown(CType(e, System.Windows.Forms.Form), i)
        End If
    End Sub
    Private Sub frmbangtinhluong_FormClosing(ByVal e As Object, ByVal i As System.Windows.Forms.FormClosingEventArgs)
        ' Answering No keeps the form open; Yes closes it and drops the unsaved edits.
        If TrangThai = 21 Or TrangThai = 31 Then
            If TELDARA_MessageBox(Msg_ChuaLuu(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                i.Cancel = True
            End If
        End If
    End Sub
    Private Sub frmbangtinhluong_FormClosed(ByVal e As Object, ByVal i As System.Windows.Forms.FormClosedEventArgs)
        If oReport IsNot Nothing Then
            oReport.Dispose()
        End If
    End Sub

#End Region

#Region "Custom Function"

    Private Sub cmdSua_TL_Click(ByVal e As Object, ByVal i As System.EventArgs)
        ' 31 is the edit state that Escape, closing and cancel all check.
        TrangThai = 31
        Set_Status_Button(TrangThai)
    End Sub
    Private Sub cmdXoa_TL_Click(ByVal e As Object, ByVal i As System.EventArgs)
        ' The fixed header rows are subtracted, so a grid with no data rows does nothing.
        If ctrList.Rows.Count - ctrList.Rows.Fixed = 0 Then
        Else
            ' An ID_NV of 0 on the current row means there is no record to delete.
            If ctrList(ctrList.Row, "ID_NV") <> 0 Then
                If TELDARA_MessageBox("Ban co muon xoa bang luong cua " & ctrList(ctrList.Row, "Ho_Ten") & " khong?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    'Xoa du lieu bang tinh luong trong thang tinh
                    bang_tinh_luong.Delete_AllBangLuong(CInt(ctrList(ctrList.Row, "ID_NV")), CDate(dtpThangNam.Value).Month, CDate(dtpThangNam.Value).Year)
                    ' The list is reloaded so the deleted month's row leaves the grid.
                    Me.DataChanged = True
                    Call load_DSBangLuong()
                End If
                ' Runs whether or not the user confirmed the delete.
                Set_Status_Button(40)
            Else
                TELDARA_MessageBox("Khong co du lieu de xoa!", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            End If
        End If
    End Sub
    Private Sub cmdLuu_TL_Click(ByVal e As Object, ByVal i As System.EventArgs)
        Dim dtChange As DataTable
        Dim iRow As Integer
        Try
            Dim iCount As Integer = 0
            ' Both commits are needed, or the cell or row still being edited would be missing from
            ' GetChanges.
            ctrList.FinishEditing(False)
            Me.BindingContext(dt_result).EndCurrentEdit()
            ' GetChanges returns Nothing when no row changed, which leads to the "no changes"
            ' branch.
            dtChange = dt_result.GetChanges()
            If dtChange IsNot Nothing Then
                For iRow = 0 To dtChange.Rows.Count - 1
                    ' The saved month and year always come from the picker, not from the row.
                    dtChange.Rows(iRow)("Nam") = CDate(dtpThangNam.Value).Year
                    dtChange.Rows(iRow)("Thang") = CDate(dtpThangNam.Value).Month
                    ' Kieu_Nhap 0 is full entry: the row gets status 1, ID_NV_Goc takes ID_NV, and
                    ' a null note becomes an empty string.
                    If Kieu_Nhap = 0 Then
                        dtChange.Rows(iRow)("Trang_Thai") = 1
                        dtChange.Rows(iRow)("ID_NV_Goc") = dtChange.Rows(iRow)("ID_NV")
                        If IsDBNull(dtChange.Rows(iRow)("Ghi_Chu")) OrElse dtChange.Rows(iRow)("Ghi_Chu").ToString() = "" Then
                            dtChange.Rows(iRow)("Ghi_Chu") = ""
                        End If
                    End If
                    bang_tinh_luong.Set_Data(dtChange.Rows(iRow))
                    ' A record already held for this employee, month and year is updated and
                    ' counts 2; a new one is inserted and counts 1. Example: two updates and one
                    ' insert show 5. An existing record with Kieu_Nhap outside 0–3 is neither
                    ' written nor counted.
                    If bang_tinh_luong.Exist(CInt(dtChange.Rows(iRow)("ID_NV")), CDate(dtpThangNam.Value).Month, CDate(dtpThangNam.Value).Year) Then
                        If Kieu_Nhap = 1 Then
                            bang_tinh_luong.UpdateLuong()
                            iCount = iCount + 2
                        ElseIf Kieu_Nhap = 2 Then
                            bang_tinh_luong.UpdatePhuCap()
                            iCount = iCount + 2
                        ElseIf Kieu_Nhap = 3 Then
                            bang_tinh_luong.UpdateKhauTru()
                            iCount = iCount + 2
                        ElseIf Kieu_Nhap = 0 Then
                            bang_tinh_luong.UpdateAll()
                            iCount = iCount + 2
                        End If
                    Else
                        bang_tinh_luong.Insert()
                        iCount = iCount + 1
                    End If
                Next
                If iCount > 0 Then
                    TELDARA_ERR_Message("So dong da cap nhat: " & iCount, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                End If
                Me.DataChanged = True
                ' After a save the state becomes 15, then the list reloads and the buttons follow.
                TrangThai = 15
                Call load_DSBangLuong()
                Set_Status_Button(TrangThai)
            Else
                TELDARA_ERR_Message("Khong co du lieu thay doi!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                ' With nothing changed, the state stays as it was.
                Set_Status_Button(TrangThai)
            End If
        Catch ex As Exception
            ' Rows written before the error stay written, and the list is not reloaded.
            TELDARA_ERR_Message("Loi: " & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            WriteErrorLog(System.Reflection.MethodBase.GetCurrentMethod().Name, ex) ' Day va vi tri cua thu tuc
        End Try
    End Sub
    Private Sub cmdBoQua_TL_Click(ByVal e As Object, ByVal i As System.EventArgs)
        ' Cancel acts only while editing; confirming switches the buttons with status 37.
        If TrangThai = 21 Or TrangThai = 31 Then
            If TELDARA_MessageBox(Msg_ChuaLuu(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                Set_Status_Button(37)
            End If
        End If
    End Sub
    Private Sub cmdThoat_TL_Click(ByVal e As Object, ByVal i As System.EventArgs)
        ' Closing runs FormClosing, which asks again if edits are unsaved.
        Me.Close()
    End Sub

#End Region

    Private Sub Load_frmHRM_BC_NS(sender As Object, e As EventArgs)
        ' Passes the current department and unit IDs to the report form, with TLuong set.
        Dim oFrm As New frmHRM_BC_NS With {
            .m_ID_BP = m_ID_BP, .m_ID_DV = m_ID_DV, .TLuong = True}
        ShowForm(oFrm, Me, "", False, FormStartPosition.CenterScreen)
    End Sub

    Private Sub cboDonVi_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' With unsaved data, the unit choice goes back to the value held in Tag.
        If KiemTraTrangThai() Then
            Call LoadBoPhan()
        Else
            TELDARA_ERR_Message("Du lieu chua duoc luu!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            cboDonVi.SelectedValue = cboDonVi.Tag
        End If
    End Sub

    Private Sub cmd_Thiet_lap_cong_thuc_Click(sender As Object, e As EventArgs)
        Dim oFrm As New frmCongThuc_TinhLuong()
        ' Opens the payroll formula setup form.
        ShowForm(oFrm, Me, "", False, FormStartPosition.CenterScreen)
    End Sub
End Class
