' Moves values between the form's controls and two record objects, `_goodsIssue` and
' `_goodsIssueDetail`, and prepares the form's defaults. `RestoreFormState` fills `_goodsIssue`
' from header boxes, lookup tags, sums over `GoodsDetailTable` and one row of the subtotal grid,
' then sets several fields to fixed values. `ApplySubFormState` and `m_clsPSHH_CT2_show` copy the
' same five detail fields in opposite directions. `InitDefaultValue` fills defaults only in action
' state 21, and in every state it refreshes `m_TienNT` from the payment-term combo.
' `BindTTINHCombo` caches the city table, and `deletePSXUAT` removes matching rows from
' `_costDetailTable`.
Imports TELDARA.Controls

Partial Public Class BanHangForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Copies the form's current contents into `_goodsIssue`; it does not write to the form.
    ''' </summary>
    Private Sub RestoreFormState()
        Dim e As Integer
        SetTransTypeId(_goodsIssue, GetVoucherTypeId(_voucher))
        ' An empty voucher-date box is stored as `Date.MinValue`. `IIf` evaluates both branches,
        ' so `GetTextValue` is called even when the box is null.
        SetVoucherDateValue(_goodsIssue, ToDateValue(IIf(IsTextValueNull(GetVoucherDate(Me)), Date.MinValue, GetTextValue(GetVoucherDate(Me)))))
        ' Lookup ids are read from each code box's `Tag`, with 0 passed as the fallback to
        ' `GetDataValue`.
        SetCustomerId(_goodsIssue, ToIntegerValue(GetDataValue(GetTextBoxTag(GetCustomerCode(Me)), 0)))
        SetWarehouseId(_goodsIssue, ToIntegerValue(GetDataValue(GetTextBoxTag(GetWarehouseCode(Me)), 0)))
        SetPromotionId(_goodsIssue, ToIntegerValue(GetDataValue(GetTextBoxTag(GetPromotionCode(Me)), 0)))
        SetVvId(_goodsIssue, ToIntegerValue(GetDataValue(GetTextBoxTag(GetVvCode(Me)), 0)))
        SetSalutation(_goodsIssue, GetTextBoxText2(GetSalutation(Me)))
        SetAddress(_goodsIssue, GetTextBoxText2(GetAddress(Me)))
        SetTaxCode(_goodsIssue, GetTextBoxText2(GetTaxCode(Me)))
        SetDescription(_goodsIssue, GetTextBoxText2(GetDescription(Me)))
        SetVoucherNumber(_goodsIssue, GetTextBoxText2(GetVoucherNumber(Me)))
        SetContractNo(_goodsIssue, GetTextBoxText2(GetContractNo(Me)))
        ' `e` is the subtotal grid's fixed-row count, used below as the row index. With one fixed
        ' row, `e` = 1 reads the first row after the fixed rows.
        e = GetFixedRowCount(GetFlexGridRows(GetSubtotalGrid(Me)))
        ' Both sums evaluate an expression over `GoodsDetailTable`, and both pass the same second
        ' resource string.
        SetDetailSum1(_goodsIssue, ToDecimalValue(GetDataValue(ComputeExpression(GoodsDetailTable, GetResourceString(16074), GetResourceString(15650)), 0)))
        SetDetailSum2(_goodsIssue, ToDecimalValue(GetDataValue(ComputeExpression(GoodsDetailTable, GetResourceString(16102), GetResourceString(15650)), 0)))
        SetSubtotal1(_goodsIssue, ToDecimalValue(GetDataValue(GetGridCellValue(GetSubtotalGrid(Me), e, GetResourceString(15734)), 0)))
        SetSubtotal2(_goodsIssue, ToDecimalValue(GetDataValue(GetGridCellValue(GetSubtotalGrid(Me), e, GetResourceString(15776)), 0)))
        SetSubtotal3(_goodsIssue, ToDecimalValue(GetDataValue(GetGridCellValue(GetSubtotalGrid(Me), e, GetResourceString(11912)), 0)))
        SetSubtotal4(_goodsIssue, ToDecimalValue(GetDataValue(GetGridCellValue(GetSubtotalGrid(Me), e, GetResourceString(11678)), 0)))
        SetSubtotal5(_goodsIssue, ToDecimalValue(GetDataValue(GetGridCellValue(GetSubtotalGrid(Me), e, GetResourceString(11100)), 0)))
        SetSubtotal6(_goodsIssue, ToDecimalValue(GetDataValue(GetGridCellValue(GetSubtotalGrid(Me), e, GetResourceString(12786)), 0)))
        SetSubtotal7(_goodsIssue, ToDecimalValue(GetDataValue(GetGridCellValue(GetSubtotalGrid(Me), e, GetResourceString(12668)), 0)))
        SetSubtotal8(_goodsIssue, ToDecimalValue(GetDataValue(GetGridCellValue(GetSubtotalGrid(Me), e, GetResourceString(12686)), 0)))
        SetSubtotal9(_goodsIssue, ToDecimalValue(GetDataValue(GetGridCellValue(GetSubtotalGrid(Me), e, GetResourceString(11958)), 0)))
        SetSubtotal10(_goodsIssue, ToDecimalValue(GetDataValue(GetGridCellValue(GetSubtotalGrid(Me), e, GetResourceString(12710)), 0)))
        ' The unit price is written only when the box is not DBNull; otherwise `_goodsIssue` keeps
        ' its earlier value.
        If Not IsDbNull(GetTextValue(GetUnitPrice(Me))) Then
            SetUnitPrice(_goodsIssue, ToDecimalValue(GetTextValue(GetUnitPrice(Me))))
        End If
        ' `And` evaluates both sides. A payment term is stored only when an item is selected and
        ' its value passes `IsValidValue`; otherwise the id is 0.
        If GetSelectedIndex(GetPaymentTermCombo(Me)) >= 0 And IsValidValue(GetSelectedValue(GetPaymentTermCombo(Me))) Then
            SetPaymentTermId(_goodsIssue, ToIntegerValue(GetSelectedValue(GetPaymentTermCombo(Me))))
        Else
            SetPaymentTermId(_goodsIssue, 0)
        End If
        ' The pricing method uses `GetComboValue` with no validity check, and only a selected
        ' index is required.
        If GetSelectedIndex(GetPricingMethodCombo(Me)) >= 0 Then
            SetPricingMethodId(_goodsIssue, ToIntegerValue(GetComboValue(GetPricingMethodCombo(Me))))
        Else
            SetPricingMethodId(_goodsIssue, 0)
        End If
        ' These four fields ignore the form and always receive the same constants.
        SetDueDate(_goodsIssue, Date.MinValue)
        SetExtraAmount(_goodsIssue, Decimal.Zero)
        SetPostedFlag(_goodsIssue, True)
        SetStatusId(_goodsIssue, 0)
        ' Voucher kinds 16 and 2 mark the record as a return. For example, kind 2 gives True and
        ' kind 5 gives False.
        If GetVoucherKindId(_voucher) = 16 Or GetVoucherKindId(_voucher) = 2 Then
            SetReturnFlag(_goodsIssue, True)
        Else
            SetReturnFlag(_goodsIssue, False)
        End If
        SetAttachment(_goodsIssue, GetLinkText(GetAttachmentLink(Me)))
    End Sub

    ''' <summary>
    ''' Shows the named debit-grid column when `_ON` is True and hides it when `_ON` is False.
    ''' </summary>
    Public Sub swichDIEN_GIAI_CT_Editor(ByVal _ON As Boolean)
        SetRowColVisible(GetColumnByName(GetGridCols(GetDebitGrid(Me)), GetResourceString(10948)), _ON)
    End Sub

    Public Sub InitDefaultValue()
        If GetActionState(Me) = 21 Then
            ' The voucher number is built from the voucher's symbol with "/" as the separator.
            SetC1TextBoxValue(GetVoucherNumber(Me), BuildVoucherNumber(GetVoucherSymbol(_voucher), "", "/"c, 0, True))
            SetC1TextBoxValue(GetVoucherDate(Me), GetToday().Date)
            ' `m_TienNT` still holds the value set at the end of the previous call, so this branch
            ' follows the combo's earlier state.
            If m_TienNT Then
                SetControlTabStop(GetUnitPrice(Me), True)
                SelectComboItem(GetPaymentTermCombo(Me), GetResourceString(10292), GetResourceString(3430))
                ' If no item matched, the first combo item is selected.
                If GetSelectedIndex(GetPaymentTermCombo(Me)) < 0 Then
                    SetSelectedIndex(GetPaymentTermCombo(Me), 0)
                End If
            Else
                SetControlTabStop(GetUnitPrice(Me), False)
                ' Tries to select the current currency id. If nothing matches, an alert is shown
                ' and the combo stays unselected.
                SetComboSelectedValue(GetPaymentTermCombo(Me), GetCurrencyId())
                If GetSelectedIndex(GetPaymentTermCombo(Me)) < 0 Then
                    ShowAlert(GetResourceString(16136), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                End If
            End If
            ' The rate taken from the combo goes into the unit-price box in both branches.
            SetC1TextBoxValue(GetUnitPrice(Me), GetExchangeRate(GetPaymentTermCombo(Me)))
        End If
        ' Runs in every action state, so the next call's branch depends on the combo as it stands
        ' now.
        m_TienNT = GetIsTienNt(GetPaymentTermCombo(Me))
    End Sub

    Public Sub m_clsPSHH_CT2_show()
        ' Links the detail record to `_goodsIssue`'s id before its five fields are shown in the
        ' form.
        SetDetailPsId(_goodsIssueDetail, GetPsId(_goodsIssue))
        SetC1TextBoxValue(GetTkhqNumber(Me), GetDetailTkhqNumber(_goodsIssueDetail))
        SetC1TextBoxValue(GetInvoiceNumber(Me), GetDetailInvoiceNumber(_goodsIssueDetail))
        SetC1TextBoxValue(GetTkhqDate(Me), GetDetailTkhqDate(_goodsIssueDetail))
        SetC1TextBoxValue(GetInvoiceDate(Me), GetDetailInvoiceDate(_goodsIssueDetail))
        SetC1TextBoxValue(GetTkhqValue(Me), GetDetailTkhqValue(_goodsIssueDetail))
    End Sub

    ''' <summary>
    ''' Clears two flags and four ids, then reads five fields from the form. The id set in
    ''' `m_clsPSHH_CT2_show` is left untouched.
    ''' </summary>
    Private Sub ApplySubFormState()
        SetDetailFlag1(_goodsIssueDetail, False)
        SetDetailFlag2(_goodsIssueDetail, False)
        SetDetailId1(_goodsIssueDetail, 0)
        SetDetailId2(_goodsIssueDetail, 0)
        SetDetailId3(_goodsIssueDetail, 0)
        SetDetailId4(_goodsIssueDetail, 0)
        SetDetailInvoiceNumber(_goodsIssueDetail, GetTextBoxText2(GetInvoiceNumber(Me)))
        SetDetailTkhqDate(_goodsIssueDetail, ToDateValue(GetTextValue(GetTkhqDate(Me))))
        SetDetailInvoiceDate(_goodsIssueDetail, ToDateValue(GetTextValue(GetInvoiceDate(Me))))
        SetDetailTkhqNumber(_goodsIssueDetail, GetTextBoxText2(GetTkhqNumber(Me)))
        SetDetailTkhqValue(_goodsIssueDetail, ToDecimalValue(GetTextValue(GetTkhqValue(Me))))
    End Sub

    Private Sub BindTTINHCombo()
        ' The city table is loaded once and reused on later calls. If it has no rows, the combo is
        ' left unbound.
        If m_dtTTINH Is Nothing Then
            m_dtTTINH = GetCityTable(_city)
        End If
        If GetRowCount2(GetTableRows(m_dtTTINH)) > 0 Then
            SetComboValueMember(GetProvinceCombo(Me), GetResourceString(16206))
            CType(GetProvinceCombo(Me), ComboListControl).SetupDataSource(m_dtTTINH, GetResourceString(16224), GetResourceString(16206))
            ' Index -1 leaves no province preselected, and turning off editing limits entry to
            ' list items.
            SetSelectedIndex(GetProvinceCombo(Me), -1)
            SetComboEditable(GetProvinceCombo(Me), False)
        End If
    End Sub

    Private Sub NoOpWithIndex(ByVal e As Integer)
    End Sub

    Private Sub NoOpPlaceholder()
    End Sub

    Public Sub deletePSXUAT(ByVal MA_DK As Integer)
        Dim i, j As Integer
        i = GetRowCount2(GetTableRows(_costDetailTable)) - 1
        ' The loop runs from the last row down, so deleting a row does not shift the indices still
        ' to be visited.
        For j = i To 0 Step -1
            If IsEqualCondition(GetRowField(GetRowAt(GetTableRows(_costDetailTable), j), GetResourceString(15590)), MA_DK, False) Then
                DeleteDataRow(GetRowAt(GetTableRows(_costDetailTable), j))
            End If
        Next
        ' Accepts changes once, after every matching row has been deleted, so `_costDetailTable`
        ' is left with no pending changes.
        AcceptTableChanges(_costDetailTable)
    End Sub

End Class
