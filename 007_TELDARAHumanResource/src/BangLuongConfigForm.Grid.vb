' Builds the department tree and the payroll detail grid for a payroll sheet form, and handles
' adding and marking employee rows. InitGrid loads the sheet into bl, copies its header values
' into the controls and binds its detail rows to grd through dt. DoFilter, btnThem_Click and
' grd_KeyDown all work on dt, so InitGrid must run before them. A company change rebuilds the
' department tree from the department combo's table, which gets an extra "all" root row.
Imports TELDARA.CoreLib
Imports TELDARA.Extensions

Partial Public Class BangLuongConfigForm
    Inherits DetailFormBase

    ''' <summary>
    ''' Payroll sheet header loaded by InitGrid; its ID is stamped onto employee rows added by
    ''' btnThem_Click.
    ''' </summary>
    Private bl As bit2NhanSuBangLuong
    ''' <summary>
    ''' dtBP is the department combo's own table, shared with the tree; dt holds the sheet's detail
    ''' rows bound to grd.
    ''' </summary>
    Private dtBP, dt As DataTable

    Private Sub SetColumns()
        Dim col As C1.Win.TreeView.C1TreeColumn,
            r As DataRow

        dtBP = CType(cboBoPhan.DataSource, DataTable)
        ' The "all" row with ID_BP 0 and parent -1 is inserted only if absent, so repeated company
        ' changes do not duplicate it, and at index 0 it becomes the first root node.
        If dtBP.Select("ID_BP = 0").Length = 0 Then
            r = dtBP.NewRow
            r("ID_BP") = 0
            r("ID_Cha") = -1
            r("TenBP") = "Tất cả"
            r("MaBP") = ""
            dtBP.Rows.InsertAt(r, 0)
        End If

        tvwBPs.Columns.Clear()
        ' The tree is unbound while its columns and key fields change, and is rebound at the end.
        tvwBPs.BindingInfo.DataSource = Nothing
        tvwBPs.BindingInfo.DataMember = dtBP.TableName

        col = New C1.Win.TreeView.C1TreeColumn
        col.DisplayFieldName = "TenBP"
        col.HeaderText = "Tên đơn vị"
        tvwBPs.Columns.Add(col)

        col = New C1.Win.TreeView.C1TreeColumn
        col.DisplayFieldName = "MaBP"
        col.HeaderText = "Mã đơn vị"
        tvwBPs.Columns.Add(col)

        tvwBPs.BindingInfo.KeyField = "ID_BP"
        tvwBPs.BindingInfo.ParentKeyField = "ID_Cha"

        tvwBPs.Styles.ShowLines = True
        tvwBPs.Styles.LineWidth = 2
        tvwBPs.Styles.LineColor = Color.Gray
        tvwBPs.Styles.LineStyle = System.Drawing.Drawing2D.DashStyle.Solid

        tvwBPs.BindingInfo.DataSource = dtBP
        ' Nodes(0) exists because dtBP always holds at least the "all" row.
        tvwBPs.Nodes(0).Expand(False)
    End Sub

    Private Sub InitGrid(ByVal vBL As Integer)
        Dim i As Integer, lastRow As Integer
        Me.Cursor = Cursors.WaitCursor
        ' A vBL of 0 starts a new sheet: Ngay defaults to today's yyyy-MM-dd text, and the period
        ' spans the current month, e.g. any day in March gives March 1 to March 31.
        If vBL = 0 Then
            bl.Load()
            bl.Ngay = Now.Date.ToString("yyyy-MM-dd")
            bl.TuNgay = Now.Date.FirstDayOfMonth()
            bl.DenNgay = bl.TuNgay.LastDayOfMonth()
        Else
            bl.Load(vBL)
            ' A copy keeps the loaded values, but appends " - Copy" to Ngay and moves the period
            ' to the current month.
            If Me.FormMode = eFormMode.Copy Then
                bl.Ngay = bl.Ngay & " - Copy"
                bl.TuNgay = Now.Date.FirstDayOfMonth()
                bl.DenNgay = bl.TuNgay.LastDayOfMonth()
            End If
        End If

        numNgayCong.Value = bl.NgayCong
        txtNgay.Text = bl.Ngay
        txtGhiChu.Text = bl.GhiChu
        dtpTuNgay.Value = bl.TuNgay
        dtpDenNgay.Value = bl.DenNgay
        numLuongCoBan.Value = bl.LuongCoBan
        numHeSo.Value = bl.HeSo
        cboCongTy.SelectedValue = bl.ID_CongTy
        cboBoPhan.SelectedValue = bl.ID_BoPhan
        chkKhoaSo.Checked = bl.KhoaSo
        cboLoaiBang.SelectedIndex = bl.LoaiBang
        nudThang.Value = bl.Thang
        cboNam.SelectedValue = bl.Nam
        numNgayCong.Value = bl.NgayCong

        dt = CType(bl.GetChiTiet(bl.ID, 0, 0), DataTable)
        ' Marks the loaded rows unchanged, so later edits are tracked against this baseline.
        dt.AcceptChanges()

        ' Zeroing the IDs makes the copied header and rows look new; deleted rows are skipped
        ' because their fields cannot be written.
        If Me.FormMode = eFormMode.Copy Then
            bl.ID = 0
            lastRow = dt.Rows.Count - 1
            For i = 0 To lastRow
                If dt.Rows(i).RowState = DataRowState.Deleted Then Continue For
                dt.Rows(i)("ID") = 0
                dt.Rows(i)("ID_BangLuong") = 0
            Next
        End If

        ' Columns are generated from dt only during this bind, then generation is turned off
        ' again.
        grd.AutoGenerateColumns = True
        grd.DataSource = dt
        grd.AutoGenerateColumns = False
        SetBangLuongLayout()
        DoFilter()
        lblMessage.Text = dt.Rows.Count.ToString()
        ' Cleared after loading, so values set by code do not count as user edits.
        Me.DataChanged = False
        Me.Cursor = Cursors.Default
    End Sub

    Public Sub DoFilter()

        Dim sqlFilter As String
        sqlFilter = ""
        ' A department filter applies only when the panel is shown and "all" is unchecked. An
        ' ID_BP of 0 or less leaves the filter empty and shows every row; an ID_BP of 5 gives
        ' "ID_BP = 5".
        If pnlBoPhan.Visible And Not chkTatCa.Checked Then
            If Me.ID_BP > 0 Then
                sqlFilter = String.Format("ID_BP = {0}", Me.ID_BP)
            End If
        End If
        dt.DefaultView.RowFilter = sqlFilter
    End Sub

    Public Sub SetBangLuongLayout()
        With grd
            If .DataSource IsNot Nothing Then
                .AutoSizeColumns(Nothing, AutoSizeModeEnum.All)
            Else
                Me.SetGridLayout(grd, "")
            End If

            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Default
            ' Freezes the columns left of HoTen; that column must exist in the bound data.
            .Cols.Frozen = .Cols("HoTen").Index
        End With
    End Sub

    Private Sub cboCongTy_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Passes the company to the department combo, then rebuilds the tree from that combo's
        ' table.
        cboBoPhan.ID_CongTy = CInt(cboCongTy.SelectedValue)
        SetColumns()
    End Sub

    Private Sub btnThem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim colChon, lastRow, i, idNV As Integer
        Dim row As DataRow

        If ffGridThanhPho.DataSource Is Nothing Then Exit Sub

        colChon = ffGridThanhPho.Cols.IndexOf("Chon")
        lastRow = ffGridThanhPho.Rows.Count - 1
        For i = ffGridThanhPho.Rows.Fixed To lastRow
            If ffGridThanhPho.GetCellCheck(i, colChon) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                idNV = CInt(Nz(ffGridThanhPho.Rows(i)("ID_NV"), 0))
                ' Checked employees already in dt by ID_NV are skipped, and a missing ID_NV counts
                ' as 0. New rows carry the current sheet ID, which is 0 for an unsaved sheet, and
                ' TrangThai 0.
                If dt.Select(String.Format("ID_NV = {0}", idNV)).Length = 0 Then
                    row = dt.NewRow
                    row.CopyFrom(ffGridThanhPho.Rows(i))
                    row("ID_BangLuong") = bl.ID
                    row("TrangThai") = 0
                    dt.Rows.Add(row)
                End If
            End If
        Next
        grd.Refresh()
    End Sub

    Private Sub grd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Ctrl+F8 works only on an existing row in AddNew or Edit mode, and the confirmation
        ' defaults to its second button.
        If grd.Row >= 0 AndAlso Not grd.Rows(grd.Row).IsNew Then
            If Me.FormMode = eFormMode.AddNew OrElse Me.FormMode = eFormMode.Edit Then
                If e.Control AndAlso e.KeyCode = Keys.F8 Then
                    If MessageBoxEx.Show("Đồng ý xóa dòng dữ liệu", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation,
                                         ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = DialogResult.Yes Then
                        ' The row stays in dt; it is only marked with TrangThai -1.
                        grd.Rows(grd.Row)("TrangThai") = -1
                        sender.Invalidate()
                    End If
                    grd.Refresh()
                End If
            End If
        End If
    End Sub

End Class
