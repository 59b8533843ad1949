' Runs the salary grid's editing behaviour. Clicks and selection changes show a column's key, note
' and formula in the side text boxes. An edit recalculates the formula columns that depend on the
' edited column, in Level order, and then refreshes the totals. A merge button copies fetched
' salary rows into _bangLuongTable, matching them by ID_NHAN_VIEN. The chkOverwrite checkbox
' decides, both in that merge and in UpdateCellValue, whether existing values are replaced or only
' DBNull cells are filled.
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib

Partial Public Class BangLuongForm
    Inherits FormBase16

    Private tb2NSBangLuong As bit2NhanSuBangLuong

    Private _bangLuongTable As DataTable

    Private tb2NSBangThueThuNhap As bit2NhanSuBangTinhThueThuNhap

    ''' <summary>
    ''' Checked before _isReadonly in the click handler, so when both are set the edit behaviour
    ''' wins.
    ''' </summary>
    Private _isEdit As Boolean

    Private _isReadonly As Boolean

    Private Sub GrdDanhSachMouseClick(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' Column 0 and unnamed columns carry no column key, so clicks on them do nothing.
        If sender.Col = 0 Then Exit Sub
        If sender.Cols(sender.Col).Name = "" Then Exit Sub
        If e.Button <> MouseButtons.Left Then Exit Sub

        If _isEdit Then
            txtTongTien.Text = CStr(sender.Cols(sender.Col).Name)
            LblNote.Text = CStr(sender.Cols(sender.Col).Note)
            If sender.Cols(sender.Col).UserData Is Nothing Then
                txtNote.Text = ""
            Else
                txtNote.Text = sender.Cols(sender.Col).UserData.ToString()
            End If
        ElseIf _isReadonly Then
            Dim txt As TextBox = txtNote
            Dim oldText As String = txt.Text
            ' oldText is handed to Fx.AddString with the column name and a line-feed separator,
            ' and whatever oldText then holds is written back to txtNote.
            Fx.AddString(oldText, CStr(sender.Cols(sender.Col).Name), ControlChars.Lf)
            txt.Text = oldText
        End If
    End Sub

    Private Sub GrdDanhSachAfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs)
        Try
            ' Negative row indexes mean no data row was edited.
            If e.Row < 0 Then Exit Sub
            Dim key As String = CStr(sender.Cols(e.Col).Name.Trim)

            ' A BaoHiem edit only rewrites TruyLinhPhuCap from the tax table lookup, with zero
            ' passed as the fallback. It skips the formula chain and the total refresh.
            If key = "BaoHiem" Then
                sender.Rows(e.Row)("TruyLinhPhuCap") = tb2NSBangThueThuNhap.GetValue(Db.GetValue(Of Decimal)(sender.Rows(e.Row)("BaoHiem"), Decimal.Zero))
            Else
                ' Clone copies only ColumnInfo's structure. InitRelatedFormulaStack fills it with
                ' the formulas related to key, starting at level 0, and sorting by Level evaluates
                ' lower levels first.
                Dim relatedFormulaList As DataTable = ColumnInfo.Clone()
                Dim level As Integer = 0
                InitRelatedFormulaStack(key, relatedFormulaList, level)
                relatedFormulaList.DefaultView.Sort = "Level"

                For Each drv As DataRowView In relatedFormulaList.DefaultView
                    CalculateFormula(CType(sender, C1FlexGrid), e.Row, drv("Name").ToString(), drv("Formula").ToString())
                Next
                ' Totals are recomputed once, after every dependent formula has run.
                CalculateTotal(GrdDanhSach, _bangLuongTable).Refresh()
            End If
        Catch ex As Exception
            ShowMessage(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    Private Sub GrdDanhSachAfterSelChange(ByVal sender As Object, ByVal e As RangeEventArgs)
        Dim order As DataRow

        ' Not binds tighter than Or, so this exits when edit mode is off or read-only is on.
        If Not chkEdit.Checked Or chkReadonly.Checked Then Exit Sub
        If IsReadOnly Or e.NewRange.LeftCol < sender.Cols.Fixed Then Exit Sub
        If sender.Cols(e.NewRange.LeftCol).Name = "" Then Exit Sub

        txtTongTien.Text = CStr(sender.Cols(e.NewRange.LeftCol).Name)
        ' When GetColInfo finds a row, its Formula is shown and its Note replaces the grid
        ' column's note unless it is DBNull. Otherwise the column's own note and AllowEditing flag
        ' are shown.
        order = GetColInfo(CStr(sender.Cols(e.NewRange.LeftCol).Name))

        If order Is Nothing Then
            txtNote.Text = ""
        Else
            txtNote.Text = order("Formula").ToString()
        End If

        If order Is Nothing Then
            LblNote.Text = CStr(sender.Cols(e.NewRange.LeftCol).Note)
            chkEditable.Checked = CBool(sender.Cols(e.NewRange.LeftCol).AllowEditing)
            txtNote.Text = ""
        Else
            If IsDBNull(order("Note")) Then
                LblNote.Text = CStr(sender.Cols(e.NewRange.LeftCol).Note)
            Else
                LblNote.Text = order("Note").ToString()
            End If
            txtNote.Text = order("Formula").ToString()
        End If
    End Sub

    Private Sub BtnLayDuLieuClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim bangLuong As DataTable = tb2NSBangLuong.GetBangLuong(ID_BANG_CONG)
        If bangLuong.Rows.Count <= 0 Then Exit Sub

        Dim filter As String = ""
        For rowIndex As Integer = 0 To _bangLuongTable.Rows.Count - 1
            ' For employee 12 the filter reads "ID_NHAN_VIEN = 12". Only the first matching row is
            ' copied.
            filter = "ID_NHAN_VIEN = " & _bangLuongTable.Rows(rowIndex)("ID_NHAN_VIEN")
            Dim found() As DataRow = bangLuong.Select(filter)
            If found.Length > 0 Then
                For colIndex As Integer = 0 To bangLuong.Columns.Count - 1
                    Dim colName As String = bangLuong.Columns(colIndex).ColumnName
                    ' Columns are matched by name, and source columns missing from the target are
                    ' skipped.
                    Dim targetIndex As Integer = _bangLuongTable.Columns.IndexOf(bangLuong.Columns(colIndex).ColumnName)
                    If targetIndex >= 0 Then
                        ' With overwrite off, a cell already holding 500 is kept, while a DBNull
                        ' cell is filled.
                        If chkOverwrite.Checked Then
                            _bangLuongTable.Rows(rowIndex)(targetIndex) = found(0)(colName)
                        ElseIf IsDBNull(_bangLuongTable.Rows(rowIndex)(targetIndex)) Then
                            _bangLuongTable.Rows(rowIndex)(targetIndex) = found(0)(colName)
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    Private Sub BtnReCalculateClick(ByVal sender As Object, ByVal e As EventArgs)
        ' Leaves overwrite on, which makes UpdateCellValue and the merge button replace existing
        ' values, before the recalculation runs.
        chkOverwrite.Checked = True
        CloseDanhSachThanhToan()
        TinhLaiBangLuong()
    End Sub

    Private Sub BtnApplyToCodeClick(ByVal sender As Object, ByVal e As EventArgs)
        If IsReadOnly Then Exit Sub
        ' An empty input is set to 0 first, so CDec never receives DBNull.
        If numGiaTri.ValueIsDbNull Then numGiaTri.Value = 0
        tb2NSBangLuong.UpdateConfig("GIA_TRI", CDec(numGiaTri.Value))
    End Sub

    ''' <summary>
    ''' Writes only when overwrite is on or the target cell is DBNull, and returns whether the write
    ''' happened.
    ''' </summary>
    Private Function UpdateCellValue(ByVal row As Integer, ByVal col As Integer, ByVal value As Object) As Boolean
        Dim result As Boolean
        Dim canUpdate As Boolean = chkOverwrite.Checked

        If Not canUpdate Then
            If IsDBNull(DSLUONG.Rows(row)(col)) Then canUpdate = True
        End If

        If Not canUpdate Then
            result = False
            Return result
        End If

        DSLUONG.Rows(row)(col) = value
        result = True
        Return result
    End Function
End Class
