' Menu commands for a salary-sheet form: they fill grid columns with calculation parameters, copy
' queried values into matching grid cells, evaluate summed-formula columns, save or revert edits,
' delete the sheet, and open search, print, payslip and report views. Two shared fields link them.
' ldsNhanSuNgach supplies the sheet's ID, month, year, parameter dictionary and queries, and
' lDtbInfo is the table whose edits are committed, saved or rejected. Grid writes go through
' SetCellData and start at Rows.Fixed, so header rows are never overwritten. The calculate handler
' returns early when lDtbInfo is Nothing, but the save and revert handlers use it directly.
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid
Imports TELDARA.Report.Common
Imports TELDARA.CoreSystem
Imports TELDARA.Controls
Imports TELDARA.Controls.Utilities
Imports C1.Win.Ribbon
Imports TELDARA.Extensions
Imports TELDARA.LogManager
Partial Public Class BangLuongForm
    Inherits TELDARA.CoreLib.FormBase16

#Region "Private Member Variables"

    ''' <summary>
    ''' Source of BangLuongID, Thang, Nam, the ThamSoTinhLuong dictionary, GetList and Delete for
    ''' the handlers below.
    ''' </summary>
    Private ldsNhanSuNgach As bit2NhanSuBangLuong
    ''' <summary>
    ''' Edits reach this table through BindingContext(lDtbInfo).EndCurrentEdit before it is saved or
    ''' recalculated.
    ''' </summary>
    Private lDtbInfo As DataTable

#End Region

    ''' <summary>
    ''' Writes one parameter value down every data row of each visible non-fixed column. Two named
    ''' columns take the date picker value and the work-day count. Any other column takes the value
    ''' stored under its name in ThamSoTinhLuong, with 0D used when that value is null.
    ''' </summary>
    Private Sub GetThamSoTinhLuong()

        Dim iColumnIndex As Integer
        Dim iEndColumn As Integer
        Dim sThamSoTinhLuongKey As String
        Dim oThamSoTinhLuongValue As Object
        Dim iBeginRow As Integer
        Dim iEndRow As Integer

        iEndColumn = Me.FlexGrid.Cols.Count - 1
        For iColumnIndex = Me.FlexGrid.Cols.Fixed To iEndColumn

            sThamSoTinhLuongKey = Me.FlexGrid.Cols(iColumnIndex).Name
            ' Hidden columns keep whatever they already hold.
            If Not Me.FlexGrid.Cols(sThamSoTinhLuongKey).Visible Then Continue For

            oThamSoTinhLuongValue = Nothing
            If Me.FlexGrid.Cols(iColumnIndex).Name = "" Then
                oThamSoTinhLuongValue = Me.dtpNgayTinh.Value
            ElseIf Me.FlexGrid.Cols(iColumnIndex).Name = "" Then
                ' An empty day count becomes 1.
                oThamSoTinhLuongValue = NVL(Me.numSoNgayCong.Value, 1)
            Else
                ' A column whose name is not a dictionary key is left untouched.
                If Not ldsNhanSuNgach.ThamSoTinhLuong.TryGetValue(sThamSoTinhLuongKey, oThamSoTinhLuongValue) Then Continue For
                oThamSoTinhLuongValue = NVL(oThamSoTinhLuongValue, 0D)
            End If

            iBeginRow = Me.FlexGrid.Rows.Fixed
            iEndRow = Me.FlexGrid.Rows.Count - 1
            For i As Integer = iBeginRow To iEndRow
                SetCellData(i, iColumnIndex, oThamSoTinhLuongValue)
            Next

        Next

    End Sub

    ''' <summary>
    ''' For each grid row, builds a filter from one of its cells and selects matching rows from
    ''' GetList for the current month, year and cboNgach value. The first match then fills every
    ''' grid column that shares a data column's name.
    ''' </summary>
    Private Sub UpdateData()
        Dim dtbData As DataTable
        Dim sSearchText As String
        Dim iRowIndex As Integer
        Dim iColIndex As Integer
        Dim drwResults As DataRow()
        Dim iBeginRow As Integer
        Dim iEndRow As Integer, iEndColumn As Integer
        Dim iColumn As Integer
        Dim sColumnField As String

        dtbData = ldsNhanSuNgach.GetList(ldsNhanSuNgach.Thang, ldsNhanSuNgach.Nam, CInt(Me.cboNgach.Value))
        ' An empty query result leaves the grid unchanged.
        If dtbData.Rows.Count <= 0 Then Return

        sSearchText = ""
        iBeginRow = Me.FlexGrid.Rows.Fixed
        iEndRow = Me.FlexGrid.Rows.Count - 1

        For iRowIndex = iBeginRow To iEndRow
            sSearchText = "" & Me.FlexGrid.Rows(iRowIndex)("")
            ' DataTable.Select treats sSearchText as a filter expression; grid rows with no match
            ' keep their values.
            drwResults = dtbData.Select(sSearchText)
            If drwResults.Length > 0 Then

                iEndColumn = dtbData.Columns.Count - 1
                For iColumn = 0 To iEndColumn
                    sColumnField = dtbData.Columns(iColumn).ColumnName
                    ' IndexOf gives -1 for data columns absent from the grid, so those are
                    ' skipped.
                    iColIndex = Me.FlexGrid.Cols.IndexOf(sColumnField)

                    If iColIndex >= 0 Then
                        SetCellData(iRowIndex, iColIndex, drwResults(0)(sColumnField))
                    End If
                Next

            End If
        Next

    End Sub

    ''' <summary>
    ''' Selects ColumnInfo rows that have a Formula and ColumnType TinhTong, then applies each
    ''' formula to its Name column on every data row. For example, 3 rows and 2 formulas mean 6
    ''' CalculateFormula calls, processed row by row.
    ''' </summary>
    Private Sub MnuViewCalculate_Click(sender As Object, e As EventArgs)
        Dim iStartRowIndex As Integer
        Dim iEndRowIndex As Integer
        Dim iRowIndex As Integer
        Dim drcSearch As DataRow()
        Dim lDrw As DataRow
        Try
            If lDtbInfo Is Nothing Then Return

            drcSearch = Me.ColumnInfo.Select("Formula IS NOT NULL AND ColumnType =" & ColumnTypeEnum.TinhTong, "")

            iStartRowIndex = Me.FlexGrid.Rows.Fixed
            iEndRowIndex = Me.FlexGrid.Rows.Count - 1

            For iRowIndex = iStartRowIndex To iEndRowIndex
                For Each lDrw In drcSearch
                    CalculateFormula(Me.FlexGrid, iRowIndex, lDrw("Name").ToString,
                                      lDrw("Formula").ToString)
                Next
            Next

            ' Pushes pending bound edits into lDtbInfo after the formulas have run.
            Me.BindingContext(lDtbInfo).EndCurrentEdit()
            ShowBanner("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        Catch ex As System.Exception
            Dim lErr As Exception

            lErr = ex
            ShowMessage(lErr.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)

        End Try
    End Sub

    ''' <summary>
    ''' Runs action 31 only when at least one row exists beyond the fixed rows; otherwise only a
    ''' banner is shown.
    ''' </summary>
    Private Sub MnuTinhLuong_Click(sender As Object, e As EventArgs)
        If Me.FlexGrid.Rows.Count > Me.FlexGrid.Rows.Fixed Then
            ExecuteAction(31)
        Else
            ShowBanner("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End If
    End Sub

    Private Sub MnuNewScheduleAll_Click(sender As Object, e As EventArgs)

        Dim lRnc As HumanResource.BangKeLuongReportForm

        lRnc = New HumanResource.BangKeLuongReportForm

        ShowForm(lRnc, Me, "", False, FormStartPosition.CenterScreen)

    End Sub

    ''' <summary>
    ''' Delete runs only if both Yes/No prompts are answered Yes. RefreshData then reloads the form.
    ''' Failures are shown in a banner and written through Trace.Log.
    ''' </summary>
    Private Sub MnuDeleteSelectedItems_Click(sender As Object, e As EventArgs)
        Try
            If ShowMessage("" & Me.txtTenBangLuong.Text & "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> DialogResult.Yes Then Return

            If ShowMessage("" & Me.txtTenBangLuong.Text & "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> DialogResult.Yes Then Return

            ldsNhanSuNgach.Delete(0)
            Me.RefreshData()

        Catch ex As System.Exception
            Dim lErr As Exception

            lErr = ex
            ShowBanner(lErr.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Dim lFileName As String = ""
            Dim lLineNumber As String = ""
            Call Trace.Log(Trace.GetHeader() & lErr.Message, lFileName, lLineNumber)

        End Try
    End Sub

    ''' <summary>
    ''' FinishEditing and EndCurrentEdit must run before GetChanges, or an open cell edit would be
    ''' left out of the save. Every added or modified row has two null fields filled, one of them
    ''' with BangLuongID, so new rows belong to the current sheet.
    ''' </summary>
    Private Sub MnuSave_Click(sender As Object, e As EventArgs)
        Dim dtbChanges As DataTable
        Dim iEndRow As Integer
        Dim iRowIndex As Integer
        Dim iCount As Integer = 0
        Try
            Me.FlexGrid.FinishEditing()
            Me.BindingContext(lDtbInfo).EndCurrentEdit()

            iEndRow = lDtbInfo.Rows.Count - 1
            For iRowIndex = 0 To iEndRow
                If lDtbInfo.Rows(iRowIndex).RowState <> DataRowState.Unchanged Then
                    If IsDBNull(lDtbInfo.Rows(iRowIndex)("")) Then
                        lDtbInfo.Rows(iRowIndex)("") = lDtbInfo.Rows(iRowIndex)("")
                    End If
                    If IsDBNull(lDtbInfo.Rows(iRowIndex)("")) Then
                        lDtbInfo.Rows(iRowIndex)("") = ldsNhanSuNgach.BangLuongID
                    End If
                End If
            Next

            ' GetChanges returns Nothing when no row changed, so UpdateTable is skipped and iCount
            ' stays 0.
            dtbChanges = lDtbInfo.GetChanges()
            If dtbChanges IsNot Nothing Then
                iCount = DataHelper.UpdateTable("", dtbChanges, Nothing)
                ' AcceptChanges marks the rows Unchanged so the next save does not resend them.
                lDtbInfo.AcceptChanges()
            End If

            If iCount > 0 Then
                ShowBanner("" & CStr(iCount), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                RefreshSummary()
            End If

            ' Runs whether or not any row was written; an exception skips it.
            ExecuteAction(0)
        Catch ex As Exception
            ShowBanner(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Call Trace.Log(Trace.GetHeader() & ex.Message, "", "")
        End Try
    End Sub

    Private Sub MnuRefresh_Click(sender As Object, e As EventArgs)
        RefreshData()
    End Sub

    Private Sub MnuHuyThayDoi_Click(sender As Object, e As EventArgs)
        ' Discards every edit, added row and deleted row since the last AcceptChanges.
        lDtbInfo.RejectChanges()
        ExecuteAction(0)
    End Sub

    Private Sub MnuSearch_Click(sender As Object, e As EventArgs)
        ' Focus moves to the search box only when the panel becomes visible.
        Me.pnlSearch.Visible = Not Me.pnlSearch.Visible
        If Me.pnlSearch.Visible Then
            Me.txtSearch.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Prints the grid's data source in landscape. The title combines the sheet combo text with a
    ''' field of the first selected list item. That part of the title is empty when nothing is
    ''' selected or the field is null.
    ''' </summary>
    Private Sub MnuPrint_Click(sender As Object, e As EventArgs)
        Dim sTitle As String
        Dim drwSelected As DataRow

        sTitle = ""
        drwSelected = Nothing
        If Me.lstBangLuong.SelectedItems.Length > 0 Then
            drwSelected = CType(Me.lstBangLuong.SelectedItems(0), DataRowView).Row
        End If

        If drwSelected IsNot Nothing Then
            If IsDBNull(drwSelected("")) Then
                sTitle = ""
            Else
                sTitle = drwSelected("").ToString()
            End If
        End If

        Dim lRpt As New ReportsClass()
        lRpt.ReportName = ""
        lRpt.ReportTitle = String.Format("", Me.cboBangLuong.Text, sTitle)
        lRpt.SubTitle = Me.Parameters.GetValue("", String.Empty)
        lRpt.DataSource = Me.FlexGrid.DataSource
        lRpt.ColumnInfo = Extentions.GetColumnInfo(Me.FlexGrid, "", "")
        lRpt.Landscape = True
        lRpt.ShowReport("", "", "")
    End Sub

    Private Sub MnuPhieuLuong_Click(sender As Object, e As EventArgs)
        ' Opens the payslip for the current sheet ID, month and year, labelled with the combo
        ' text.
        ShowPhieuLuong(ldsNhanSuNgach.BangLuongID, ldsNhanSuNgach.Thang, ldsNhanSuNgach.Nam, Me.cboBangLuong.Text)
    End Sub


End Class
