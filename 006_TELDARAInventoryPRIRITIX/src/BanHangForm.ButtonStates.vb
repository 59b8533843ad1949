' Switches the sales form between an editable mode and a read-only browse mode based on the form's
' current action state. The state is stored first and then read back, and it drives three things
' in turn: the read-only flag on header text boxes and drop-downs, which toolbar buttons are
' visible, and the edit and add-row permissions on the detail grids.
Imports TELDARA.CoreLib

Partial Public Class BanHangForm
    Inherits FormBase16

    ''' <summary>
    ''' The action is stored with SetActionState before anything else, so every later check reads
    ''' the saved state rather than the parameter.
    ''' </summary>
    Private Sub UpdateButtonStates(ByVal action As Integer)
        ' This stays False for any state other than 21 or 31, which sends the form down the
        ' read-only path.
        Dim isEditing As Boolean = False
        SetActionState(Me, action)
        ' `Or` evaluates both sides, so GetActionState is called twice even when the first
        ' comparison already matches.
        If GetActionState(Me) = 21 Or GetActionState(Me) = 31 Then
            isEditing = True
            SetTextBoxReadOnly(GetAddress(Me), False)
            SetTextBoxReadOnly(GetDescription(Me), False)
            SetDropDownReadOnly(GetCustomerCode(Me), False)
            SetDropDownReadOnly(GetPromotionCode(Me), False)
            SetDropDownReadOnly(GetSalutation(Me), False)
            SetDropDownReadOnly(GetVvCode(Me), False)
            SetTextBoxReadOnly(GetTaxCode(Me), False)
            SetTextBoxReadOnly(GetDescriptionCk(Me), False)
            SetDropDownReadOnly(GetEmployeeCode(Me), False)
            SetDropDownReadOnly(GetInterestRate(Me), False)
            SetDropDownReadOnly(GetVoucherDate(Me), False)
            SetDropDownReadOnly(GetContractNo(Me), False)
            SetDropDownReadOnly(GetPaymentDate(Me), False)
            SetDropDownReadOnly(GetTkhqValue(Me), False)
            SetTextBoxReadOnly(GetTkhqNumber(Me), False)
            SetTextBoxReadOnly(GetInvoiceNumber(Me), False)
            SetDropDownReadOnly(GetTkhqDate(Me), False)
            SetDropDownReadOnly(GetInvoiceDate(Me), False)
            ' After the fields are unlocked, focus is placed on the voucher number control.
            SetActiveControl(Me, GetVoucherNumber(Me))
            FocusControl(GetVoucherNumber(Me))
        Else
            SetTextBoxReadOnly(GetAddress(Me), True)
            SetTextBoxReadOnly(GetDescription(Me), True)
            SetDropDownReadOnly(GetCustomerCode(Me), True)
            SetDropDownReadOnly(GetPromotionCode(Me), True)
            SetDropDownReadOnly(GetSalutation(Me), True)
            SetDropDownReadOnly(GetVvCode(Me), True)
            SetDropDownReadOnly(GetContractNo(Me), True)
            SetTextBoxReadOnly(GetTaxCode(Me), True)
            SetTextBoxReadOnly(GetDescriptionCk(Me), True)
            SetDropDownReadOnly(GetEmployeeCode(Me), True)
            SetDropDownReadOnly(GetInterestRate(Me), True)
            SetDropDownReadOnly(GetVoucherDate(Me), True)
            SetDropDownReadOnly(GetPaymentDate(Me), True)
            SetDropDownReadOnly(GetTkhqValue(Me), True)
            SetTextBoxReadOnly(GetTkhqNumber(Me), True)
            SetTextBoxReadOnly(GetInvoiceNumber(Me), True)
            SetDropDownReadOnly(GetTkhqDate(Me), True)
            SetDropDownReadOnly(GetInvoiceDate(Me), True)
        End If
        ' The two calls pass opposite flags, so the browse buttons and the Save/Cancel pair are
        ' never shown together; Nothing fills the unused slots.
        SetFormControlsVisible(Me, Not isEditing, GetAddButton(Me), GetEditButton(Me), GetDeleteButton(Me), GetPrintButton(Me), GetPrint2Button(Me), GetCopyButton(Me), GetCreatePaymentVoucherButton(Me), Nothing, Nothing)
        SetFormControlsVisible(Me, isEditing, GetSaveButton(Me), GetCancelButton(Me), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ' This runs after the visibility call above, so it hides the create-payment-voucher button
        ' even in browse mode whenever m_ID_LOAI_CT2 is 0.
        If m_ID_LOAI_CT2 = 0 Then
            SetToolItemVisible(GetCreatePaymentVoucherButton(Me), False)
        End If
        SetGridAllowEditing(GetDebitGrid(Me), isEditing)
        SetGridAllowAddNew(GetDebitGrid(Me), isEditing)
        SetGridAllowEditing(GetGridVat(Me), isEditing)
        SetGridAllowAddNew(GetGridVat(Me), isEditing)
        ' GetGridK allows editing; adding rows stays off unless state 31 turns it on below.
        SetGridAllowEditing(GetGridK(Me), isEditing)
        SetGridAllowAddNew(GetGridK(Me), False)
        SetGridAllowEditing(GetCreditGrid(Me), isEditing)
        SetGridAllowAddNew(GetCreditGrid(Me), isEditing)
        ' isEditing is always True inside this branch, so SetInvoiceProtection is only ever called
        ' with True. In every other state it is not called at all.
        If GetActionState(Me) = 31 Then
            SetInvoiceProtection(isEditing)
        End If
    End Sub

End Class
