Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Transaction

Partial Public Class BanHangForm
    Inherits FormBase16


    Private Sub LoadFormState()

        'Nhập mới
        If GetActionState(Me) = 21 Or GetActionState(Me) = 22 Or GetActionState(Me) = 51 Then

            ' A new record gets PS id 0, so the later PsId <> 0 checks treat it as not linked to a
            ' PS entry.
            SetCnsrId(_goodsIssue, CreateGuid())
            SetPsId(_goodsIssue, 0)

            'Số chứng từ
            SetIssueDocumentNumber(_goodsIssue, GenerateAutoCode(ToStringValue(GetDefaultSetting(Me, GetResourceString(11348), "")), ToCharValue(GetVoucherPrefix(_voucher)), GetVoucherLength(_voucher)))

            'Ngày chứng từ
            Dim _ngay As Date = GetDocumentDate(_goodsIssue)
            ' A year of 1900 or earlier counts as unset. For example, a default Date value (year
            ' 1) is replaced with today's date, while any later date already on the record is
            ' kept.
            If _ngay.Year > 1900 Then
            Else
                SetIssueDate(_goodsIssue, GetToday().Date)
            End If

            'Diễn giải
            If IsNullOrEmptyValue(GetTransDescription(_goodsIssue)) Then
                SetDescription(_goodsIssue, GetVoucherDescription(_voucher))
            End If

            SetIssueRefType(_goodsIssue, GetRefType(RefInfo))
            SetIssuePosted(_goodsIssue, False)
            SetIssueInvoiceState(_goodsIssue, 0)

        End If

        'Trạng thái
        SetComboValue(GetTransStatusCombo(Me), GetTransStatus(_goodsIssue))

        ' Only the combo shows status 1 here; the record's own status value of 0 is left
        ' unchanged.
        If GetTransStatus(_goodsIssue) = 0 And GetPsId(_goodsIssue) <> 0 Then
            SetComboValue(GetTransStatusCombo(Me), 1)
        End If

        ' A zero PS id is never copied, so an id already held in `RefInfo` is not overwritten with
        ' 0.
        If GetPsId(_goodsIssue) <> 0 Then
            SetRefPsId(RefInfo, GetPsId(_goodsIssue))
        End If

        'Chứng từ tham chiếu
        SetComboValue(GetRefTransTypeComboBox(Me), GetRefTransType(RefInfo))

        ' The reference number is fetched only when an id exists and no number is loaded yet, so a
        ' number already present is not reloaded.
        If GetRefTransId(RefInfo) <> 0 AndAlso IsNullOrEmptyValue(GetRefTransNo(RefInfo)) Then
            LoadRefTransNo(RefInfo, GetRefTransId(RefInfo), GetRefTransType(RefInfo))
        End If

        ' The tag keeps the raw reference number, which may be empty, while the text below falls
        ' back to a resource string when that number is empty.
        SetControlTag2(GetOpenReferenceLink(Me), GetRefTransNo(RefInfo))
        SetLinkLabelText2(GetOpenReferenceLink(Me), ToStringValue(IIfValue(IsNullOrEmptyValue(GetRefTransNo(RefInfo)), GetResourceString(16062), GetRefTransNo(RefInfo))))

        'Hóa đơn
        If GetInvoiceId(RefInfo) <> 0 AndAlso IsNullOrEmptyValue(GetRefInvoiceNo(RefInfo)) Then
            LoadInvoiceNo(RefInfo, GetInvoiceId(RefInfo))
        End If

        SetLinkLabelText2(GetInvoiceNoLink(Me), GetRefInvoiceNo(RefInfo))

        ' Visibility follows the link text just set: an empty invoice number hides both the link
        ' and its status label.
        If IsNullOrEmptyValue(GetControlText(GetInvoiceNoLink(Me))) Then
            SetControlVisible(GetInvoiceNoLink(Me), False)
            SetControlVisible(GetInvoiceStatusLabel(Me), False)
        Else
            SetControlVisible(GetInvoiceNoLink(Me), True)
            SetControlVisible(GetInvoiceStatusLabel(Me), True)
        End If

        'Hóa đơn tham chiếu
        If GetRefInvoiceId(RefInfo) <> 0 AndAlso IsNullOrEmptyValue(GetRefInvoiceRefNo(RefInfo)) Then
            LoadRefInvoiceNo(RefInfo, GetRefInvoiceId(RefInfo))
        End If

        SetLinkLabelText2(GetRefInvoiceNoLink(Me), GetRefInvoiceRefNo(RefInfo))

        ' The referenced invoice uses the same show/hide rule as the invoice link above.
        If IsNullOrEmptyValue(GetControlText(GetRefInvoiceNoLink(Me))) Then
            SetControlVisible(GetRefInvoiceNoLink(Me), False)
            SetControlVisible(GetRefInvoiceStatusLabel(Me), False)
        Else
            SetControlVisible(GetRefInvoiceNoLink(Me), True)
            SetControlVisible(GetRefInvoiceStatusLabel(Me), True)
        End If

        'Loại tiền
        If GetIssueCurrencyId(_goodsIssue) > 0 Then
            SetComboSelectedValue(GetPaymentTermCombo(Me), GetIssueCurrencyId(_goodsIssue))
        ElseIf m_TienNT Then
            SetSelectedIndex(GetPaymentTermCombo(Me), FindRowIndex(GetPaymentTermCombo(Me), GetResourceString(10292), 0, GetResourceString(3430)))
        Else
            SetComboSelectedValue(GetPaymentTermCombo(Me), GetCurrencyId())
        End If

        ' If nothing matched, the first row is taken, so the combo stays negative only when index
        ' 0 could not be selected.
        If GetSelectedIndex(GetPaymentTermCombo(Me)) < 0 Then
            SetSelectedIndex(GetPaymentTermCombo(Me), 0)
        End If

        'Tỷ giá
        If GetSelectedIndex(GetPaymentTermCombo(Me)) < 0 Then
            ' With no currency row, the rate defaults to 1 and the combo tag to True.
            SetC1TextBoxValue(GetUnitPrice(Me), 1)
            SetControlTag2(GetPaymentTermCombo(Me), True)
        Else
            SetC1TextBoxValue(GetUnitPrice(Me), GetSelectedRate(GetPaymentTermCombo(Me)))
            SetControlTag2(GetPaymentTermCombo(Me), GetSelectedFlag(GetPaymentTermCombo(Me)))
        End If

        ' The stored rate replaces whatever rate the combo gave just above. A zero rate keeps
        ' the combo's rate, or 1 when the combo has no selection.
        If GetIssueExchangeRate(_goodsIssue) = 0 Then
            If GetSelectedIndex(GetPaymentTermCombo(Me)) < 0 Then SetC1TextBoxValue(GetUnitPrice(Me), 1)
        Else
            SetC1TextBoxValue(GetUnitPrice(Me), GetIssueExchangeRate(_goodsIssue))
        End If

        ' The flag is refreshed from the currency now selected, ready for the next call.
        m_TienNT = GetIsTienNt(GetPaymentTermCombo(Me))

        'Thông tin chứng từ
        SetC1TextBoxValue(GetVoucherNumber(Me), GetDocumentNumber(_goodsIssue))
        SetC1TextBoxValue(GetContractNo(Me), GetIssueContractNo(_goodsIssue))
        SetC1TextBoxValue(GetSalutation(Me), GetIssueSalutation(_goodsIssue))
        SetC1TextBoxValue(GetAddress(Me), GetIssueAddress(_goodsIssue))
        SetC1TextBoxValue(GetTaxCode(Me), GetIssueTaxCode(_goodsIssue))
        SetC1TextBoxValue(GetDescription(Me), GetTransDescription(_goodsIssue))
        SetC1TextBoxValue(GetNoteText(Me), GetIssueNote(_goodsIssue))
        SetC1TextBoxValue(GetVoucherDate(Me), GetDocumentDate(_goodsIssue))

        'Phương pháp tính giá
        If GetIssuePricingMethod(_goodsIssue) > 0 Then
            SetComboSelectedValue2(GetPricingMethodCombo(Me), GetIssuePricingMethod(_goodsIssue))
        Else
            SetIssuePricingMethod(_goodsIssue, ToIntegerValue(GetSelectedValue(GetPricingMethodCombo(Me))))
        End If

        'Kho
        SetC1TextBoxTag(GetWarehouseCode(Me), GetIssueWarehouseId(_goodsIssue))
        SetC1TextBoxValue(GetWarehouseCode(Me), GetIssueWarehouseCode(_goodsIssue))
        SetC1TextBoxValue(GetWarehouseName(Me), GetIssueWarehouseName(_goodsIssue))

        'Khách hàng
        SetC1TextBoxTag(GetCustomerCode(Me), GetIssueCustomerId(_goodsIssue))
        SetC1TextBoxValue(GetCustomerCode(Me), GetIssueCustomerCode(_goodsIssue))
        SetC1TextBoxValue(GetCustomerName(Me), GetIssueCustomerName(_goodsIssue))

        ' These calls fill the promotion and `Vv` code boxes from the ids stored on the record.
        LoadLookupCode(GetResourceString(15118), GetResourceString(10856), GetIssuePromotionId(_goodsIssue), GetPromotionCode(Me), GetResourceString(414), GetResourceString(10856), Nothing)
        LoadLookupCode(GetResourceString(15378), GetResourceString(10902), GetIssueVvId(_goodsIssue), GetVvCode(Me), GetResourceString(540), GetResourceString(10902), Nothing)

        ' `m_ID_PS` changes only for a nonzero id; otherwise it keeps its earlier value.
        If GetPsId(_goodsIssue) <> 0 Then
            m_ID_PS = GetPsId(_goodsIssue)
        End If

        'Đính kèm
        If Guid.Empty.Equals(GetIssueCnsrId(_goodsIssue)) Then
            SetCnsrId(_goodsIssue, CreateGuid())
        End If

        SetLinkRefCode(GetAttachmentLink(Me), GetIssueCnsrId(_goodsIssue).ToString())
        SetLinkCount(GetAttachmentLink(Me), GetIssueLinkCount(_goodsIssue))

    End Sub

End Class
