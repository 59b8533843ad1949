Imports TELDARA.Dictionary

Partial Public Class NhapKhoForm
    Inherits TELDARA.CoreLib.FormBase16

#Region "Cac Ham Ngoai Tuyen"

    ''' <summary>
    ''' When ID_PS is 0, the id comes from the current transaction. If that id is also 0, the
    ''' transaction is treated as new and reset to defaults.
    ''' </summary>
    Public Sub clsPSTH_Load(Optional ByVal ID_PS As Integer = 0)
        If ID_PS = 0 Then
            ID_PS = GetTransactionId(_goodsTransaction)
        End If

        If ID_PS = 0 Then
            ResetGoodsTransactionValues(_goodsTransaction)
            SetVoucherNo(_goodsTransaction, GenerateAutoCode(ToStringValue(GetFormDefaultValue(Me, LookupText(11348), "")), ToCharValue(GetSeparator(_voucher)), GetIncPos(_voucher)))
            SetVoucherDate2(_goodsTransaction, GetToday().Date)
            SetDescription(_goodsTransaction, GetVoucherTypeDescription(_voucher))
        Else
            LoadGoodsTransactionMain(_goodsTransaction, ID_PS)
        End If

        SetIsBusy(Me, True)
        Try

        ' Currency is chosen in this order: the stored payment id, then the LookupText match when
        ' m_TienNT is set, then the default currency id.
        If GetPaymentId(_goodsTransaction) > 0 Then
            SetComboSelectedValue(GetTrangThaiComboBox(Me), GetPaymentId(_goodsTransaction))
        ElseIf m_TienNT Then
            SetComboSelectedIndex(GetTrangThaiComboBox(Me), FindComboItem(GetTrangThaiComboBox(Me), LookupText(10292), 0, LookupText(3430)))
        Else
            SetComboSelectedValue(GetTrangThaiComboBox(Me), GetCurrencyId())
        End If

        ' If nothing matched, the first entry is selected, so the index stays below 0 only when
        ' the combo has no items.
        If GetComboSelectedIndex(GetTrangThaiComboBox(Me)) < 0 Then
            SetComboSelectedIndex(GetTrangThaiComboBox(Me), 0)
        End If

        ' The tag records whether the selected currency is domestic. With no item selected, a rate
        ' of 1 and a domestic currency are assumed.
        If GetComboSelectedIndex(GetTrangThaiComboBox(Me)) >= 0 Then
            SetTextBoxValue(GetNhapTyGiaEdit(Me), GetExchangeRate(GetTrangThaiComboBox(Me)))
            SetControlTag(GetTrangThaiComboBox(Me), IsDomesticCurrency(GetTrangThaiComboBox(Me)))
        Else
            SetTextBoxValue(GetNhapTyGiaEdit(Me), 1)
            SetControlTag(GetTrangThaiComboBox(Me), True)
        End If

        ' A stored rate overrides the combo's rate. A stored zero keeps the combo's rate.
        If CompareDecimals(GetTransactionExchangeRate(_goodsTransaction), Decimal.Zero) = 0 Then
            ' For example, a stored rate of 0 with an item selected keeps the combo's rate. With
            ' no item selected, the rate is set to 1.
            If GetComboSelectedIndex(GetTrangThaiComboBox(Me)) < 0 Then SetTextBoxValue(GetNhapTyGiaEdit(Me), 1)
        Else
            SetTextBoxValue(GetNhapTyGiaEdit(Me), GetTransactionExchangeRate(_goodsTransaction))
        End If

        ' m_TienNT is recomputed from the final selection, so the ElseIf branch of the next load
        ' sees this load's currency.
        m_TienNT = IsForeignCurrency(GetTrangThaiComboBox(Me))

        SetTextBoxValue(GetSoPhieuEdit(Me), GetReceiptNo(_goodsTransaction))
        SetTextBoxValue(GetNgayPhieuPicker(Me), GetReceiptDate(_goodsTransaction))
        SetTextBoxValue(GetSoCtBox(Me), GetVoucherNo(_goodsTransaction))
        SetTextBoxValue(GetHopDongIdSelector(Me), GetContractNo(_goodsTransaction))
        SetTextBoxValue(GetOngBaBox(Me), GetContactName(_goodsTransaction))
        SetTextBoxValue(GetDiaChiTextBox(Me), GetAddress(_goodsTransaction))
        SetTextBoxValue(GetMsThueTextBox(Me), GetTaxCode(_goodsTransaction))
        SetTextBoxValue(GetDienGiaiBox(Me), GetTransactionDescription(_goodsTransaction))
        SetTextBoxValue(GetDienGiaiPxkTextBox(Me), GetIssueDescription(_goodsTransaction))
        SetTextBoxValue(GetNgayCtPicker(Me), GetVoucherDate(_goodsTransaction))

        ' An empty rate box is reset to 1, so a rate is present after loading.
        If IsDataEmpty(GetRawValue(GetTextBoxValue(GetNhapTyGiaEdit(Me)))) Then
            SetTextBoxValue(GetNhapTyGiaEdit(Me), 1)
        End If

        SetTextBoxValue(GetSoCtGocTextBox(Me), GetOriginalVoucherNo(_goodsTransaction))
        ' For the warehouse and the partner, the Tag holds the id and the Text holds the code.
        SetTextBoxTag(GetKhoBox(Me), GetWarehouseId(_goodsTransaction))
        SetTextBoxValue(GetKhoBox(Me), GetWarehouseCode(_goodsTransaction))
        SetTextBoxValue(GetTenKhoBox(Me), GetWarehouseName(_goodsTransaction))
        SetTextBoxTag(GetMaDtBox(Me), GetPartnerId(_goodsTransaction))
        SetTextBoxValue(GetMaDtBox(Me), GetPartnerCode(_goodsTransaction))
        SetTextBoxValue(GetTenDtBox(Me), GetPartnerName(_goodsTransaction))

        ' A zero id clears both the text and the tag. A nonzero id is resolved by MapDbValues into
        ' the edit box; the promotion and reference blocks below follow the same pattern.
        If GetProductId(_goodsTransaction) = 0 Then
            SetTextBoxValue(GetMaSpEdit(Me), "")
            SetTextBoxTag(GetMaSpEdit(Me), 0)
        Else
            MapDbValues(LookupText(14832), LookupText(10130), GetProductId(_goodsTransaction), GetMaSpEdit(Me), LookupText(12306), LookupText(10130), Nothing)
        End If

        If GetPromotionId(_goodsTransaction) = 0 Then
            SetTextBoxValue(GetKhuyenMaiBox(Me), "")
            SetTextBoxTag(GetKhuyenMaiBox(Me), 0)
        Else
            MapDbValues(LookupText(15118), LookupText(10856), GetPromotionId(_goodsTransaction), GetKhuyenMaiBox(Me), LookupText(414), LookupText(10856), Nothing)
        End If

        If GetVoucherRefId(_goodsTransaction) = 0 Then
            SetTextBoxValue(GetMaVvEdit(Me), "")
            SetTextBoxTag(GetMaVvEdit(Me), 0)
        Else
            MapDbValues(LookupText(15378), LookupText(10902), GetVoucherRefId(_goodsTransaction), GetMaVvEdit(Me), LookupText(540), LookupText(10902), Nothing)
        End If

        ' TransactionId is updated only for a nonzero id, so a new transaction leaves its previous
        ' value unchanged.
        If GetTransactionId(_goodsTransaction) <> 0 Then
            TransactionId = GetTransactionId(_goodsTransaction)
        End If

        Finally
        ' Runs in Finally, so the form is not left busy after an exception.
        SetIsBusy(Me, False)
        End Try
    End Sub

#End Region
End Class
