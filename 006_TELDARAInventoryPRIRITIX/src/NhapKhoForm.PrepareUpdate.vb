' Before an update, pushes header values from _goodsTransaction and _voucher down into the form's
' line data. It first ends the pending binding edit on MasterTable, then walks every grid row past
' the fixed rows and skips new rows. Each such row gets the import flag, any nonzero transaction
' IDs, and the debit/credit account code and ID pairs of every voucher tab whose gate and flag are
' set. It then does the same for DetailTable under the Cp tab and ItemTable under the Vat tab,
' ending each table's binding edit first and skipping rows in the Deleted state.
Imports TELDARA.CoreSystem
Imports TELDARA.Dictionary
Imports TELDARA.Extensions
Imports TELDARA.CoreLib
Imports TELDARA.Resources

Partial Public Class NhapKhoForm
    Inherits FormBase16

    ''' <summary>
    ''' Used here only to find the binding manager whose pending edit is ended before the grid rows
    ''' are read and written.
    ''' </summary>
    Private MasterTable As DataTable

    Public Sub PrepairUpdateSub()
        EndBindingEdit(GetBindingManager(GetBindingContext(Me), MasterTable))

        ' Starts after the grid's fixed rows, so only data rows are touched; if the grid holds
        ' only fixed rows, the loop body never runs.
        For row As Integer = GetGridFixedRowCount(GetGridRows(GetCtGrid(Me))) To GetRowCount(GetGridRows(GetCtGrid(Me))) - 1
            ' Rows flagged as new receive none of the header values.
            If IsNewRow(GetRowAt2(GetGridRows(GetCtGrid(Me)), row)) Then Continue For

            ' The import flag is the one header value written to every row with no condition.
            SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(16276), GetIsImport(_goodsTransaction))

            ' `Or` evaluates both sides, so GetPartnerId is always called. The partner is written
            ' when the access flag is on, even if it is 0; otherwise only a nonzero ID is written.
            ' Example: flag off and partner 0 leaves the row's partner field unchanged.
            If _hasAccessRightH Or GetPartnerId(_goodsTransaction) <> 0 Then
                SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(10764), GetPartnerId(_goodsTransaction))
            End If
            ' From here to the receipt ID, 0 means "not set on the header", so the row keeps its
            ' own value rather than being overwritten with 0.
            If GetProductId(_goodsTransaction) <> 0 Then
                SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(10810), GetProductId(_goodsTransaction))
            End If
            If GetWarehouseId(_goodsTransaction) <> 0 Then
                SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(13128), GetWarehouseId(_goodsTransaction))
            End If
            If GetReceivingWarehouseId(_goodsTransaction) <> 0 Then
                SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(16288), GetReceivingWarehouseId(_goodsTransaction))
            End If
            If GetPromotionId(_goodsTransaction) <> 0 Then
                SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(10856), GetPromotionId(_goodsTransaction))
            End If
            If GetVoucherRefId(_goodsTransaction) <> 0 Then
                SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(10902), GetVoucherRefId(_goodsTransaction))
            End If
            If GetReceiptId(_goodsTransaction) <> 0 Then
                SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(16314), GetReceiptId(_goodsTransaction))
            End If

            ' The Dk1Tab gate covers the type-4 copy and both the Dk1 and Dk2 account pairs, so
            ' Dk2 accounts are never written when Dk1Tab is off.
            If GetDk1Tab(_voucher) Then
                ' For voucher type 4, two fields are copied within the same row from other columns
                ' of that row, not from the header. Each row therefore keeps its own values.
                If GetVoucherTypeId2(_voucher) = 4 Then
                    SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(11822), GetRawValue(GetRowValue(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(11886))))
                    SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(11852), GetRawValue(GetRowValue(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(11912))))
                End If
                ' Account code and account ID are always written as a pair, keeping the two fields
                ' of each side consistent.
                If GetDk1Tdk(_voucher) Then
                    SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(10364), GetDk1DebitAccountCode(_voucher))
                    SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(10572), GetDk1DebitAccountId(_voucher))
                    SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(10384), GetDk1CreditAccountCode(_voucher))
                    SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(10614), GetDk1CreditAccountId(_voucher))
                End If
                If GetDk2Tdk(_voucher) Then
                    SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(10404), GetDk2DebitAccountCode(_voucher))
                    SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(10654), GetDk2DebitAccountId(_voucher))
                    SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(10426), GetDk2CreditAccountCode(_voucher))
                    SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(10700), GetDk2CreditAccountId(_voucher))
                End If
            End If

            ' `AndAlso` reads the Ck flag only when the Ck tab is enabled. The Gg, Tnk and Tdb
            ' blocks below follow the same gate-then-flag pattern, each writing its own four
            ' columns.
            If IsCkTabEnabled(_voucher) AndAlso GetCkTdk(_voucher) Then
                SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(12970), GetCkDebitAccountCode(_voucher))
                SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(12996), GetCkDebitAccountId(_voucher))
                SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(13022), GetCkCreditAccountCode(_voucher))
                SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(13048), GetCkCreditAccountId(_voucher))
            End If

            If IsGgTabEnabled(_voucher) AndAlso GetGgTdk(_voucher) Then
                SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(30332), GetGgDebitAccountCode(_voucher))
                SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(30358), GetGgDebitAccountId(_voucher))
                SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(30384), GetGgCreditAccountCode(_voucher))
                SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(30410), GetGgCreditAccountId(_voucher))
            End If

            If IsTnkTabEnabled(_voucher) AndAlso GetTnkTdkFlag(_voucher) Then
                SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(30436), GetTnkDebitAccountCode(_voucher))
                SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(30464), GetTnkDebitAccountId(_voucher))
                SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(30492), GetTnkCreditAccountCode(_voucher))
                SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(30520), GetTnkCreditAccountId(_voucher))
            End If

            If IsTdbTabEnabled(_voucher) AndAlso GetTdbTdkFlag(_voucher) Then
                SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(30548), GetTdbDebitAccountCode(_voucher))
                SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(30576), GetTdbDebitAccountId(_voucher))
                SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(30604), GetTdbCreditAccountCode(_voucher))
                SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), row), LookupText(30632), GetTdbCreditAccountId(_voucher))
            End If
        Next

        ' The Cp binding edit is ended whenever the tab is enabled, even if the flag below is off.
        If IsCpTabEnabled(_voucher) Then
            EndBindingEdit(GetBindingManager(GetBindingContext(Me), DetailTable))
            If GetCpTdkFlag(_voucher) Then
                ' Rows.Count still includes rows marked Deleted until changes are accepted. Those
                ' rows stay in the index range and must be skipped explicitly.
                For detailIndex As Integer = 0 To GetRowCount2(GetRows(DetailTable)) - 1
                    ' Writing a field of a Deleted DataRow throws, so such rows are passed over.
                    If GetDataRowState(GetRowAt(GetRows(DetailTable), detailIndex)) = DataRowState.Deleted Then Continue For

                    ' These rows take the same four column keys used for the Dk1 pair on the grid,
                    ' but filled from the Cp accounts.
                    SetRowValue(GetRowAt(GetRows(DetailTable), detailIndex), LookupText(10364), GetCpDebitAccountCode(_voucher))
                    SetRowValue(GetRowAt(GetRows(DetailTable), detailIndex), LookupText(10572), GetCpDebitAccountId(_voucher))
                    SetRowValue(GetRowAt(GetRows(DetailTable), detailIndex), LookupText(10384), GetCpCreditAccountCode(_voucher))
                    SetRowValue(GetRowAt(GetRows(DetailTable), detailIndex), LookupText(10614), GetCpCreditAccountId(_voucher))
                Next
            End If
        End If

        ' The Vat binding edit is likewise ended whenever the tab is enabled, independent of the
        ' Vat flag.
        If IsVatTabEnabled(_voucher) Then
            EndBindingEdit(GetBindingManager(GetBindingContext(Me), ItemTable))
            If GetVatTdkFlag(_voucher) Then
                For itemIndex As Integer = 0 To GetRowCount2(GetRows(ItemTable)) - 1
                    If GetDataRowState(GetRowAt(GetRows(ItemTable), itemIndex)) = DataRowState.Deleted Then Continue For

                    ' Besides the debit/credit pair, Vat rows also receive the VAT group ID and
                    ' code, again written together.
                    SetRowValue(GetRowAt(GetRows(ItemTable), itemIndex), LookupText(11016), GetVatGroupId(_voucher))
                    SetRowValue(GetRowAt(GetRows(ItemTable), itemIndex), LookupText(10990), GetVatGroupCode(_voucher))
                    SetRowValue(GetRowAt(GetRows(ItemTable), itemIndex), LookupText(10364), GetVatDebitAccountCode(_voucher))
                    SetRowValue(GetRowAt(GetRows(ItemTable), itemIndex), LookupText(10572), GetVatDebitAccountId(_voucher))
                    SetRowValue(GetRowAt(GetRows(ItemTable), itemIndex), LookupText(10384), GetVatCreditAccountCode(_voucher))
                    SetRowValue(GetRowAt(GetRows(ItemTable), itemIndex), LookupText(10614), GetVatCreditAccountId(_voucher))
                Next
            End If
        End If
    End Sub

End Class
