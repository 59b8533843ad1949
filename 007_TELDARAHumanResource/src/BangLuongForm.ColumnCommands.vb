' These handlers let the user maintain column definitions for a salary sheet and fill in its
' values. Saving a column recomputes that column's formula in every data row of
' VG3_2ThuNhap_ThueTNCN_21 through CalculateFormula, then inserts or updates the matching
' ColumnInfo row and saves it through oBangLuongData. cbrSua switches the form between editing a
' formula and title and assigning one fixed value to a column; a successful save unchecks it.
' Other handlers compute income tax row by row with oHeSoLuong, check grid edits against a
' selection list, and record which modifier keys were held.
Imports System.ComponentModel
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid
Imports TELDARA.HumanResource.SharedClass
Imports TELDARA.Dictionary
Imports TELDARA.Controls
Imports TELDARA.Report
Imports TELDARA.LogManager
Imports TELDARA.CoreSystem
Imports C1.Win.C1Input
Imports C1.Win.C1Command

Partial Public Class BangLuongForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Table filled by cmdGanGiaTri_Click; cmdLuuCot_Click does nothing while it is Nothing.
    ''' </summary>
    Private oDataTableMap As DataTable

    ''' <summary>
    ''' Its TinhThue gives the tax for one row's income in cmdTinhThue_Click.
    ''' </summary>
    Private oHeSoLuong As bit2NhanSuBangTinhThueThuNhap

    ''' <summary>
    ''' These flags hold the Control and Alt state of the last key released in the two grids with
    ''' KeyUp handlers.
    ''' </summary>
    Private _IsKeySpecial As Boolean
    Private _IsAltKey As Boolean

    ''' <summary>
    ''' List source passed to SelectList when a grid edit is validated.
    ''' </summary>
    Private oThanhPhanTable As DataTable

    Private Sub cmdLuuCot_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strColumnName As String
        Dim strFormula As String
        Dim nIndex As Integer
        Dim oRow As DataRow
        Try
            If txtTenCot.Text = "" Then Exit Sub
            If oDataTableMap Is Nothing Then Exit Sub

            strColumnName = txtTenCot.Text
            strFormula = Trim(txtCongThuc.Text)

            ' Recalculation runs only when the grid has a column with this name and the formula is
            ' not blank. A blank formula skips recalculation, but it is still saved to the
            ' definition below.
            If strColumnName <> "" AndAlso VG3_2ThuNhap_ThueTNCN_21.Cols.IndexOf(strColumnName) >= 0 AndAlso strFormula <> "" Then
                For nRow As Integer = VG3_2ThuNhap_ThueTNCN_21.Rows.Fixed To VG3_2ThuNhap_ThueTNCN_21.Rows.Count - 1
                    If strFormula = "" Then
                        VG3_2ThuNhap_ThueTNCN_21.Rows(nRow)(strColumnName) = 0
                    Else
                        CalculateFormula(VG3_2ThuNhap_ThueTNCN_21, nRow, strColumnName, strFormula)
                    End If
                Next
            End If

            ' A negative index means no definition exists for this column yet, so a new ColumnInfo
            ' row is built; otherwise the existing row is updated in place.
            nIndex = ColumnInfo.FindRowIndex(cdcColumnName, strColumnName)
            If nIndex < 0 Then
                oRow = ColumnInfo.NewRow()
                oRow("") = VG3_2ThuNhap_ThueTNCN_21.Cols(strColumnName).Index
                oRow(cdcFieldNames) = GetType(VoucherEmployeeItem).FullName
                oRow(cdcColumnName) = strColumnName
                oRow("") = txtTieuDe.Text
                oRow(cdcFormula) = strFormula
                oRow(cdcColumnWidth) = VG3_2ThuNhap_ThueTNCN_21.Cols(strColumnName).Width
                oRow("") = oRow("")
                ColumnInfo.Rows.Add(oRow)
            Else
                ColumnInfo.Rows(nIndex)(cdcFormula) = strFormula
                ColumnInfo.Rows(nIndex)(cdcFieldNames) = GetType(VoucherEmployeeItem).FullName
                ColumnInfo.Rows(nIndex)("") = txtTieuDe.Text
                ColumnInfo.Rows(nIndex)(cdcColumnWidth) = VG3_2ThuNhap_ThueTNCN_21.Cols(strColumnName).Width
            End If

            ' AcceptChanges after Update marks the saved rows unchanged, so they are not sent
            ' again on the next save.
            oBangLuongData.Update(ColumnInfo).AcceptChanges()
            ShowMessage("" & lblBangLuong.Text & "", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            cbrSua.Checked = False

        Catch ex As Exception
            ShowMessage(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Writes numGiaTri into the named column of every row of oDataTableMap. Computed columns
    ''' (non-empty Expression) are skipped, because DataTable refuses writes to expression columns.
    ''' </summary>
    Private Sub cmdGanGiaTri_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If txtTenCot.Text = "" Then Exit Sub
        If oDataTableMap.Columns(txtTenCot.Text).Expression <> "" Then Exit Sub

        ' Commits any typed text to Value first, so a number still being edited is used; an empty
        ' box becomes 0.
        numGiaTri.UpdateValueWithCurrentText()
        If numGiaTri.ValueIsDbNull Then
            numGiaTri.Value = 0
        End If

        For nRow As Integer = 0 To oDataTableMap.Rows.Count - 1
            oDataTableMap.Rows(nRow)(txtTenCot.Text) = numGiaTri.Value
        Next

        oBangLuongData.Update(oDataTableMap).AcceptChanges()
    End Sub

    ''' <summary>
    ''' Casting CheckState to Boolean makes Unchecked False and both Checked and Indeterminate True;
    ''' changes made while IsLoading is set are ignored.
    ''' </summary>
    Private Sub co_ReadOnly(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not IsLoading Then
            swichFomula(CBool(sender.CheckState))
        End If
    End Sub

    Public Sub swichFomula(ByVal _State As Boolean)
        pnlCongThuc.Visible = _State
    End Sub

    ''' <summary>
    ''' When checked, the form is in value-assignment mode: formula and title are locked and the
    ''' value panel is shown.
    ''' </summary>
    Private Sub cbrSua_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        txtCongThuc.Enabled = Not cbrSua.Checked
        txtTieuDe.Enabled = Not cbrSua.Checked
        pnlGiaTri.Visible = cbrSua.Checked
    End Sub

    Private Sub cmdTinhThue_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim decThuNhap As Decimal

        If dteNgayTinhThue.ValueIsDbNull Then
            dteNgayTinhThue.Value = Now.Date
        End If
        ' The year of the tax date is stored in the control's Tag; the date defaults to today when
        ' empty.
        dteNgayTinhThue.Tag = Year(CDate(dteNgayTinhThue.Value))

        ' Starting at Rows.Fixed skips the header rows. Null income counts as zero, and zero or
        ' negative income puts 0 in both output cells instead of calling TinhThue.
        For nRow As Integer = VG3_2ThuNhap_ThueTNCN_21.Rows.Fixed To VG3_2ThuNhap_ThueTNCN_21.Rows.Count - 1
            decThuNhap = CDec(IsNull(VG3_2ThuNhap_ThueTNCN_21.Rows(nRow)(""), Decimal.Zero))
            If decThuNhap > 0 Then
                VG3_2ThuNhap_ThueTNCN_21.Rows(nRow)("") = decThuNhap
                VG3_2ThuNhap_ThueTNCN_21.Rows(nRow)("") = oHeSoLuong.TinhThue(decThuNhap)
            Else
                VG3_2ThuNhap_ThueTNCN_21.Rows(nRow)("") = 0
                VG3_2ThuNhap_ThueTNCN_21.Rows(nRow)("") = 0
            End If
        Next
    End Sub

    Private Sub VG3_2ThuNhap_ThueTNCN_21_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs)
        Dim strNewValue As String
        ' Because And binds tighter than Or, this exits when the grid is Nothing or when
        ' _ThanhPhanMember is neither 21 nor 31.
        If IsNothing(VG3_2ThuNhap_ThueTNCN_21) Or Not (_ThanhPhanMember = 21) And Not (_ThanhPhanMember = 31) Then Exit Sub

        If VG3_2ThuNhap_ThueTNCN_21.CurrentRowIndex >= 0 Then
            strNewValue = UCase(VG3_2ThuNhap_ThueTNCN_21.Cols(e.Col).Name)
            Try
                If strNewValue = "" Then
                    Dim oUserControl As bit1HeSoLuong = New bit1HeSoLuong()
                    ' When SelectList returns Nothing, the edit is cancelled and the cell keeps
                    ' its old value. An exception is shown and logged, but it does not cancel the
                    ' edit.
                    If oUserControl.SelectList(Me, sender, oThanhPhanTable, "", "", CType(VG3_2ThuNhap_ThueTNCN_21.Editor, Control).Text, False) Is Nothing Then
                        e.Cancel = True
                    End If
                End If

            Catch ex As Exception
                ShowMessage(SharedLanguage.GetHRMessage() & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                ErrorLog.GetInstance().Logger.WriteToErrorLog(ex)
            End Try

        End If
    End Sub

    Private Sub VG2_2LuongThuongGioCong_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        _IsKeySpecial = e.Control
        _IsAltKey = e.Alt
    End Sub
    Private Sub VG2_1LuongThamNien_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        _IsKeySpecial = e.Control
        _IsAltKey = e.Alt
    End Sub

End Class
