' Keeps the payroll grid GridNS in step with the column-settings grid and the ColumnInfo table,
' and handles the form's import, save and report buttons. Edits in t_grdColumnInfo and the group
' check boxes both change GridNS column visibility, matched by column name. The button handlers
' restore captions in ColumnInfo, send a copy of it to a stored procedure, copy coefficients from
' a LoadBangCongForm dialog, and open a report for the selected rows.
Imports TELDARA.HumanResource.Constants
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports C1.Win.C1FlexGrid
Partial Public Class BangLuongForm
    Inherits TELDARA.CoreLib.FormBase16

#Region " Declare Variables "
    '//Local variable
    Private oBangLuong As bit2NhanSuBangLuong
#End Region 'Khai bao bien


#Region " Function & Sub "
    Private Sub t_grid_AfterEdit(ByVal sender As System.Object, ByVal e As RowColEventArgs)
        ' sender is used late-bound as the settings grid; each of its rows names a GridNS column
        ' in COLUMN_INFO_COL_NAME, so editing that row's Visible or Caption cell changes the same
        ' property on the matching GridNS column at once.
        If e.Col = sender.Cols("Visible").Index Then
            Me.GridNS.Cols(sender(e.Row, COLUMN_INFO_COL_NAME)).Visible = CBool(sender(e.Row, "Visible"))
        ElseIf e.Col = sender.Cols("Caption").Index Then
            Me.GridNS.Cols(sender(e.Row, COLUMN_INFO_COL_NAME)).Caption = sender(e.Row, "Caption")
        End If
    End Sub

    Public Sub swichColumn(sender As Windows.Forms.CheckBox)
        Dim columnFilter As String
        Dim arrColumnFilter As String()
        Dim group As String
        Dim colName As String

        ' Skipped while the form is loading, so check boxes set during setup do not rewrite column
        ' visibility.
        If Me.IsLoading Then
            Exit Sub
        End If
        ' The constant picked by the sender's name is a comma-separated list of column names. An
        ' unrecognised sender leaves it empty, and Split then returns one empty element, so only
        ' rows or columns with an empty name are affected.
        columnFilter = ""
        group = sender.Name
        If group = Me.t_ckbHCNS.Name Then
            columnFilter = DANH_SACH_COT_HCNS
        ElseIf group = Me.t_ckbCaSanXuat.Name Then
            columnFilter = DANH_SACH_COT_CA_SAN_XUAT
        ElseIf group = Me.t_ckbThietLapLaiMau.Name Then
            columnFilter = DANH_SACH_COT_THIET_LAP_LAI_MAU
        ElseIf group = Me.t_ckbThietLapThuTu.Name Then
            columnFilter = DANH_SACH_COT_THIET_LAP_THU_TU
        End If
        ' Split does not trim, so the names must match exactly with no spaces; String.Equals below
        ' is an ordinal, case-sensitive comparison.
        arrColumnFilter = columnFilter.Split(","c)
        If arrColumnFilter.Length > 0 Then
            For Each colName In arrColumnFilter
                ' For every listed name, the matching settings row has its Visible cell ticked or
                ' cleared, and the GridNS column with that name is shown or hidden to match the
                ' check box.
                For i As Integer = Me.t_grdColumnInfo.Rows.Fixed To Me.t_grdColumnInfo.Rows.Count - 1
                    If String.Equals(Me.t_grdColumnInfo.Rows(i)(COLUMN_INFO_COL_NAME).ToString(), colName) Then
                        Me.t_grdColumnInfo.SetCellCheck(i, Me.t_grdColumnInfo.Cols("Visible").Index, CType(IIf(sender.Checked, CheckEnum.Checked, CheckEnum.Unchecked), CheckEnum))
                    End If
                    For item As Integer = Me.GridNS.Cols.Fixed To Me.GridNS.Cols.Count - 1
                        If String.Equals(Me.GridNS.Cols(item).Name, colName) Then
                            Me.GridNS.Cols(item).Visible = sender.Checked
                        End If
                    Next
                Next
            Next
            ' Commits the pending edit on the binding for oFlexTable so the ticked values reach
            ' the table.
            Me.BindingContext(oFlexTable).EndCurrentEdit()
        End If

    End Sub

#End Region 'Methods 


    Private Sub t_btnKhoiPhucTieuDe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim iColCount As Integer
        Dim intCol As Integer

        ' ColumnInfo is indexed from 0, so an empty table skips the loop. Each row's caption is
        ' reset to its layout caption.
        iColCount = Me.ColumnInfo.Rows.Count - 1

        For intCol = 0 To iColCount
            Me.ColumnInfo.Rows(intCol)(COLUMN_INFO_COL_CAPTION) = Me.ColumnInfo.Rows(intCol)(COLUMN_INFO_COL_CAPTION_LAYOUT)
        Next
    End Sub

    Private Sub t_btnLuuThietLapCot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim intFalse As Integer


        Try
            ' The procedure gets a copy of ColumnInfo and returns a count. Only a count above zero
            ' shows that count and reloads the column info; zero leaves the form unchanged.
            intFalse = ExecuteStoreProcedure(STORE_PROCEDURE_sp_LAY_DANH_SACH_COT_KHONG_HIEN_THI, ColumnInfo.Copy(), Nothing)

            If intFalse > 0 Then
                ShowMsg(THONG_BAO_SO_COT_DA_CAP_NHAT & CStr(intFalse), 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
                Me.LoadColumnInfo()
            End If

        Catch ex As System.Exception
            ShowMsg(THONG_BAO_LOI & ex.Message, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub

#Region "Các function xử lí control "
    Private Sub t_ckbHCNS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        swichColumn(sender)

    End Sub

    Private Sub t_ckbCaSanXuat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        swichColumn(sender)
    End Sub

    Private Sub t_ckbThietLapLaiMau_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        swichColumn(sender)
    End Sub

    Private Sub t_ckbThietLapThuTu_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        swichColumn(sender)
    End Sub

    Private Sub t_ckbThietLapLaiMacDinh_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Yes shows the success message; No does nothing. An exception shows the failure
            ' message and passes the stack trace to MoFileNhatKyLoi.
            If ShowMsg(THONG_BAO_THIET_LAP_CHE_DO_LAI_VE_MAC_DINH, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, System.Drawing.ContentAlignment.MiddleLeft, LAYOUT_ThienNhanh, eDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                ShowMsg(THONG_BAO_THIET_LAP_LAI_CHE_DO_MAC_DINH_THANH_CONG, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
            End If
        Catch ex As System.Exception
            ShowMsg(THONG_BAO_THIET_LAP_LAI_CHE_DO_MAC_DINH_THAT_BAI, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
            MoFileNhatKyLoi(ex.StackTrace, "", "")
        End Try

    End Sub
#End Region

    Private Sub cmdNhapHeSoTheoThang_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim f As LoadBangCongForm
        Dim grid As GridControl
        Dim MaNhanSu As String
        Dim cotHeSo As String
        Dim soDong As Integer

        f = New LoadBangCongForm()
        ' The dialog provides its grid and the names of the key column and the coefficient column
        ' to read, so both column names come from the user's choice.
        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            grid = f.GridHCNS
            MaNhanSu = f.MaNhanSu
            cotHeSo = f.CotHeSo
            soDong = 0
            Try
                ' Each GridNS row is matched to the first dialog row with the same employee code,
                ' ignoring case under the current culture. For example, "nv01" matches "NV01", and
                ' any later "NV01" rows are never read because of the Exit For.
                For r As Integer = Me.GridNS.Rows.Fixed To Me.GridNS.Rows.Count - 1
                    For r2 As Integer = grid.Rows.Fixed To grid.Rows.Count - 1
                        If String.Equals(CStr(Me.GridNS.Rows(r)(GRIDBANGLUONG_COL_NAME_MaNhanVien)), CStr(grid.Rows(r2)(MaNhanSu)), StringComparison.CurrentCultureIgnoreCase) Then
                            ' A null coefficient is written as 0. soDong counts only rows where
                            ' CapNhatGiaTri returns True.
                            If CapNhatGiaTri(r, Me.GridNS.Cols(GRIDBANGLUONG_COL_NAME_HeSo).Index, LibraryTELDARA.IsNull(grid.Rows(r2)(cotHeSo), Decimal.Zero)) Then
                                soDong += 1
                            End If
                            Exit For
                        End If
                    Next
                Next
                If soDong > 0 Then
                    ShowMsg(String.Format("Cập nhật dữ liệu thành công, đã quét {0} mẫu ca", soDong), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                End If
            Catch ex As System.Exception
                ' CStr on a DBNull key throws and lands here. Rows already updated before the
                ' failure keep their new values.
                ShowMsg(ex.Message, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            End Try
        End If
    End Sub

    Private Sub t_btnXuatBangLuong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim strSQL As New System.Text.StringBuilder
        Dim arrParamValue As List(Of DbParameter)
        Dim cellRange As C1.Win.C1FlexGrid.CellRange
        Dim row_begin As Integer
        Dim row_end As Integer

        ' Only the selection's top and bottom rows are used, so every row between them is
        ' exported, even rows outside the selected columns.
        cellRange = Me.GridNS.Selection
        row_begin = cellRange.TopRow
        cellRange = Me.GridNS.Selection
        row_end = cellRange.BottomRow

        ' Builds one comma-separated list of MaNhanSu values with nulls written as 0. For example,
        ' rows 3 to 5 holding 12, null and 40 give "12,0,40" once the trailing comma is removed.
        For r As Integer = row_begin To row_end
            strSQL.Append(LibraryTELDARA.IsNull(Me.GridNS(r, GRIDBANGLUONG_COL_NAME_MaNhanSu), 0))
            strSQL.Append(",")
        Next r

        If strSQL.Length >= 1 Then
            strSQL.Remove(strSQL.Length - 1, 1)
        Else
            ' Reached only when the loop appended nothing.
            ShowMsg("Chưa chọn nhân viên!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Exit Sub
        End If
        arrParamValue = New List(Of DbParameter)
        ' The whole list travels as one string parameter together with the current oBangLuong's
        ' MaBangLuong to the "bangluong_nhansu" report.
        arrParamValue.Add(New DbParameter("@MaLyDoNghiGiuaCa", Me.oBangLuong.MaBangLuong, False))
        arrParamValue.Add(New DbParameter("@MaNhanSu", strSQL.ToString, False))
        ReportManager.Instance.ShowReport("bangluong_nhansu", arrParamValue)
    End Sub

End Class
