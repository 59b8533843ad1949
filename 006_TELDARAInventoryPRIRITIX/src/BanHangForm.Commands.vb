' Runs the command buttons and events of the BanHangForm sales voucher: add, edit, delete, save
' and cancel, plus the payment-term combo and the reference links. Add and edit both call SaveId
' with the current voucher id before changing anything, and cancel reads that id back through
' LoadSavedId and reloads it, so the last id saved is what a cancelled edit returns to. Saving,
' deleting and cancelling all act on the shared _goodsIssue and _voucher objects. After a save or
' delete, the owner form's ReLoad flag is set and DataChanged is raised so that other views
' refresh.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.LogManager
Imports TELDARA.CoreSystem
Imports TELDARA.CoreSystem.Xml
Imports TELDARA.Extensions
Imports TELDARA.Report.Common
Imports TELDARA.Resources
Imports TELDARA.Transaction
Imports TELDARA.Inventory

Partial Public Class BanHangForm
    Inherits FormBase16

#Region "Member variable"
#End Region

    ''' <summary>
    ''' Events are ignored while the combo or the form is busy. With no selection, the combo's tag
    ''' becomes True; otherwise the selected text goes into the unit price box and the item value
    ''' into the tag. In both cases m_TienNT and the row states are then refreshed from the same
    ''' combo.
    ''' </summary>
    Private Sub OnComboSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If IsComboBusy(CType(sender, ComboListControl)) Or IsFormBusy(Me) Then Exit Sub

        If GetSelectedIndex(GetPaymentTermCombo(Me)) < 0 Then
            SetControlTag2(GetPaymentTermCombo(Me), True)
        Else
            SetC1TextBoxValue(GetUnitPrice(Me), GetSelectedText(GetPaymentTermCombo(Me)))
            SetControlTag2(GetPaymentTermCombo(Me), GetSelectedItemValue(GetPaymentTermCombo(Me)))
        End If

        m_TienNT = GetIsTienNt(GetPaymentTermCombo(Me))
        UpdateRowStates(GetIsTienNt(GetPaymentTermCombo(Me)))
    End Sub

    ''' <summary>
    ''' Attachments are rewritten only when the count held by _goodsIssue differs from the link
    ''' count shown on the form; equal counts skip the update.
    ''' </summary>
    Private Sub HandleDataAction(ByVal e As DataActionEventArgs)
        If GetAttachmentCount(_goodsIssue) <> GetLinkCount(GetAttachmentLink(Me)) Then
            UpdateAttachments(_goodsIssue, GetPsId(_goodsIssue))
        End If
    End Sub

    ''' <summary>
    ''' When a reference transaction id is set, its report opens and nothing else runs. Otherwise a
    ''' selection list opens only in action state 21 or 31, the states that add and edit pass to
    ''' UpdateButtonStates, using the selected reference type.
    ''' </summary>
    Private Sub OnSelectLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If GetRefTransId(RefInfo) <> 0 Then
            ShowVoucherDetailReport(GetRefTransTypeId(RefInfo), GetRefTransId(RefInfo))
            Exit Sub
        End If

        If GetActionState(Me) = 21 Or GetActionState(Me) = 31 Then
            _goodsGenerator.SelectFromList(Me, CInt(GetSelectedValue(GetRefTransTypeComboBox(Me))), Nothing)
        End If
    End Sub

    Private Sub OnOpenReferenceLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ShowVoucherDetailReport(GetRefTransTypeId(RefInfo), GetRefTransId(RefInfo))
    End Sub

#Region "CommandButton"

    ''' <summary>
    ''' SaveId runs before the reset so that m_HuyTrans_Click can reload this voucher.
    ''' loadChungTu(0) then loads an empty voucher in state 21, and the cleared options drop any
    ''' customer values left from an earlier edit.
    ''' </summary>
    Public Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SaveId(GetVoucherTypeId(_voucher), GetPsId(_goodsIssue))
        settingForm()
        ResetTransactionValue(_goodsIssue)
        SetActionState(Me, 21)
        loadChungTu(0)
        ClearDictionary(GetOptions())
        UpdateButtonStates(21)
    End Sub

    ''' <summary>
    ''' An unsaved voucher (id 0) cannot be edited. IsTransEditable fills aStatus by reference, and
    ''' that text is added to the refusal message.
    ''' </summary>
    Public Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If GetPsId(_goodsIssue) = 0 Then Exit Sub
        Dim aStatus As String = String.Empty

        If Not TransactionHelper.IsTransEditable(GetPsId(_goodsIssue), 32, aStatus) Then
            ShowMessage(GetResourceString(17240) & aStatus, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Exit Sub
        End If

        ' Only when a customer code is entered are the customer id (from the tag, with default 0),
        ' code, name, address and tax code copied into the shared options.
        If Not IsNullOrEmptyText(GetTextBoxText2(GetCustomerCode(Me))) Then
            GetOptions().SetValue(GetResourceString(10764), DbHelper.GetValue(Of Integer)(GetTextBoxTag(GetCustomerCode(Me)), 0))
            GetOptions().SetValue(GetResourceString(146), GetTextValue(GetCustomerCode(Me)))
            GetOptions().SetValue(GetResourceString(10748), GetTextValue(GetCustomerName(Me)))
            GetOptions().SetValue(GetResourceString(11240), GetTextBoxTag(GetAddress(Me)))
            GetOptions().SetValue(GetResourceString(11258), GetTextBoxTag(GetTaxCode(Me)))
        End If

        SaveId(GetVoucherTypeId(_voucher), GetPsId(_goodsIssue))
        UpdateButtonStates(31)

    End Sub

    ''' <summary>
    ''' The lock check comes before the confirmation, so a locked voucher is never offered for
    ''' deletion. After deleting, the owner is flagged for reload and listeners get action 40 before
    ''' the form closes.
    ''' </summary>
    Private Sub ConfirmAndDelete(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If GetPsId(_goodsIssue) = 0 Then Exit Sub
        Dim mss As String = String.Empty
        If TransactionHelper.IsLocked(GetPsId(_goodsIssue), 32, mss) Then
            ShowMessage(GetResourceString(17354) & mss, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Exit Sub
        End If
        If ShowMessage(GetResourceString(17430) & GetDocumentNumber(_goodsIssue) & GetResourceString(17492), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
            DeleteTransaction(_goodsIssue, GetPsId(_goodsIssue))
            If GetOwnerForm(Me) IsNot Nothing Then
                SetPropertyValueByName(GetOwnerForm(Me), PropertyHelper.GetName(Of FormBase, Boolean)(Function(f) f.ReLoad), True)
            End If
            RaiseDataChanged(Me, New DataActionEventArgs(_goodsIssue, 40))
            CloseForm(Me)
        End If
    End Sub

#End Region

#Region "Xu ly khi ket thuc nhap lieu"

    ''' <summary>
    ''' Edits in all four grids are committed first so that pending cell values reach their tables
    ''' before validation and saving.
    ''' </summary>
    Private Sub SaveVoucher(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ClearErrors(GetRowSource(Me))
        FinishGridEditing(GetDebitGrid(Me))
        FinishGridEditing(GetCreditGrid(Me))
        FinishGridEditing(GetGridK(Me))
        FinishGridEditing(GetGridVat(Me))
        RestoreFormState()
        PrepairUpdateSub()

        Dim invalidControl As Object = Nothing
        ' ValidForm returns the failing control by reference, and a late-bound call on it receives
        ' a resource message; save stops either way.
        If Not ValidForm(invalidControl) Then
            If invalidControl IsNot Nothing Then
                InvokeLateBoundMethod(invalidControl, Nothing, GetResourceString(17516), New Object() {}, Nothing, Nothing, Nothing, True)
            End If
            Exit Sub
        End If

        Try
            ' The follow-up steps run only when SaveAll returns True; False leaves the form as it
            ' is with no message. Exceptions are logged and shown instead.
            If _goodsGenerator.SaveAll(_goodsIssue, RefInfo, GoodsDetailTable, _detailTable, _costDetailTable, _cartTable, CBool(GetControlTag(GetPageTabK(Me))), False, False, False, False, False, _currentRowIndex) Then

                'Cập nhật Số chứng từ tự nhập
                SetVoucherNumber(_voucher, GetDocumentNumber(_goodsIssue))
                SetHashtableValue(GetSettingValues(GetMySettings(Me)), GetResourceString(11348), GetSoCt(_voucher))

                ' A custom setting of 0, which is also the default when the key is absent, stores
                ' only the voucher number; any other value also stores three VAT-grid settings.
                If CType(_voucher, LoaiChungTuClass).CustomConfig.TryGet(Of Integer)(GetResourceString(17530), 0) = 0 Then
                    UpdateDefaultValue(_voucher, CStr(GetDefaultSetting(Me, GetResourceString(11348), Nothing)), "", "", "")
                Else
                    'Lưu thông tin số chứng từ vào bảng Dictionary
                    UpdateDefaultValue(_voucher, CStr(GetDefaultSetting(Me, GetResourceString(11348), Nothing)), CStr(GetDefaultSetting(Me, GetControlName(GetGridVat(Me)) & GetResourceString(802), Nothing)), CStr(GetDefaultSetting(Me, GetControlName(GetGridVat(Me)) & GetResourceString(11164), Nothing)), CStr(GetDefaultSetting(Me, GetControlName(GetGridVat(Me)) & GetResourceString(11182), Nothing)))
                End If

                ' The saved id is kept in m_ID_PS, and listeners receive the current action state
                ' before the buttons switch to state 11.
                m_ID_PS = GetPsId(_goodsIssue)
                SetReloadFlag(Me, True)

                If GetOwnerForm(Me) IsNot Nothing Then
                    SetPropertyValueByName(GetOwnerForm(Me), PropertyHelper.GetName(Of FormBase, Boolean)(Function(f) f.ReLoad), True)
                End If
                RaiseDataChanged(Me, New DataActionEventArgs(_goodsIssue, GetActionState(Me)))
                UpdateButtonStates(11)

                ShowAlert(GetUpdatedMessage(), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)

            End If

        Catch ex As Exception

            LogError(GetMemberName(GetCurrentMethodInfo()), ex)
            ShowMessage(GetExceptionMessage(ex), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>
    ''' On confirmation, the row source is disposed, and the id recorded by SaveId during add or
    ''' edit is reloaded, discarding any unsaved changes.
    ''' </summary>
    Private Sub m_HuyTrans_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If ShowMessage(GetConfirmCancelUpdateMessage(), MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
            DisposeComponent(GetRowSource(Me))
            m_ID_PS = LoadSavedId(GetVoucherTypeId(_voucher))
            loadChungTu(CInt(m_ID_PS))
            UpdateButtonStates(37)
        End If
    End Sub

#End Region

End Class
