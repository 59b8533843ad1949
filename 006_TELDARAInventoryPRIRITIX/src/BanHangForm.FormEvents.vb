' Runs the form's lifecycle. On load it checks permissions, then resolves the voucher type, the
' voucher id (m_ID_PS), _lastSavedId and the action state from the form's parameter hashtable and
' the reference info, storing them in _voucher and member fields. It then fills the title and the
' combo boxes from that state, and finally loads and shows the voucher. On closing it may ask the
' user to confirm. On close it stores the checkbox setting and reactivates the owner form.
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Extensions
Imports TELDARA.Transaction

Partial Public Class BanHangForm
    Inherits FormBase16

#Region "Member variables"

    'Member variables

#End Region

#Region " Set Dich Vu control name "

    ''' <summary>
    ''' Sets three named cells of the given debit-grid row to 0, looking the row up again for each
    ''' cell.
    ''' </summary>
    Public Sub setupDichVu(ByVal _row As Integer, ByVal _colName As String)
        SetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), _row), GetResourceString(11886), 0)
        SetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), _row), GetResourceString(11912), 0)
        SetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), _row), GetResourceString(11466), 0)
    End Sub

#End Region

#Region "Form events"

    Private Sub OnFormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        ' Stores the description-editor checkbox state as a default setting, keyed by that
        ' control's name.
        SetDefaultSetting(Me, GetControlName(GetDescriptionEditorCheckBox(Me)), IsCheckBoxChecked(GetDescriptionEditorCheckBox(Me)))
        If GetOwnerForm(Me) IsNot Nothing Then ActivateForm(GetOwnerForm(Me))
    End Sub

    Private Sub OnFormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs)
        ' Only action states 21 and 31 prompt. Any answer other than Yes cancels the close. Every
        ' other state closes without asking.
        Select Case GetActionState(Me)
            Case 21, 31
                If ShowMessage(GetConfirmCancelUpdateMessage(), MessageBoxButtons.YesNo, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> DialogResult.Yes Then e.Cancel = True
        End Select
    End Sub

    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As EventArgs)
        Dim securityInfo As DataRow
        Dim transactionTypeList As Dictionary(Of Integer, String), transactionStatusList As Dictionary(Of Integer, String)
        Dim savedId As Integer

        ' On failure the Return stops the rest of the load from running against a form that is
        ' already closing.
        If Not CheckFormPermission(Me, Me, GetAddButton(Me), GetEditButton(Me), GetDeleteButton(Me), GetPrintButton(Me), GetPrint2Button(Me), GetPrintIssueSlipButton(Me), GetCopyButton(Me), Nothing, Nothing) Then
            ShowMessage(GetNoPermissionMessage(), MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            CloseForm(Me)
            Return
        End If

        ' A parameter fills the voucher type id only if it is still empty, so an id that is
        ' already set wins.
        If DataHelper.IsEmpty(m_ID_LOAI_CT) AndAlso GetHashtableValue(GetParameters(Me), GetResourceString(16584)) IsNot Nothing Then
            m_ID_LOAI_CT = CInt(GetHashtableValue(GetParameters(Me), GetResourceString(16584)))
        End If

        ' The type code is read only when neither an id nor a code is known yet.
        If DataHelper.IsEmpty(m_ID_LOAI_CT) AndAlso IsEmptyString(m_MA_LOAI_CT) AndAlso GetHashtableValue(GetParameters(Me), GetResourceString(16608)) IsNot Nothing Then
            m_MA_LOAI_CT = GetHashtableValue(GetParameters(Me), GetResourceString(16608)).ToString()
        End If

        ' The id takes precedence over the code when the voucher type is loaded.
        If DataHelper.IsEmpty(m_ID_LOAI_CT) Then
            LoadVoucherType(_voucher, m_MA_LOAI_CT)
        Else
            LoadVoucherTypeById(_voucher, m_ID_LOAI_CT)
        End If

        SetC1TextBoxValue(GetVoucherTypeName(Me), GetVoucherTypeName2(_voucher))
        SetTextBoxCharacterCasing(GetVoucherTypeName(Me), CharacterCasing.Upper)

        If DataHelper.IsEmpty(m_ID_LOAI_CT2) AndAlso GetHashtableValue(GetParameters(Me), GetResourceString(16632)) IsNot Nothing Then
            m_ID_LOAI_CT2 = CInt(GetHashtableValue(GetParameters(Me), GetResourceString(16632)))
        End If

        If GetHashtableValue(GetParameters(Me), GetResourceString(16332)) IsNot Nothing Then
            SetPricingMethod(_voucher, CInt(GetDataValue(GetHashtableValue(GetParameters(Me), GetResourceString(16332)), 0)))
        End If

        ' If neither lookup yielded a type id, the form shows a message and closes before anything
        ' else is set up.
        If DataHelper.IsEmpty(GetVoucherTypeId(_voucher)) Then
            ShowMessage(GetResourceString(16658), MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            CloseForm(Me)
            Return
        End If

        ' A CustomConfig entry writes straight into _currentRowIndex. The lot-mode setting is used
        ' only when the key is missing.
        If Not CType(_voucher, LoaiChungTuClass).CustomConfig.TryGetValue(GetResourceString(16768), _currentRowIndex) Then
            _currentRowIndex = GetLotModeSetting(_batch)
        End If

        ' Maps the parameter text, case-insensitively, to an id: NO gives 1, CO gives 2, KHAC
        ' gives 4 and KHONG gives 0. Any other text leaves the id unchanged. The mapped value is
        ' what the later cache lookup, saved-id lookup and button colouring read.
        If GetHashtableValue(GetParameters(Me), GetResourceString(16796)) IsNot Nothing Then
            Select Case GetHashtableValue(GetParameters(Me), GetResourceString(16796)).ToString().ToUpper()
                Case eLoaiDinhKhoan.NO.ToString().ToUpper()
                    SetVoucherTypeId(_voucher, 1)
                Case eLoaiDinhKhoan.CO.ToString().ToUpper()
                    SetVoucherTypeId(_voucher, 2)
                Case eLoaiDinhKhoan.KHAC.ToString().ToUpper()
                    SetVoucherTypeId(_voucher, 4)
                Case eLoaiDinhKhoan.KHONG.ToString().ToUpper()
                    SetVoucherTypeId(_voucher, 0)
            End Select
        End If

        If GetHashtableValue(GetParameters(Me), GetResourceString(16820)) IsNot Nothing Then
            m_BIT_LOAI_DT = CInt(GetHashtableValue(GetParameters(Me), GetResourceString(16820)))
        End If

        ' Taken from parameters only while still 0. A parameter of 0 (the default when the key is
        ' absent) changes nothing.
        If _lastSavedId = 0 Then
            savedId = CType(GetParameters(Me), Hashtable).GetValue(Of Integer)(GetResourceString(16846), 0)
            If savedId <> 0 Then _lastSavedId = savedId
        End If

        ' With no stored value, the flags depend on the voucher group. Group 1 sets 32, 16, 64 and
        ' 4, group 2 sets 1 and 4, and any other group stays 0.
        If _lastSavedId = 0 Then
            If GetVoucherGroupId(_voucher) = 1 Then
                _lastSavedId = _lastSavedId.SetFlag(32)
                _lastSavedId = _lastSavedId.SetFlag(16)
                _lastSavedId = _lastSavedId.SetFlag(64)
                _lastSavedId = _lastSavedId.SetFlag(4)
            ElseIf GetVoucherGroupId(_voucher) = 2 Then
                _lastSavedId = _lastSavedId.SetFlag(1)
                _lastSavedId = _lastSavedId.SetFlag(4)
            Else
                _lastSavedId = 0
            End If
        End If

        ' Loaded once, with the m_ID_PS value held before the id is resolved below.
        If _transactionRef Is Nothing Then
            _transactionRef = CType(LoadTransactionCache(GetVoucherTypeId(_voucher), CInt(m_ID_PS)), TransactionRef)
        End If

        ' Only when no voucher id is known. If the reference points at this voucher type with a
        ' nonzero transaction, commands 22, 33, 32 and -32 open that transaction in state 22.
        ' Command 51 sets state 51 without taking the id. Other commands leave both unchanged.
        ' Otherwise the last saved id for the type is loaded.
        If m_ID_PS = 0 Then
            If GetRefVoucherTypeId(RefInfo) = GetVoucherTypeId(_voucher) And GetRefTransId(RefInfo) <> 0 Then
                If GetTransCommand(RefInfo) = 22 Or GetTransCommand(RefInfo) = 33 Or GetTransCommand(RefInfo) = 32 Or GetTransCommand(RefInfo) = -32 Then
                    m_ID_PS = GetRefTransId(RefInfo)
                    SetActionState(Me, 22)
                ElseIf GetTransCommand(RefInfo) = 51 Then
                    SetActionState(Me, 51)
                End If
            Else
                m_ID_PS = LoadSavedId(GetVoucherTypeId(_voucher))
            End If
        End If

        ' If no row is found, the security code and checksum boxes keep their current text.
        securityInfo = CType(GetDbRowInfo(GetResourceString(16872), GetResourceString(16910), 1, GetResourceString(16928), Nothing), DataRow)
        If securityInfo IsNot Nothing Then
            SetC1TextBoxValue(GetSecurityCode(Me), GetRowField(securityInfo, GetResourceString(16970)).ToString())
            SetTextBoxText(GetCheckSumFunctionTextBox(Me), GetRowField(securityInfo, GetResourceString(16992)).ToString())
        End If

        SetFormText(Me, FormatText(GetResourceString(17014), GetVoucherTypeName2(_voucher), GetUnitName()))

        ' Re-applies the same parameter-to-id mapping used earlier in this method, after the title
        ' has been set.
        If GetHashtableValue(GetParameters(Me), GetResourceString(16796)) IsNot Nothing Then
            Select Case GetHashtableValue(GetParameters(Me), GetResourceString(16796)).ToString().ToUpper()
                Case eLoaiDinhKhoan.NO.ToString().ToUpper()
                    SetVoucherTypeId(_voucher, 1)
                Case eLoaiDinhKhoan.CO.ToString().ToUpper()
                    SetVoucherTypeId(_voucher, 2)
                Case eLoaiDinhKhoan.KHAC.ToString().ToUpper()
                    SetVoucherTypeId(_voucher, 4)
                Case eLoaiDinhKhoan.KHONG.ToString().ToUpper()
                    SetVoucherTypeId(_voucher, 0)
            End Select
        End If

        ' Both combos are bound to Dictionary(Of Integer, String) lists, so they share the same
        ' display and value member names.
        transactionTypeList = TransactionTypes.Instance
        SetComboDataSource(GetRefTransTypeComboBox(Me), New BindingSource(transactionTypeList, Nothing))
        SetDisplayMember(GetRefTransTypeComboBox(Me), GetResourceString(17036))
        SetValueMember(GetRefTransTypeComboBox(Me), GetResourceString(17050))

        transactionStatusList = TransactionStatus.Instance
        SetComboDataSource(GetTransStatusCombo(Me), New BindingSource(transactionStatusList, Nothing))
        SetDisplayMember(GetTransStatusCombo(Me), GetResourceString(17036))
        SetValueMember(GetTransStatusCombo(Me), GetResourceString(17050))

        SetVoucherButtonColor(GetVoucherTypeId(_voucher), GetPrintButton(Me))
        SetVoucherButtonColor(GetVoucherTypeId(_voucher), GetPrint2Button(Me))

        ' The business-type list is filtered to BAN when the voucher kind has flag 2, and to MUA
        ' otherwise.
        If GetVoucherKindId(_voucher).HasFlag(2) Then
            SetComboListBusinessType(GetBusinessType(Me), BIT_NVU.BAN)
        Else
            SetComboListBusinessType(GetBusinessType(Me), BIT_NVU.MUA)
        End If
        SetComboListVoucherGroup(GetBusinessType(Me), CType(GetVoucherGroupId(_voucher), eNhomChungTu))
        SetComboListDisplayColumns(GetBusinessType(Me), GetResourceString(17060))
        SetComboListLinkField(GetBusinessType(Me), GetResourceString(17150))
        SetComboListLinkControl(GetBusinessType(Me), GetBusinessName(Me))
        ' The filters and link settings are applied before the data source is loaded.
        LoadOperationDataSource(GetBusinessType(Me), BIT_NVU.TAT_CA, eNhomChungTu.TAT_CA)

        ' Selects the first entry only when a source exists and has rows. Otherwise the selection
        ' is left as it is.
        If GetComboDataSource(GetBusinessType(Me)) IsNot Nothing AndAlso GetRowCount2(GetTableRows(CType(GetComboDataSource(GetBusinessType(Me)), DataTable))) > 0 Then
            SetSelectedIndex(GetBusinessType(Me), 0)
        End If

        ' These run last because loadChungTu needs the m_ID_PS resolved above, and the button
        ' states follow the action state that may have been set above.
        LoadVoucherFields()
        settingForm()
        loadChungTu(CInt(m_ID_PS))
        UpdateButtonStates(GetActionState(Me))
    End Sub

#End Region

End Class
