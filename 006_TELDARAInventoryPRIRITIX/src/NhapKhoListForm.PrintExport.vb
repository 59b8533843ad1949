' Handles the print, export, filter and lookup events of a list form built around the grid
' c1gPsth, a collapsible detail panel and the warehouse name field txtTenKho. Most handlers end in
' loadData(True) to reload the list, or in loadPSCT(0) to reload the detail panel. Printing
' collects two ReportInfo entries with shared settings and passes them to a MauInChungTuForm
' dialog. ChuyenLoaiChungTu changes the type of the selected row and then drops that row from the
' grid.
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Extensions
Imports TELDARA.Report.Common

Partial Public Class NhapKhoListForm
    Inherits FormBase16

#Region "Event handlers"

    ''' <summary>
    ''' Both report entries share one definition file, name, title and sources; only the UI name and
    ''' description differ, taken from btnPrint and btnPrint2.
    ''' </summary>
    Private Sub PrintVoucher(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim reportFile As String = "", reportName As String = "", reportTitle As String = "",
            displayName As String = "", sourceName As String = "", subSourceName As String = ""
        Dim hangHoaPsId As Integer

        reportFile = CStr(LookupText(33406))
        reportName = CStr(LookupText(33486))
        reportTitle = CStr(LookupText(33516))
        displayName = CStr(LookupText(33516))
        sourceName = CStr(LookupText(33548))
        subSourceName = CStr(LookupText(33656))
        hangHoaPsId = 0

        ' With no current row (Row below 0), or with a DBNull cell, the id passed to the dialog
        ' stays 0.
        If c1gPsth.Row >= 0 Then
            hangHoaPsId = CInt(IIf(IsDBNull(c1gPsth(c1gPsth.Row, CStr(LookupText(14010)))), 0, c1gPsth(c1gPsth.Row, CStr(LookupText(14010)))))
        End If

        Dim frm As New MauInChungTuForm
        SetVoucherTypeId(frm, GetVoucherTypeId(_voucher))
        SetHangHoaPsId(frm, hangHoaPsId)

        Dim lstv As New List(Of ReportInfo)
        Dim tbl As New ReportInfo
        SetReportDefinitionFile(tbl, reportFile)
        SetReportName(tbl, reportName)
        SetReportDisplayName(tbl, displayName)
        SetReportTitle(tbl, reportTitle)
        SetReportSource(tbl, sourceName)
        SetReportSourceSub(tbl, subSourceName)
        SetReportUi(tbl, btnPrint.Name)
        ' The description is the button caption with every occurrence of the looked-up text
        ' removed.
        SetReportDescription(tbl, btnPrint.Text.Replace(CStr(LookupText(25958)), ""))
        lstv.Add(tbl)

        Dim tblDetails As New ReportInfo
        ' CopyInfo with False copies the first entry's settings; the next two calls then overwrite
        ' only the UI name and the description.
        tblDetails.CopyInfo(tbl, False)
        SetReportUi(tblDetails, btnPrint2.Name)
        SetReportDescription(tblDetails, btnPrint2.Text.Replace(CStr(LookupText(25958)), ""))
        lstv.Add(tblDetails)

        frm.ReportList = lstv
        ShowFormDialog(frm, Me, "", False, FormStartPosition.CenterScreen)
    End Sub

    Private Sub OnActionButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ExecuteAction(16)
    End Sub

    Private Sub OnReservedEvent(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub OnIdleEvent(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub RefreshOnActivate(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub LoadWarehouses(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim row As DataRow

        Dim kho As New KhoClass()
        ' The lookup on _tableSummary runs with no filter text. If nothing is chosen, the name is
        ' cleared rather than kept.
        row = kho.SelectList(Me, sender, _tableSummary, CStr(LookupText(17716)), CStr(LookupText(12112)), Nothing, 0, True)

        If row IsNot Nothing Then
            txtTenKho.Value = row(CStr(LookupText(17746)))
        Else
            txtTenKho.Value = ""
        End If
    End Sub

    Private Sub OnDataRefreshRequested(ByVal sender As Object, ByVal e As System.EventArgs)
        ' When the sender's looked-up property is empty, another sender property is reset to 0 and
        ' the name is cleared before the reload, so an emptied field drops the warehouse filter.
        If CallByName(sender, CStr(LookupText(17594)), CallType.Get) = "" Then
            CallByName(sender, CStr(LookupText(10314)), CallType.Let, 0)
            txtTenKho.Value = ""
        End If

        loadData(True)
    End Sub

    Private Sub ValidateBeforeClose(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim row As DataRow

        ' Validation is skipped while the form is busy or when the field is empty. Otherwise the
        ' sender's text filters the lookup. With no match, a property on an object read from the
        ' sender is set to False and the event is cancelled, which keeps the user in the field.
        If IsFormBusy(Me) Then Exit Sub
        If CallByName(sender, CStr(LookupText(17594)), CallType.Get) = "" Then Exit Sub

        Dim kho As New KhoClass()
        Dim filterText As Object = CallByName(sender, CStr(LookupText(17036)), CallType.Get).ToString()
        row = kho.SelectList(Me, sender, _tableSummary, CStr(LookupText(17716)), CStr(LookupText(12112)), filterText, 0, True)

        If row IsNot Nothing Then
            txtTenKho.Value = row(CStr(LookupText(17746)))
        Else
            CallByName(CallByName(sender, CStr(LookupText(17606)), CallType.Get), CStr(LookupText(17628)), CallType.Let, False)
            e.Cancel = True
        End If
    End Sub

    Private Sub OnGridSelectionChanged(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs)
        Dim curCell As CellRange

        If IsGridBusy(c1gPsth) Then Exit Sub

        ' Only the top rows of the old and new ranges are compared. Moving between columns of one
        ' row, for example from row 3 column 1 to row 3 column 4, does not reload the details.
        curCell = e.OldRange
        Dim oldRow As Integer = curCell.TopRow
        curCell = e.NewRange
        If oldRow = curCell.TopRow Then Exit Sub

        loadPSCT(0)
    End Sub

    Private Sub OnPageNavigate(ByVal sender As Object, ByVal e As System.EventArgs)
        ExecuteAction(GetActionState(Me))
    End Sub

    Private Sub ApplyDateFilter(ByVal sender As Object, ByVal e As System.EventArgs)
        EndFormCurrentEdit(Me)
        ' The dates are stored as defaults before the reload. CDate throws if a picker value
        ' cannot convert.
        SaveDefaultDates(CDate(c1dTuNgay.Value), CDate(c1dDenNgay.Value))
        loadData(True)
    End Sub

    Private Sub OnToggleDetailMode(ByVal sender As Object, ByVal e As System.EventArgs)
        SplitContainer1.Panel2Collapsed = Not chkChiTiet.Checked

        ' Details load only when the panel is visible, so a collapsed panel costs no query.
        If SplitContainer1.Panel2Collapsed Then Exit Sub

        loadPSCT(0)
    End Sub

    Private Sub OnSaveDetail(ByVal sender As Object, ByVal e As System.EventArgs)
        SetGridFilterRow(c1gPsth, chkLocNhanh.Checked)
    End Sub

    Private Sub OnActivatedReload(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not IsFormBusy(Me) Then
            loadData(True)
        End If
    End Sub

    Private Sub ExportEachRow(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Every column whose name ends with the looked-up suffix follows the chkTienNT check
        ' state.
        For col As Integer = 0 To c1gPsth.Cols.Count - 1
            If c1gPsth.Cols(col).Name.EndsWith(CStr(LookupText(16244))) Then
                c1gPsth.Cols(col).Visible = chkTienNT.Checked
            End If
        Next
    End Sub

    Private Sub RefreshAfterSync(ByVal sender As Object, ByVal e As System.EventArgs)
        EndFormCurrentEdit(Me)
        SaveDefaultDates(CDate(c1dTuNgay.Value), CDate(c1dDenNgay.Value))
        loadData(True)
    End Sub

    Private Sub ExportReport(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim reportName As String = GetReportType(Me).Name & CStr(LookupText(26390)) & GetParameterString(Me)
            ' Because the name is a concatenation, it is empty only when all three parts are
            ' empty. Only then is the class name used before the name is slugged with the same
            ' separator.
            If reportName = "" Then
                reportName = GetType(NhapKhoListForm).Name
            End If
            reportName = CStr(ToSlugText(reportName, LookupText(26390)))
            ShowFormDialog(CStr(LookupText(26396)) & reportName & CStr(LookupText(26492)) & CStr(GetVoucherTypeId(_voucher)), Me, False, FormStartPosition.CenterScreen, True)
        Catch ex As Exception
            ' Any failure is shown as a notification instead of propagating. Finally restores the
            ' cursor on both paths.
            ShowNotification(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

    Public Sub ChuyenLoaiChungTu()
        Dim loaiChungTuId As Integer
        Dim row As DataRow

        ' The method exits when there is no current row or no rows beyond the fixed ones. For
        ' example, Count 1 with Fixed 1 leaves 0 data rows.
        If c1gPsth.Row < 0 Or c1gPsth.Rows.Count - c1gPsth.Rows.Fixed <= 0 Then Exit Sub

        loaiChungTuId = CInt(GetDataValue(c1gPsth(c1gPsth.Row, CStr(LookupText(14010))), 0))

        ' A non-empty id from the row requires a Yes before a new type is picked.
        If Not DataHelper.IsEmpty(New Integer?(loaiChungTuId)) Then
            If ShowNotification(LookupText(24312), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> DialogResult.Yes Then Exit Sub
        End If

        Dim p As New ChungTuClass()
        row = CType(p, LoaiChungTuClass).SelectList(Me, c1gPsth, _tableWarehouse, CStr(LookupText(24524)), CStr(LookupText(16608)), Nothing)

        ' If the user cancels the selection list, the method stops here.
        If row Is Nothing Then Exit Sub

        ' The grid row is removed only if ChangeVoucherType succeeds. AcceptChanges then commits
        ' that removal in _gridData so it is not left as a pending change.
        If Not ChangeVoucherType(loaiChungTuId, CInt(row(CStr(LookupText(16584))))) Then Exit Sub

        c1gPsth.RemoveItem(c1gPsth.Row)
        _gridData.AcceptChanges()
    End Sub
End Class
