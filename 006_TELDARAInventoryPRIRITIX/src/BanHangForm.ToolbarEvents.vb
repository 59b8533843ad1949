' Event handlers for the sales form's input fields and toolbar buttons. Validators normalize or
' flag the unit price, payment date and interest rate, and two handlers stamp or clear a date
' according to whether its paired number box holds text. Toolbar handlers move focus, print, look
' up customer debt, and load, reference or step through vouchers, taking the current document's id
' and code from the shared _goodsIssue and _voucher objects. Several handlers tell buttons apart
' by reading a late-bound member of sender, named by resource string 10302, and comparing it with
' each button's item name.
Imports TELDARA.CoreLib
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreSystem
Imports TELDARA.Transaction
Imports TELDARA.Dictionary

Partial Public Class BanHangForm
    Inherits CoreLib.FormBase16

#Region "Event"

    ''' <summary>
    ''' Works only in action states 21 and 31 and only when the form is not busy. A null unit price
    ''' is first set to 0, so the zero check below then raises the alert for both empty and zero
    ''' prices.
    ''' </summary>
    Private Sub ValidateInput(ByVal sender As Object, ByVal e As CancelEventArgs)
        If (GetActionState(Me) <> 21) And (GetActionState(Me) <> 31) Then
            Exit Sub
        End If
        If IsFormBusy(Me) Then Exit Sub

        If IsDBNull(GetTextValue(GetUnitPrice(Me))) Then
            SetC1TextBoxValue(GetUnitPrice(Me), 0)
        End If
        If GetTextValue(GetUnitPrice(Me)) = 0 Then
            ShowAlert(GetResourceString(17948), 1, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End If
    End Sub

    ''' <summary>
    ''' In action states 21 and 31, a payment date earlier than the voucher date raises an alert and
    ''' puts focus back on the payment date; the date itself is left unchanged.
    ''' </summary>
    Private Sub ValidateRowSelection(ByVal sender As Object, ByVal e As CancelEventArgs)
        If (GetActionState(Me) <> 21) And (GetActionState(Me) <> 31) Then
            Exit Sub
        End If
        If GetTextValue(GetPaymentDate(Me)) < GetTextValue(GetVoucherDate(Me)) Then
            ShowAlert(GetResourceString(18000), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            FocusControl(GetPaymentDate(Me))
        End If
    End Sub

    ''' <summary>
    ''' Unlike the two validators above, this one runs in every action state. An interest rate above
    ''' 100 is clamped, so 150 becomes 100 with an alert, and an empty rate becomes 0.
    ''' </summary>
    Private Sub ValidateQuantity(ByVal sender As Object, ByVal e As CancelEventArgs)
        If HasValue(GetTextValue(GetInterestRate(Me))) Then
            If CDbl(GetTextValue(GetInterestRate(Me))) > 100 Then
                SetC1TextBoxValue(GetInterestRate(Me), 100)
                ShowAlert(GetResourceString(18142), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            End If
        Else
            SetC1TextBoxValue(GetInterestRate(Me), 0)
        End If
    End Sub

    Private Sub HandleNoOp(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Each time this fires, a non-blank number (after trimming) overwrites the date with today's
    ''' date, so an earlier date is replaced; a blank number clears the date.
    ''' </summary>
    Private Sub UpdateDescription(sender As Object, e As EventArgs)
        If Trim(GetTextBoxText2(GetTkhqNumber(Me))) <> "" Then
            SetC1TextBoxValue(GetTkhqDate(Me), GetToday2())
        Else
            SetC1TextBoxValue(GetTkhqDate(Me), "")
        End If
    End Sub

    ''' <summary>
    ''' Same rule as UpdateDescription, applied to the invoice number and invoice date.
    ''' </summary>
    Private Sub ClearDescription(sender As Object, e As EventArgs)
        If Trim(GetTextBoxText2(GetInvoiceNumber(Me))) <> "" Then
            SetC1TextBoxValue(GetInvoiceDate(Me), GetToday2())
        Else
            SetC1TextBoxValue(GetInvoiceDate(Me), "")
        End If
    End Sub

    Private Sub OnFirstRecordClick(sender As Object, e As EventArgs)
        FocusControl(GetAmountCpPb(Me))
    End Sub

    Private Sub OnPreviousRecordClick(sender As Object, e As EventArgs)
        FocusGrid(GetDebitGrid(Me))
    End Sub

    Private Sub OnNextRecordClick(sender As Object, e As EventArgs)
        FocusGrid(GetGridVat(Me))
    End Sub

    Private Sub OnLastRecordClick(sender As Object, e As EventArgs)
        FocusControl(GetDiscountCk(Me))
    End Sub

    Private Sub ShowReportForm(sender As Object, e As EventArgs)
        ShowFormDialog(GetResourceString(18218) & GetVoucherCode(_voucher), Nothing, False, FormStartPosition.CenterScreen, True)
    End Sub

    ''' <summary>
    ''' Prints the current document, choosing a configured report when one is found and a built-in
    ''' invoice otherwise. Exceptions are logged and not rethrown, and Finally restores the cursor
    ''' on every path, including the early exit.
    ''' </summary>
    Private Sub PrintReport(sender As Object, e As EventArgs)
        Try
            Dim idPs As Integer = GetPsId(_goodsIssue)
            ' An id of 0 means no document is loaded, so there is nothing to print.
            If idPs = 0 Then
                ShowAlert(GetResourceString(18304), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                Exit Sub
            End If
            SetControlCursor(Me, GetWaitCursor())
            ' The setting key is built from the session unit id, the voucher type id and the
            ' identifying member of the clicked button, so each button can map to its own report.
            Dim objReportClass As ReportInfo = CType(GetReportSetting(FormatText(GetSettingKeyFormat(), GetSessionDvId(), GetVoucherTypeId(_voucher), LateGetMember(sender, Nothing, GetResourceString(10302), New Object() {}, Nothing, Nothing, Nothing))), ReportInfo)
            If objReportClass IsNot Nothing Then
                ' A placeholder taken from resource 18390 in the definition path is replaced with
                ' the actual report folder.
                If GetDefinitionFile(objReportClass) <> "" Then
                    SetDefinitionFile(objReportClass, ReplaceText(GetDefinitionFile(objReportClass), GetResourceString(18390), GetReportFolder()))
                End If
                If GetReportSource(objReportClass) <> "" Then
                    ' The main report source and the sub-report source each get the document id as
                    ' their single parameter, and only when that source is configured.
                    objReportClass.ReportSourceParameterList = New List(Of DbParameter) From {New DbParameter(CStr(GetResourceString(18416)), idPs, False)}
                End If
                If GetReportSourceSub(objReportClass) <> "" Then
                    objReportClass.ReportSourceSubParameterList = New List(Of DbParameter) From {New DbParameter(CStr(GetResourceString(18416)), idPs, False)}
                End If
                PrintVoucher(objReportClass, True)
            ElseIf LateGetMember(sender, Nothing, GetResourceString(10302), New Object() {}, Nothing, Nothing, Nothing) = GetItemName(GetPrintButton(Me)) Then
                PrintSalesInvoice(GetPsId(_goodsIssue), GetVoucherCode(_voucher), GetIsTienNt(GetPaymentTermCombo(Me)), ToUpperText(GetVoucherTypeName2(_voucher)), True, CDec(GetTextValue(GetDebtAmount(Me))), CDec(GetTextValue(GetOtherExpense(Me))), CDec(GetTextValue(GetAdvance(Me))))
            Else
                PrintCustomInvoice(idPs, GetIsTienNt(GetPaymentTermCombo(Me)), True)
            End If
        Catch ex As Exception
            LogError(GetMemberName(System.Reflection.MethodBase.GetCurrentMethod()), ex)
        Finally
            SetCursor(GetDefaultCursor())
        End Try
    End Sub

    Private Sub OpenEditor(sender As Object, e As EventArgs)
        If Not IsFormBusy(Me) Then
            swichDIEN_GIAI_CT_Editor(CBool(LateGetMember(sender, Nothing, GetResourceString(1264), New Object() {}, Nothing, Nothing, Nothing)))
        End If
    End Sub

    ''' <summary>
    ''' Fills the debt box with the customer's balance as of the voucher date. The customer id comes
    ''' from the tag of the customer code box, and a missing id counts as 0.
    ''' </summary>
    Public Sub calculateCongNo()
        Dim idKhachHang As Integer
        Dim tongCongNo As Decimal
        idKhachHang = CInt(GetDataValue(GetTextBoxTag(GetCustomerCode(Me)), 0))

        If idKhachHang = 0 Then
            SetC1TextBoxValue(GetDebtAmount(Me), 0)
            Exit Sub
        End If

        SetControlCursor(Me, GetWaitCursor())
        ' With no voucher date, the cursor is restored and the debt box keeps its previous value.
        If IsTextValueNull(GetVoucherDate(Me)) Then
            SetControlCursor(Me, GetDefaultCursor())
            Exit Sub
        End If

        ' From the opening account report's result table, the entry whose key is the string form
        ' of eLaySoDu value 1 is taken as the total debt.
        tongCongNo = CDec(GetHashtableValue(GetOpeningAccountReport(GetResourceString(18432), CDate(GetTextValue(GetVoucherDate(Me))), 0, idKhachHang, 0, 0, 0, 0, 0, 0, 0, 0), CType(1, eLaySoDu).ToString()))
        SetC1TextBoxValue(GetDebtAmount(Me), tongCongNo)
        SetControlCursor(Me, GetDefaultCursor())
    End Sub

    Private Sub LoadVoucherData(sender As Object, e As EventArgs)
        If GetPsId(_goodsIssue) = 0 Then Exit Sub

        ' The id is saved and state 22 is set before loading, so UpdateButtonStates reads whatever
        ' state is left once loading finishes.
        SaveId(GetVoucherTypeId(_voucher), GetPsId(_goodsIssue))
        SetActionState(Me, 22)
        loadChungTu(GetPsId(_goodsIssue))
        UpdateButtonStates(GetActionState(Me))
    End Sub

    Private Sub SaveTransaction(sender As Object, e As EventArgs)
        ' With no second document type configured, no reference transaction can be built.
        If m_ID_LOAI_CT2 = 0 Then
            ShowMessage(GetNoPermissionMessage() & GetResourceString(18442), MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", CType(1, eDefaultButton))
            Exit Sub
        End If

        RestoreFormState()

        Dim transRef As New TransactionRef()
        SetTransCommand(transRef, 51)
        SetTransId(transRef, 0)
        SetTransDocumentType(transRef, m_ID_LOAI_CT2)
        SetRefTransId(transRef, GetPsId(_goodsIssue))
        SetRefTransCode(transRef, GetDocumentNumber(_goodsIssue))
        SetRefTransDocumentType(transRef, GetTransTypeId(_goodsIssue))
        ' The reference type starts at 32 and becomes 160 (32 + 128) when the document carries a
        ' nonzero VAT amount.
        SetRefTransType(transRef, 32)
        SetNote(transRef, FormatText(GetResourceString(18488), GetDocumentNumber(_goodsIssue), GetDocumentDate(_goodsIssue).ToShortDateString()))

        If GetVatAmount(_goodsIssue) <> 0D Then
            SetRefTransType(transRef, GetRefTransType(transRef) + 128)
        End If

        ShowReferenceTransaction(transRef, Me)
    End Sub

    Private Sub NavigateRecords(sender As Object, e As EventArgs)
        Dim oldRow As Integer
        Dim buttonName As String

        oldRow = _currentRow
        ' An empty index table leaves the current row unchanged.
        If GetRowCount2(GetTableRows(m_dtINDEX)) <= 0 Then Exit Sub

        buttonName = CStr(LateGetMember(sender, Nothing, GetResourceString(10302), New Object() {}, Nothing, Nothing, Nothing))
        If buttonName = GetItemName(GetMoveFirstButton(Me)) Then
            _currentRow = 0
        ElseIf buttonName = GetItemName(GetMovePreviousButton(Me)) Then
            If _currentRow > 0 Then
                _currentRow -= 1
            End If
        ElseIf buttonName = GetItemName(GetMoveNextButton(Me)) Then
            ' Next and Previous stop at the table bounds: in a 5-row table, Next from row 4 leaves
            ' the row at 4, and the handler then exits without reloading.
            If _currentRow < GetRowCount2(GetTableRows(m_dtINDEX)) - 1 Then
                _currentRow += 1
            End If
        ElseIf buttonName = GetItemName(GetMoveLastButton(Me)) Then
            _currentRow = GetRowCount2(GetTableRows(m_dtINDEX)) - 1
        End If

        If _currentRow = oldRow Then Exit Sub

        If _currentRow < 0 Then
            m_ID_PS = 0
        Else
            ' The document id is read from the index row's column named by resource 14010 and then
            ' loaded.
            m_ID_PS = CLng(GetRowField(GetRowAt(GetTableRows(m_dtINDEX), _currentRow), GetResourceString(14010)))
        End If
        loadChungTu(CInt(m_ID_PS))
    End Sub
#End Region

End Class
