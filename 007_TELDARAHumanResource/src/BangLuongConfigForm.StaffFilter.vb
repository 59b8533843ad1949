' Switches the form between filter mode and a per-department staff grid. With the filter checkbox
' ticked, the grid, its add button and select-all are disabled, and tree selections run DoFilter.
' Otherwise, selecting a node of type 21 or 31 reloads the grid with an unnamed Boolean check
' column.
Partial Class BangLuongConfigForm
    Inherits TELDARA.CoreLib.DetailFormBase

    Private Sub chkFilterBoPhan_CheckedChanged(sender As Object, e As EventArgs) Handles chkFilterBoPhan.CheckedChanged
        btnAddBoPhanToBangLuong.Enabled = Not chkFilterBoPhan.Checked
        grdNhanSuBoPhan.Enabled = btnAddBoPhanToBangLuong.Enabled
        chkSelectAll.Enabled = btnAddBoPhanToBangLuong.Enabled
        DoFilter()
    End Sub

    Private Sub trvList_SelectionChanged(sender As Object, e As C1.Win.TreeView.C1TreeViewEventArgs) Handles trvList.SelectionChanged
        If IsLoading Then Return
        If chkFilterBoPhan.Checked Then
            DoFilter()
        ElseIf SelectedNodeType = 21 Or SelectedNodeType = 31 Then
            LoadNhanSuBoPhan()
        End If
    End Sub

    Public Sub LoadNhanSuBoPhan()
        Dim dt As DataTable = New bit2NhanSuHoSo().LoadDanhSachNhanSuTheoBoPhan(ID_DV, ID_BP)
        ' chkSelectAll finds this check column by its empty name, so renaming it would break
        ' select-all.
        Dim col As New DataColumn("", GetType(Boolean))
        col.DefaultValue = False
        dt.Columns.Add(col)
        grdNhanSuBoPhan.DataSource = dt
        grdNhanSuBoPhan.AutoSizeColumns(Nothing, TELDARA.CoreLib.AutoSizeModeEnum.AllCells)
    End Sub

    Private Sub chkSelectAll_CheckedChanged(sender As Object, e As EventArgs)
        If grdNhanSuBoPhan.DataSource Is Nothing Then Return
        Dim state As C1.Win.C1FlexGrid.CheckEnum
        If chkSelectAll.Checked Then
            state = C1.Win.C1FlexGrid.CheckEnum.Checked
        Else
            state = C1.Win.C1FlexGrid.CheckEnum.Unchecked
        End If
        Dim colIndex As Integer = grdNhanSuBoPhan.Cols.IndexOf("")
        ' Starts after the fixed header rows, so only data rows are checked or unchecked.
        For i As Integer = grdNhanSuBoPhan.Rows.Fixed To grdNhanSuBoPhan.Rows.Count - 1
            grdNhanSuBoPhan.SetCellCheck(i, colIndex, state)
        Next
    End Sub
End Class
