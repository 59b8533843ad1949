' Handles the sales list form's grid and toolbar events: opening the voucher for the current row,
' toggling the detail pane, filtering, and batch printing of the selected rows. The print handler
' copies the selected grid rows into a temporary table. It then prints each row either through a
' stored report setting or, when there is none, through the sales invoice routine. Printing and
' OnSelectionChanged share the stop button's Tag and the progress bar: Tag 0 means keep printing,
' and OnSelectionChanged sets it to 1 and hides both controls.
Imports TELDARA.Dictionary
Imports TELDARA.Controls
Imports TELDARA.CoreSystem
Imports System.ComponentModel
Imports TELDARA.Inventory
Imports C1.Win.C1Command
Imports TELDARA.Extensions
Imports TELDARA.Transaction
Imports TELDARA.CoreLib

Partial Public Class BanHangListForm
    Inherits FormBase16

#Region "Event Handler"

    ''' <summary>
    ''' Opens the voucher only when the transaction check allows editing; otherwise it shows a
    ''' message with msg appended to the message key.
    ''' </summary>
    Private Sub OnEditRequested(sender As Object, e As EventArgs)
        Dim transID As Integer
        Dim msg As String

        ' Exits when there is no current row or the grid holds only fixed rows, e.g. Count 1 with
        ' Fixed 1 leaves 0 data rows.
        If GridPsth.Row < 0 Or GridPsth.Rows.Count - GridPsth.Rows.Fixed <= 0 Then Exit Sub
        If GridPsth.Row < 0 Or GridPsth.Rows.Count - GridPsth.Rows.Fixed <= 0 Then Exit Sub

        ' A missing cell value falls back to 0 before the emptiness check.
        transID = CInt(GetDataValue(GridPsth(GridPsth.Row, ""), 0))
        If DataHelper.IsEmpty(transID) Then Exit Sub

        msg = String.Empty
        If TransactionHelper.IsTransEditable(transID, 32, msg) Then
            OpenVoucherForm(31)
        Else
            ShowMessageBox("pd_completetransactions" & msg, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End If
    End Sub

    Private Sub OnCheckRowCount(sender As Object, e As EventArgs)
        ' This compares against Rows.Fixed, so it also exits when a header row is current.
        If GridPsth.Row < GridPsth.Rows.Fixed Then Exit Sub
        If DataHelper.IsEmpty(CInt(GetDataValue(GridPsth(GridPsth.Row, ""), 0))) Then Exit Sub
        OpenVoucherForm(22)
    End Sub

    Private Sub OnReloadRequested(sender As Object, e As EventArgs)
        Close()
    End Sub

    Private Sub OnNoOpClick(sender As Object, e As EventArgs)
    End Sub

    Private Sub OnFormClosing(sender As Object, e As CancelEventArgs)
    End Sub

    Private Sub OnBindGrid(sender As Object, e As EventArgs)
        SetGridFilterRow(GridPsth, chkLocNhanh.Checked)
    End Sub

    Private Sub OnIdleHandler(sender As Object, e As EventArgs)
    End Sub

    Private Sub OnFormLoad(sender As Object, e As EventArgs)
        ' Commits any pending edit before the two date pickers' values are saved as defaults.
        EndFormCurrentEdit(Me)
        SaveDefaultDates(CDate(c1dTuNgay.Value), CDate(c1dDenNgay.Value))
        UpdateTotals(True)

        ' With no data rows, focus moves to the control after the from-date label; otherwise the
        ' grid takes focus.
        If GridPsth.Rows.Count <= GridPsth.Rows.Fixed Then
            SelectNextControl(lblTuNgay, True, True, True, True)
        Else
            GridPsth.Focus()
        End If
    End Sub

    Private Sub OnToggleChanged(sender As Object, e As EventArgs)
        ' The detail pane shows only while the checkbox is ticked, and details are refreshed with
        ' 0 in both cases.
        SplitContainer1.Panel2Collapsed = Not chkChiTiet.Checked
        RefreshDetails(0)
    End Sub

    Private Sub OnPrintReport(sender As Object, e As EventArgs)
        Dim dtPrint As DataTable
        Dim dvPrint As DataView
        Dim isPreview As Boolean
        Dim reportInfo As ReportInfo
        Dim voucherTitle As String
        Dim i As Integer
        Dim newRow As DataRow
        Dim j As Integer

        dtPrint = New DataTable()
        dtPrint.Columns.Add("", GetType(Integer))
        dtPrint.Columns.Add("", GetType(String))
        dtPrint.Columns.Add("", GetType(String))

        ' Only selected rows that are not the new row are copied, so the batch follows the user's
        ' multi-selection.
        For i = GridPsth.Rows.Fixed To GridPsth.Rows.Count - 1
            If Not GridPsth.Rows(i).IsNew AndAlso GridPsth.Rows(i).Selected Then
                newRow = dtPrint.NewRow()
                newRow("") = GridPsth.Rows(i)("")
                newRow("") = GridPsth.Rows(i)("")
                newRow("") = GridPsth.Rows(i)("")
                dtPrint.Rows.Add(newRow)
            End If
        Next

        dvPrint = dtPrint.DefaultView
        isPreview = True
        dvPrint.Sort = ""

        If dvPrint.Count <= 0 Then Exit Sub

        ' A batch of more than one row asks for confirmation and then prints directly instead of
        ' previewing; e.g. 3 selected rows print without preview, while 1 row opens a preview.
        If dvPrint.Count > 1 Then
            If ShowMessageBox("" & CStr(dvPrint.Count) & "", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> DialogResult.Yes Then
                Exit Sub
            End If
            isPreview = False
        End If

        ' The setting key combines the session unit id, the voucher key and a property read from
        ' the clicked sender, so each menu item can have its own layout.
        reportInfo = CType(ReadReportSetting(String.Format(GetSettingKeyFormat(), GetSessionDvId(), GetVoucherKey(_voucher), CallByName(sender, "", CallType.Get))), ReportInfo)
        voucherTitle = ""

        ' With no stored setting, the title falls back from the voucher type description to its
        ' name.
        If reportInfo Is Nothing Then
            If CallByName(sender, "", CallType.Get) = mnuPrintInvoice.Name Then
                voucherTitle = GetVoucherTypeDescription(_voucher)
                If voucherTitle = "" Then
                    voucherTitle = GetVoucherTypeName(_voucher)
                End If
                String.Concat(GetReportFolder(), "")
            Else
                voucherTitle = GetVoucherTypeDescription(_voucher)
                If voucherTitle = "" Then
                    voucherTitle = GetVoucherTypeName(_voucher)
                End If
                String.Concat(GetReportFolder(), "")
            End If
        End If

        tspbProgress.Maximum = dvPrint.Count
        tsbStop.Tag = 0
        tsbStop.Visible = True
        tspbProgress.Value = 0
        tspbProgress.Visible = True

        For j = 0 To dvPrint.Count - 1
            ' A nonzero Tag, set by OnSelectionChanged, stops the batch between rows.
            If tsbStop.Tag <> 0 Then
                tspbProgress.Visible = False
                Exit For
            End If

            If Not IsEmptyValue(dvPrint(j)("")) Then
                If reportInfo Is Nothing Then
                    PrintSalesInvoice(CInt(dvPrint(j)("")), GetVoucherTypeCode(_voucher), False, voucherTitle, isPreview, 0D, 0D, 0D)
                Else
                    ' The parameter lists are rebuilt for each row, so every print receives that
                    ' row's value.
                    If reportInfo.DefinitionFile <> "" Then
                        reportInfo.DefinitionFile = Replace(reportInfo.DefinitionFile, "", GetReportFolder())
                    End If
                    If reportInfo.ReportSourceName <> "" Then
                        reportInfo.ReportSourceParameterList = New List(Of DbParameter) From {New DbParameter("", dvPrint(j)(""), False)}
                    End If
                    If reportInfo.ReportSourceSubName <> "" Then
                        reportInfo.ReportSourceSubParameterList = New List(Of DbParameter) From {New DbParameter("", dvPrint(j)(""), False)}
                    End If
                    PrintVoucherTemplate(reportInfo, isPreview)
                End If
                ' DoEvents lets a stop click be handled in the middle of the batch.
                Application.DoEvents()
            End If

            ' The cap keeps Value from passing Maximum.
            If tspbProgress.Value < tspbProgress.Maximum Then
                tspbProgress.Value += 1
            End If
        Next

        ' Reuses OnSelectionChanged to hide the progress and stop controls and reset Tag after the
        ' loop.
        OnSelectionChanged(sender, e)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub OnSelectionChanged(sender As Object, e As EventArgs)
        tsbStop.Tag = 1
        tsbStop.Visible = False
        tspbProgress.Value = 0
        tspbProgress.Visible = False
        Cursor = Cursors.Default
    End Sub

#End Region

End Class
