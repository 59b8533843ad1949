' Backs a sales list form's printing, warehouse filter and export actions. PrintReport builds two
' ReportInfo entries, one for the selected grid row and one list report copied from it, and shows
' them in a MauInChungTuForm dialog. The warehouse handlers look up a KhoClass row against
' _salesTable, fill txtTENKHO from it and rerun UpdateTotals(True). ProcessRows shows or hides
' grid columns by name suffix. The export handler opens a dialog whose name is built from a slug
' and _voucher.lngMA_CT.
Imports System.ComponentModel
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Dictionary
Imports TELDARA.Report.Common

Partial Public Class BanHangListForm
    Inherits FormBase16

    Public WithEvents chkTienNT As System.Windows.Forms.CheckBox
    Public WithEvents chkSubTotal As System.Windows.Forms.CheckBox
    Public WithEvents C1ddMAKHO As C1.Win.C1Input.C1DropDownControl
    Private WithEvents lblMAKHO As System.Windows.Forms.Label
    ''' <summary>
    ''' Written only by the warehouse handlers; it holds the looked-up name or is cleared to "".
    ''' </summary>
    Private WithEvents txtTENKHO As C1.Win.C1Input.C1TextBox
    Public WithEvents chkChiTiet As System.Windows.Forms.CheckBox
    Public WithEvents chkLocNhanh As System.Windows.Forms.CheckBox

    Private Sub PrintReport(sender As Object, e As EventArgs)
        Dim strDefinitionFile As String = ""
        Dim strReportName As String = ""
        Dim strTitle As String = ""
        Dim strDisplayName As String = ""
        Dim strSource As String = ""
        Dim strSourceSub As String = ""

        strDefinitionFile = GetIndexedResource(25594)
        strReportName = GetIndexedResource(25682)
        strTitle = GetIndexedResource(25720)
        strDisplayName = GetIndexedResource(25720)
        strSource = GetIndexedResource(25756)
        strSourceSub = GetIndexedResource(25850)

        ' Stays 0 when no grid row is selected, and also when the selected row's id cell is
        ' DBNull.
        Dim intID As Integer = 0

        If GetGridPsth(Me).Row >= 0 Then
            intID = CInt(IIf(IsDBNull(GetGridPsth(Me)(GetGridPsth(Me).Row, GetIndexedResource(14010))), 0, GetGridPsth(Me)(GetGridPsth(Me).Row, GetIndexedResource(14010))))
        End If

        Dim frmMauIn As New MauInChungTuForm()
        ' Both report entries share this voucher type and row id, because they are set on the
        ' dialog rather than on each entry.
        Call SetVoucherTypeId(frmMauIn, _voucher.lngMA_CT)
        Call SetTransactionId(frmMauIn, intID)

        Dim lstReport As New List(Of ReportInfo)()

        Dim objReport As New ReportInfo()
        Call SetDefinitionFile(objReport, strDefinitionFile)
        Call SetReportName(objReport, strReportName)
        Call SetReportDisplayName(objReport, strDisplayName)
        Call SetReportTitle(objReport, strTitle)
        Call SetReportSource(objReport, strSource)
        Call SetReportSourceSub(objReport, strSourceSub)
        Call SetReportUi(objReport, GetPrimaryReportItem(Me).Name)
        ' The description is the menu item's text with one resource substring replaced by "".
        Call SetReportDescription(objReport, ReplaceText(GetPrimaryReportItem(Me).Text, GetIndexedResource(25958), ""))
        lstReport.Add(objReport)

        ' Fields not set below keep the voucher entry's values.
        Dim objReportList As New ReportInfo()
        ' Starts from a copy of the voucher report, so any field not overridden below
        ' carries over into the list entry.
        Call TELDARA.Extensions.Extensions.CopyInfo(objReportList, objReport, False)
        Call SetReportUi(objReportList, GetSecondaryReportItem(Me).Name)
        Call SetReportDescription(objReportList, ReplaceText(GetSecondaryReportItem(Me).Text, GetIndexedResource(25958), ""))
        Call SetDefinitionFile(objReportList, GetIndexedResource(25964))
        Call SetReportName(objReportList, GetIndexedResource(26070))
        Call SetReportTitle(objReportList, GetIndexedResource(26126))
        Call SetReportDisplayName(objReportList, GetIndexedResource(26126))
        Call SetReportSource(objReportList, GetIndexedResource(26152))
        Call SetReportSourceSub(objReportList, GetIndexedResource(26264))
        lstReport.Add(objReportList)

        frmMauIn.ReportList = lstReport

        Call ShowFormDialog(frmMauIn, Me, "", False, FormStartPosition.CenterScreen)
    End Sub

    Private Sub HandleFormLoad(sender As Object, e As EventArgs)
        ' Totals are not recomputed while IsFirstThissRun is set.
        If Me.IsFirstThissRun = False Then
            Call Me.UpdateTotals(True)
        End If
    End Sub

    Private Sub LoadDetailRow(sender As Object, e As EventArgs)
        Dim objInfo As DataRow = Nothing

        Dim objMA_KHO As KhoClass = New KhoClass()

        ' Passes Nothing where ValidateSelection passes the control's current value. If no row
        ' comes back, the name box is cleared.
        objInfo = objMA_KHO.SelectList(Me, sender, _salesTable, GetIndexedResource(17716), GetIndexedResource(12112), Nothing, 0, True)

        If objInfo IsNot Nothing Then
            Call SetCurrentValue(txtTENKHO, objInfo(GetIndexedResource(17746)))
        Else
            Call SetCurrentValue(txtTENKHO, "")
        End If
    End Sub

    Private Sub InvokeRefreshAndNotify(sender As Object, e As EventArgs)
        ' An empty value resets another property of the sender to 0 and clears the name. Totals
        ' are recomputed either way.
        If CallByName(sender, GetIndexedResource(17594), CallType.Get) = "" Then
            Call CallByName(sender, GetIndexedResource(10314), CallType.Let, 0)
            Call SetCurrentValue(txtTENKHO, "")
        End If

        Call Me.UpdateTotals(True)
    End Sub

    Private Sub ValidateSelection(sender As Object, e As CancelEventArgs)
        Dim objInfo As DataRow = Nothing

        ' Validation is skipped on first run and for an empty value, so an empty value is always
        ' accepted. The empty case is handled in InvokeRefreshAndNotify.
        If Me.IsFirstThissRun Then
            Exit Sub
        End If

        If CallByName(sender, GetIndexedResource(17594), CallType.Get) = "" Then
            Exit Sub
        End If

        Dim objMA_KHO As KhoClass = New KhoClass()

        objInfo = objMA_KHO.SelectList(Me, sender, _salesTable, GetIndexedResource(17716), GetIndexedResource(12112), CallByName(sender, GetIndexedResource(17036), CallType.Get).ToString(), 0, True)

        If objInfo IsNot Nothing Then
            Call SetCurrentValue(txtTENKHO, objInfo(GetIndexedResource(17746)))
        Else
            ' On a failed lookup, a property of an object reached through the sender is set to
            ' False and e.Cancel keeps focus in the control.
            Call CallByName(CallByName(sender, GetIndexedResource(17606), CallType.Get), GetIndexedResource(17628), CallType.Let, False)

            e.Cancel = True
        End If
    End Sub

    Private Sub ProcessRows(sender As Object, e As EventArgs)
        Dim i As Integer
        Dim iBreak As Integer = GetGridPsth(Me).Cols.Count - 1

        ' Every column is checked; with zero columns the loop does not run.
        For i = 0 To iBreak
            If EndsWithText(GetGridPsth(Me).Cols(i).Name, GetIndexedResource(16244)) Then
                GetGridPsth(Me).Cols(i).Visible = chkTienNT.Checked
            End If
        Next
    End Sub

    Private Sub ExportReportSafely(sender As Object, e As EventArgs)
        Try
            Me.Cursor = Cursors.WaitCursor

            ' The source name and parameter string are joined with the same resource separator
            ' that ToSlug uses below.
            Dim strName As String = GetNameSource(Me).Name & GetIndexedResource(26390) & GetParameterString(Me)

            If strName = "" Then
                strName = Type.GetTypeFromHandle(MetadataResolution.MetadataTokenResolver.ResolveTypeHandle(33554443)).Name
            End If

            strName = ToSlug(strName, GetIndexedResource(26390))

            ' The dialog name ends with the voucher type id as text, so id 5 appends "5".
            Call ShowFormDialog(GetIndexedResource(26396) & strName & GetIndexedResource(26492) & CStr(_voucher.lngMA_CT), Me, False, FormStartPosition.CenterScreen, True)
        Catch ex As Exception
            ' Any exception becomes a message box. Finally restores the cursor in every case.
            Call ShowMessage(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
