' Validates the voucher-entry form before it is saved, and switches which edit boxes and grid
' columns can be used. ValidForm checks the voucher number first. It then asks GoodsTransaction to
' check each row of mDataChungTu, ItemTable and, if present, DetailTable, collects every message
' in the shared ErrorText, and writes each row's result code back into that row. The form passes
' only when ErrorText stays empty; otherwise all messages are shown together. SetButtonStates
' combines its Enable flag with the per-tab switches of _voucher to show or hide columns.
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid
Imports TELDARA.Dictionary
Imports TELDARA.CoreSystem
Imports TELDARA.Controls
Partial Public Class NhapKhoForm
    Inherits CoreLib.FormBase16

    ''' <summary>
    ''' Line-item rows checked by ValidForm; each row needs the column named by LookupText(13882),
    ''' which receives that row's result code.
    ''' </summary>
    Private mDataChungTu As DataTable

    Public Function ValidForm() As Boolean
        Dim valid As Boolean, nError As Integer = 0, ErrorDescription As String = ""

        ' ErrorText collects messages from every check below, so it is cleared first; otherwise
        ' messages from an earlier call would keep the form invalid.
        ErrorText = ""
        ' The duplicate-voucher check runs only when a number was entered, so an empty number
        ' gives one message, not two.
        If GetTextBoxText(GetSoCtBox(Me)) = "" Then
            ApplyErrorProvider(GetSoCtBox(Me), GetActiveGrid(Me), LookupText(13182), ErrorIconAlignment.MiddleLeft)
            ErrorText = ErrorText & LookupText(13228)
        ElseIf ExistsVoucher(GoodsTransaction, GetVoucherTypeId(_goodsTransaction), GetVoucherNo(_goodsTransaction), GetVoucherDate(_goodsTransaction), GetTransactionId(_goodsTransaction)) Then
            ApplyErrorProvider(GetSoCtBox(Me), GetActiveGrid(Me), LookupText(13470), ErrorIconAlignment.MiddleLeft)
            ErrorText = ErrorText & LookupText(13526)
        End If

        'Kiểm tra thông tin các vật tư hàng hóa
        Dim from_row As Integer = 0, to_row As Integer = mDataChungTu.Rows.Count - 1
        ' An empty table gives to_row = -1, so the loop body does not run.
        For vr As Integer = from_row To to_row
            ErrorDescription = ""
            nError = GoodsTransaction.IsValidTransN(mDataChungTu.Rows(vr), mDataChungTu, _voucher, ErrorDescription)
            mDataChungTu.Rows(vr)(LookupText(13882)) = nError
            ' Codes 0 and 1 add no message, so a row returning 1 is marked but does not block
            ' saving; a code of 2, for example, appends LookupText(30660) and then that row's
            ' description.
            If nError > 0 AndAlso nError <> 1 Then
                ErrorText = ErrorText & LookupText(30660) & ErrorDescription
            End If
        Next

        'Kiem tra thông tin thue
        from_row = 0 : to_row = ItemTable.Rows.Count - 1
        For vr As Integer = from_row To to_row
            ErrorDescription = ""
            nError = GoodsTransaction.IsValidTransVATn(ItemTable.Rows(vr), ItemTable, ErrorDescription)
            ' Tax rows get their code in the same named column as the line items, and follow the
            ' same 0/1 rule.
            ItemTable.Rows(vr)(LookupText(13882)) = nError
            If nError > 0 AndAlso nError <> 1 Then
                ErrorText = ErrorText & LookupText(30660) & ErrorDescription
            End If
        Next

        If DetailTable IsNot Nothing Then
            'Kiểm tra thông tin phần chi phí
            For rchiphi As Integer = 0 To DetailTable.Rows.Count - 1
                ErrorDescription = ""
                ' The return value of IsValidTransChiPhi is not used; a cost row counts as failing
                ' only when it fills ErrorDescription.
                GoodsTransaction.IsValidTransChiPhi(DetailTable.Rows(rchiphi), DbHelper.GetValue(Of String)(GetRawValue(GetControlTag(GetCpGrid(Me))), ""), ErrorDescription)
                If Not IsTextEmpty(ErrorDescription) Then
                    ErrorText = ErrorText & LookupText(30660) & ErrorDescription
                End If
            Next
        End If

        ' The result depends only on the collected text, so per-row codes stored above do not
        ' change it by themselves.
        If ErrorText = "" Then
            valid = True
        Else
            ShowNotification(LookupText(30670) & ErrorText, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            valid = False
        End If
        Return valid
    End Function

    ''' <summary>
    ''' Each column on the item, tax and other grids is changed only if it exists, but the subtotal
    ''' columns below are used without that check.
    ''' </summary>
    Private Sub SetButtonStates(ByVal Enable As Boolean)
        Dim Enable1 As Boolean

        SetTextEnabled(GetNhapTyGiaEdit(Me), Enable)
        If GetGridColumn(GetGridColumns(GetCtGrid(Me)), LookupText(11678)) IsNot Nothing Then
            SetRowColVisible(GetGridColumn(GetGridColumns(GetCtGrid(Me)), LookupText(11896)), Enable)
            SetRowColVisible(GetGridColumn(GetGridColumns(GetCtGrid(Me)), LookupText(11678)), Enable)
        End If
        If GetGridColumn(GetGridColumns(GetVatGrid(Me)), LookupText(12754)) IsNot Nothing Then
            SetRowColVisible(GetGridColumn(GetGridColumns(GetVatGrid(Me)), LookupText(12754)), Enable)
        End If
        If GetGridColumn(GetGridColumns(GetVatGrid(Me)), LookupText(12786)) IsNot Nothing Then
            SetRowColVisible(GetGridColumn(GetGridColumns(GetVatGrid(Me)), LookupText(12786)), Enable)
        End If
        SetTextEnabled(GetTienTnkNtPbEdit(Me), Enable)
        If GetGridColumn(GetGridColumns(GetTnkGrid(Me)), LookupText(30752)) IsNot Nothing Then
            SetRowColVisible(GetGridColumn(GetGridColumns(GetTnkGrid(Me)), LookupText(30752)), Enable)
        End If
        SetTextEnabled(GetTienTdbNtPbEdit(Me), Enable)
        If GetGridColumn(GetGridColumns(GetTdbGrid(Me)), LookupText(30778)) IsNot Nothing Then
            SetRowColVisible(GetGridColumn(GetGridColumns(GetTdbGrid(Me)), LookupText(30778)), Enable)
        End If

        SetRowColVisible(GetGridColumn(GetGridColumns(GetSubtotalEdit(Me)), LookupText(11678)), Enable)

        Enable1 = IsCpTabEnabled(_voucher)
        ' In each tab pair below, the first column follows the tab switch alone, while the second
        ' also needs Enable; for example, tab on and Enable False shows the first column and hides
        ' the second.
        SetRowColVisible(GetGridColumn(GetGridColumns(GetSubtotalEdit(Me)), LookupText(12686)), Enable1 And Enable)

        Enable1 = IsCkTabEnabled(_voucher)
        SetRowColVisible(GetGridColumn(GetGridColumns(GetSubtotalEdit(Me)), LookupText(11958)), Enable1)
        SetRowColVisible(GetGridColumn(GetGridColumns(GetSubtotalEdit(Me)), LookupText(12710)), Enable1 And Enable)

        Enable1 = IsGgTabEnabled(_voucher)
        SetRowColVisible(GetGridColumn(GetGridColumns(GetSubtotalEdit(Me)), LookupText(29730)), Enable1)
        SetRowColVisible(GetGridColumn(GetGridColumns(GetSubtotalEdit(Me)), LookupText(29776)), Enable1 And Enable)

        Enable1 = IsTnkTabEnabled(_voucher)
        SetRowColVisible(GetGridColumn(GetGridColumns(GetSubtotalEdit(Me)), LookupText(29834)), Enable1)
        SetRowColVisible(GetGridColumn(GetGridColumns(GetSubtotalEdit(Me)), LookupText(29884)), Enable1 And Enable)

        Enable1 = IsTdbTabEnabled(_voucher)
        SetRowColVisible(GetGridColumn(GetGridColumns(GetSubtotalEdit(Me)), LookupText(29946)), Enable1)
        SetRowColVisible(GetGridColumn(GetGridColumns(GetSubtotalEdit(Me)), LookupText(29996)), Enable1 And Enable)

        Enable1 = IsVatTabEnabled(_voucher)
        SetRowColVisible(GetGridColumn(GetGridColumns(GetSubtotalEdit(Me)), LookupText(11100)), Enable1)
        SetRowColVisible(GetGridColumn(GetGridColumns(GetSubtotalEdit(Me)), LookupText(12786)), Enable1 And Enable)

        ' This last subtotal column depends on Enable alone, whatever the tab switches are.
        SetRowColVisible(GetGridColumn(GetGridColumns(GetSubtotalEdit(Me)), LookupText(16038)), Enable)
    End Sub

End Class
