' Fills a voucher's account fields from the business type chosen in a combo box, and handles the
' combo and menu events that reload, add or reopen a voucher. LoadNghiepVuAccounts reads each
' account code held by the selected combo model, looks it up with GetDbRowInfo against _gridTable,
' and copies the found row's code and id into _voucher. It also mirrors the CK pair into their
' text boxes. The event handlers share _goodsTransaction, _voucher and the extra-values
' dictionary. Each menu handler records the transaction id with StoreSavedId, keyed by the
' voucher's type id, before passing a new state to UpdateVoucherView.
#Region " Imports "

Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.Dictionary
Imports TELDARA.Transaction
Imports TELDARA.Extensions

#End Region

Partial Public Class NhapKhoForm
  Inherits FormBase16

#Region " Fields "

#End Region


#Region "Private methods"

  ''' <summary>
  ''' Resolves every account code named by the selected business model into a code and id pair on
  ''' _voucher. Each pair is filled by its own lookup, so a code that is empty or not found leaves
  ''' that pair as it was.
  ''' </summary>
  Private Sub LoadNghiepVuAccounts()
    Dim curRow As DataRow = Nothing

    ' With no selection, nothing changes, not even the name box, so the voucher keeps whatever
    ' accounts it already had.
    If GetComboSelectedIndex(GetNghiepVuCombo(Me)) < 0 Then Exit Sub

    SetTextBoxValue(GetTenNvuBox(Me), GetBusinessName(GetComboModel(GetNghiepVuCombo(Me))))

    ' The Dk2 debit lookup is gated on the model's second debit code. This same block then also
    ' resolves the primary debit and credit codes, and later blocks resolve those again under
    ' their own non-empty checks, so the last successful lookup is the one that stays.
    If Not IsTextEmpty(GetDebitAccountCode2(GetComboModel(GetNghiepVuCombo(Me)))) Then
      ' GetDbRowInfo returns an object that is cast to DataRow; Nothing means the code was not
      ' found and the voucher is left untouched for this pair.
      curRow = DirectCast(GetDbRowInfo(LookupText(14254), LookupText(10558), GetDebitAccountCode2(GetComboModel(GetNghiepVuCombo(Me))), LookupText(17234), _gridTable), DataRow)
      If curRow IsNot Nothing Then
        ' The code and the id come from the same found row. The voucher's current value is passed
        ' as the second argument of DbHelper.GetValue, as the default.
        SetDk2DebitAccountCode(_voucher, DbHelper.GetValue(Of String)(GetRawValue(GetRowField(curRow, LookupText(10558))), DirectCast(GetDk2DebitAccountCode(_voucher), String)))
        SetDk2DebitAccountId(_voucher, DbHelper.GetValue(Of Integer)(GetRawValue(GetRowField(curRow, LookupText(14338))), GetDk2DebitAccountId(_voucher)))
      End If

      curRow = DirectCast(GetDbRowInfo(LookupText(14254), LookupText(10558), GetDebitAccountCode(GetComboModel(GetNghiepVuCombo(Me))), LookupText(17234), _gridTable), DataRow)
      If curRow IsNot Nothing Then
        SetCondition1DebitAccountCode(_voucher, DbHelper.GetValue(Of String)(GetRawValue(GetRowField(curRow, LookupText(10558))), DirectCast(GetDk1DebitAccountCode(_voucher), String)))
        SetCondition1DebitAccountId(_voucher, DbHelper.GetValue(Of Integer)(GetRawValue(GetRowField(curRow, LookupText(14338))), GetDk1DebitAccountId(_voucher)))
      End If

      curRow = DirectCast(GetDbRowInfo(LookupText(14254), LookupText(10558), GetCreditAccountCode(GetComboModel(GetNghiepVuCombo(Me))), LookupText(17234), _gridTable), DataRow)
      If curRow IsNot Nothing Then
        SetCondition1CreditAccountCode(_voucher, DbHelper.GetValue(Of String)(GetRawValue(GetRowField(curRow, LookupText(10558))), DirectCast(GetDk1CreditAccountCode(_voucher), String)))
        SetCondition1CreditAccountId(_voucher, DbHelper.GetValue(Of Integer)(GetRawValue(GetRowField(curRow, LookupText(14338))), GetDk1CreditAccountId(_voucher)))
      End If
    End If

    ' The secondary credit account fills the Condition2 credit pair, read back through the Dk2
    ' credit getters.
    If Not IsTextEmpty(GetSecondaryCreditAccountCode(GetComboModel(GetNghiepVuCombo(Me)))) Then
      curRow = DirectCast(GetDbRowInfo(LookupText(14254), LookupText(10558), GetSecondaryCreditAccountCode(GetComboModel(GetNghiepVuCombo(Me))), LookupText(17234), _gridTable), DataRow)
      If curRow IsNot Nothing Then
        SetCondition2CreditAccountCode(_voucher, DbHelper.GetValue(Of String)(GetRawValue(GetRowField(curRow, LookupText(10558))), DirectCast(GetDk2CreditAccountCode(_voucher), String)))
        SetCondition2CreditAccountId(_voucher, DbHelper.GetValue(Of Integer)(GetRawValue(GetRowField(curRow, LookupText(14338))), GetDk2CreditAccountId(_voucher)))
      End If
    End If

    If Not IsTextEmpty(GetDebitAccountCode(GetComboModel(GetNghiepVuCombo(Me)))) Then
      curRow = DirectCast(GetDbRowInfo(LookupText(14254), LookupText(10558), GetDebitAccountCode(GetComboModel(GetNghiepVuCombo(Me))), LookupText(17234), _gridTable), DataRow)
      If curRow IsNot Nothing Then
        SetCondition1DebitAccountCode(_voucher, DbHelper.GetValue(Of String)(GetRawValue(GetRowField(curRow, LookupText(10558))), DirectCast(GetDk1DebitAccountCode(_voucher), String)))
        SetCondition1DebitAccountId(_voucher, DbHelper.GetValue(Of Integer)(GetRawValue(GetRowField(curRow, LookupText(14338))), GetDk1DebitAccountId(_voucher)))
      End If
    End If

    If Not IsTextEmpty(GetCreditAccountCode(GetComboModel(GetNghiepVuCombo(Me)))) Then
      curRow = DirectCast(GetDbRowInfo(LookupText(14254), LookupText(10558), GetCreditAccountCode(GetComboModel(GetNghiepVuCombo(Me))), LookupText(17234), _gridTable), DataRow)
      If curRow IsNot Nothing Then
        SetCondition1CreditAccountCode(_voucher, DbHelper.GetValue(Of String)(GetRawValue(GetRowField(curRow, LookupText(10558))), DirectCast(GetDk1CreditAccountCode(_voucher), String)))
        SetCondition1CreditAccountId(_voucher, DbHelper.GetValue(Of Integer)(GetRawValue(GetRowField(curRow, LookupText(14338))), GetDk1CreditAccountId(_voucher)))
      End If
    End If

    ' The CP and CK debit and credit pairs follow the same lookup pattern, each guarded only by
    ' its own code being non-empty.
    If Not IsTextEmpty(GetDebitCpAccountCode(GetComboModel(GetNghiepVuCombo(Me)))) Then
      curRow = DirectCast(GetDbRowInfo(LookupText(14254), LookupText(10558), GetDebitCpAccountCode(GetComboModel(GetNghiepVuCombo(Me))), LookupText(17234), _gridTable), DataRow)
      If curRow IsNot Nothing Then
        SetCpDebitAccountCode(_voucher, DbHelper.GetValue(Of String)(GetRawValue(GetRowField(curRow, LookupText(10558))), DirectCast(GetCpDebitAccountCode(_voucher), String)))
        SetCpDebitAccountId(_voucher, DbHelper.GetValue(Of Integer)(GetRawValue(GetRowField(curRow, LookupText(14338))), GetCpDebitAccountId(_voucher)))
      End If
    End If

    If Not IsTextEmpty(GetCreditCpAccountCode(GetComboModel(GetNghiepVuCombo(Me)))) Then
      curRow = DirectCast(GetDbRowInfo(LookupText(14254), LookupText(10558), GetCreditCpAccountCode(GetComboModel(GetNghiepVuCombo(Me))), LookupText(17234), _gridTable), DataRow)
      If curRow IsNot Nothing Then
        SetCpCreditAccountCode(_voucher, DbHelper.GetValue(Of String)(GetRawValue(GetRowField(curRow, LookupText(10558))), DirectCast(GetCpCreditAccountCode(_voucher), String)))
        SetCpCreditAccountId(_voucher, DbHelper.GetValue(Of Integer)(GetRawValue(GetRowField(curRow, LookupText(14338))), GetCpCreditAccountId(_voucher)))
      End If
    End If

    If Not IsTextEmpty(GetDebitCkAccountCode(GetComboModel(GetNghiepVuCombo(Me)))) Then
      curRow = DirectCast(GetDbRowInfo(LookupText(14254), LookupText(10558), GetDebitCkAccountCode(GetComboModel(GetNghiepVuCombo(Me))), LookupText(17234), _gridTable), DataRow)
      If curRow IsNot Nothing Then
        SetCkDebitAccountCode(_voucher, DbHelper.GetValue(Of String)(GetRawValue(GetRowField(curRow, LookupText(10558))), DirectCast(GetCkDebitAccountCode(_voucher), String)))
        SetCkDebitAccountId(_voucher, DbHelper.GetValue(Of Integer)(GetRawValue(GetRowField(curRow, LookupText(14338))), GetCkDebitAccountId(_voucher)))
        ' Unlike the other pairs, the CK debit result is also shown on screen: the code goes into
        ' the text box value and the id into its tag.
        SetTextBoxValue(GetTkNoCkBox(Me), GetCkDebitAccountCode(_voucher))
        SetTextBoxTag(GetTkNoCkBox(Me), GetCkDebitAccountId(_voucher))
      End If
    End If

    ' As the final step, this uses early exits instead of a nested If. Leaving here skips only the
    ' CK credit pair.
    If IsTextEmpty(GetCreditCkAccountCode(GetComboModel(GetNghiepVuCombo(Me)))) Then Exit Sub

    curRow = DirectCast(GetDbRowInfo(LookupText(14254), LookupText(10558), GetCreditCkAccountCode(GetComboModel(GetNghiepVuCombo(Me))), LookupText(17234), _gridTable), DataRow)
    If curRow Is Nothing Then Exit Sub

    SetCkCreditAccountCode(_voucher, DbHelper.GetValue(Of String)(GetRawValue(GetRowField(curRow, LookupText(10558))), DirectCast(GetCkCreditAccountCode(_voucher), String)))
    SetCkCreditAccountId(_voucher, DbHelper.GetValue(Of Integer)(GetRawValue(GetRowField(curRow, LookupText(14338))), GetCkCreditAccountId(_voucher)))
    ' The CK credit code and id are mirrored into their text box the same way as the CK debit
    ' pair.
    SetTextBoxValue(GetTkCoCkBox(Me), GetCkCreditAccountCode(_voucher))
    SetTextBoxTag(GetTkCoCkBox(Me), GetCkCreditAccountId(_voucher))
  End Sub

#End Region

#Region "Event Handlers"

  ''' <summary>
  ''' Refreshes the exchange rate and the foreign-currency mode when the user commits a new
  ''' selection.
  ''' </summary>
  Private Sub cboVoucherNo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs)

    ' Nothing happens while the combo list or the form reports busy. Both checks are evaluated,
    ' because Or does not short-circuit.
    If IsComboListBusy(DirectCast(sender, ComboListControl)) Or GetIsBusy(Me) Then Exit Sub

    SetTextBoxValue(GetNhapTyGiaEdit(Me), GetExchangeRate(GetTrangThaiComboBox(Me)))
    ' m_TienNT records whether the selected item is a foreign currency, and SetButtonStates
    ' enables or disables buttons based on that flag.
    m_TienNT = IsForeignCurrency(GetTrangThaiComboBox(Me))
    SetButtonStates(m_TienNT)

  End Sub

  ''' <summary>
  ''' Reloads the current transaction from storage. With no transaction (id 0), the click does
  ''' nothing.
  ''' </summary>
  Private Sub mnuRetrieveItem_Click(ByVal e As Object, ByVal o As EventArgs)
    If GetTransactionId(_goodsTransaction) = 0 Then Exit Sub

    ' The id is recorded before the action state changes, and loadChungTu reloads using the same
    ' id. UpdateVoucherView then receives whatever state the form now holds.
    StoreSavedId(GetVoucherTypeId3(_voucher), GetTransactionId(_goodsTransaction))
    SetActionState(Me, 22)
    loadChungTu(GetTransactionId(_goodsTransaction))
    UpdateVoucherView(GetActionState(Me))
  End Sub

  ''' <summary>
  ''' Starts a blank voucher. The current id is still recorded first, even when it is 0, since this
  ''' handler has no zero check.
  ''' </summary>
  Private Sub mnuAddVoucher_Click(ByVal e As Object, ByVal o As EventArgs)

    StoreSavedId(GetVoucherTypeId3(_voucher), GetTransactionId(_goodsTransaction))
    settingForm()
    ResetItemValue(_goodsTransaction)
    loadChungTu(0)
    ' The extra values are cleared after loadChungTu(0), so the new voucher starts with an empty
    ' extra-values dictionary whatever the load put there.
    ClearDictionary(GetExtraValues())
    UpdateVoucherView(21)

  End Sub

  ''' <summary>
  ''' Opens the reference-number view for an existing transaction, after checking it may be edited
  ''' and copying the partner details into the extra values.
  ''' </summary>
  Private Sub mnuVoucherRefNo_Click(ByVal e As Object, ByVal o As EventArgs)
    Dim msg As String

    If GetTransactionId(_goodsTransaction) = 0 Then Exit Sub

    msg = String.Empty
    ' IsTransEditable fills msg with the reason when editing is refused. That reason is appended
    ' to a looked-up prefix and shown, and the view is not changed.
    If Not TransactionHelper.IsTransEditable(GetTransactionId(_goodsTransaction), 32, msg) Then
      ShowNotification(ConcatStrings(LookupText(17240), msg), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
      Exit Sub
    End If

    ' Partner details are copied only when a partner code is present. Otherwise the extra values
    ' keep whatever they already held.
    If Not IsTextEmpty(GetTextBoxText(GetMaDtBox(Me))) Then
      ' The partner id comes from the code box's tag, with 0 given as the default. The code and
      ' name are read from text box values, while the address and tax number are read from their
      ' boxes' tags.
      TELDARA.Extensions.Extensions.SetValue(Of String, Object)(DirectCast(GetExtraValues(), IDictionary(Of String, Object)), DirectCast(LookupText(10764), String), DbHelper.GetValue(Of Integer)(GetRawValue(GetTextTag(GetMaDtBox(Me))), 0))
      TELDARA.Extensions.Extensions.SetValue(Of String, Object)(DirectCast(GetExtraValues(), IDictionary(Of String, Object)), DirectCast(LookupText(146), String), GetRawValue(GetTextBoxValue(GetMaDtBox(Me))))
      TELDARA.Extensions.Extensions.SetValue(Of String, Object)(DirectCast(GetExtraValues(), IDictionary(Of String, Object)), DirectCast(LookupText(10748), String), GetRawValue(GetTextBoxValue(GetTenDtBox(Me))))
      TELDARA.Extensions.Extensions.SetValue(Of String, Object)(DirectCast(GetExtraValues(), IDictionary(Of String, Object)), DirectCast(LookupText(11240), String), GetRawValue(GetTextTag(GetDiaChiTextBox(Me))))
      TELDARA.Extensions.Extensions.SetValue(Of String, Object)(DirectCast(GetExtraValues(), IDictionary(Of String, Object)), DirectCast(LookupText(11258), String), GetRawValue(GetTextTag(GetMsThueTextBox(Me))))
    End If

    ' The id is recorded after the extra values are set and just before the view switches.
    StoreSavedId(GetVoucherTypeId3(_voucher), GetTransactionId(_goodsTransaction))
    UpdateVoucherView(31)

  End Sub

#End Region


End Class
