' Runs the form's startup sequence. It checks permissions and closes the form if they are denied.
' It then resolves the voucher type from the form parameters, by id first and by code second,
' loads it into _voucher, and stops if the loaded voucher has no type id. Next it sets flag bits,
' optional tabs, the title, the reference, the transaction id and the currency and business combos
' from the parameters and the voucher. Only then does it call InitControls, settingForm and
' loadChungTu, which rely on this state, so the voucher must be loaded before anything calls
' GetVoucherTypeId3 or GetVoucherGroupId.
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Extensions

Partial Public Class NhapKhoForm
    Inherits TELDARA.CoreLib.FormBase16

    Private Sub HandleAction(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' If the permission check fails, a message is shown, the form is closed and the method
        ' returns before any state is touched.
        If Not CheckPermission(Me, Me, GetAddButton(Me), GetEditButton(Me), GetDeleteButton(Me), GetPrintButton(Me), GetSecondPrintButton(Me), GetCopyButton(Me), Nothing, Nothing, Nothing) Then
            ShowNotification(GetNoPermissionMessage(), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            CloseForm(Me)
            Return
        End If

        'loại chứng từ
        If DataHelper.IsEmpty(New Integer?(m_ID_LOAI_CT)) Then
            ' Parameter values only fill fields that are still empty, so values already set on the
            ' form take precedence.
            If GetHashtableItem(GetParameters(Me), LookupText(16584)) IsNot Nothing Then
                m_ID_LOAI_CT = ToIntValue(GetHashtableItem(GetParameters(Me), LookupText(16584)))
            End If
        End If
        If DataHelper.IsEmpty(New Integer?(m_ID_LOAI_CT2)) Then
            If GetHashtableItem(GetParameters(Me), LookupText(16632)) IsNot Nothing Then
                m_ID_LOAI_CT2 = ToIntValue(GetHashtableItem(GetParameters(Me), LookupText(16632)))
            End If
        End If
        ' The code parameter is read only when no id was found and no code is already set, so an
        ' id always wins over a code.
        If DataHelper.IsEmpty(New Integer?(m_ID_LOAI_CT)) Then
            If IsEmptyText(m_MA_LOAI_CT) Then
                If GetHashtableItem(GetParameters(Me), LookupText(16608)) IsNot Nothing Then
                    m_MA_LOAI_CT = GetHashtableItem(GetParameters(Me), LookupText(16608)).ToString()
                End If
            End If
        End If

        ' If neither an id nor a code was resolved, LoadInfoByCode gets whatever m_MA_LOAI_CT
        ' holds, and the check below then closes the form when no type id results.
        If DataHelper.IsEmpty(New Integer?(m_ID_LOAI_CT)) Then
            LoadInfoByCode(_voucher, m_MA_LOAI_CT)
        Else
            LoadInfoById(_voucher, m_ID_LOAI_CT)
        End If

        If DataHelper.IsEmpty(New Integer?(GetVoucherTypeId3(_voucher))) Then
            ShowNotification(LookupText(16658), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            CloseForm(Me)
            Return
        End If

        ' A value for this key in the voucher's CustomConfig overrides the mode derived from
        ' _currentLotBatch.
        If Not DirectCast(_voucher, LoaiChungTuClass).CustomConfig.TryGetValue(LookupText(16768), _lotNumber) Then
            _lotNumber = GetLoHangMode(_currentLotBatch)
        End If

        If GetHashtableItem(GetParameters(Me), LookupText(16846)) IsNot Nothing Then
            m_BIT_LOAI_NL = ToIntValue(GetHashtableItem(GetParameters(Me), LookupText(16846)))
        End If
        ' Defaults apply only when the parameter is absent or zero. Starting from 0, group 1 sets
        ' bits 32, 16, 64 and 4, group 2 sets bits 1 and 4, and any other group leaves the value
        ' at 0.
        If m_BIT_LOAI_NL = 0 Then
            If GetVoucherGroupId(_voucher) = 1 Then
                m_BIT_LOAI_NL = m_BIT_LOAI_NL.SetFlag(32)
                m_BIT_LOAI_NL = m_BIT_LOAI_NL.SetFlag(16)
                m_BIT_LOAI_NL = m_BIT_LOAI_NL.SetFlag(64)
                m_BIT_LOAI_NL = m_BIT_LOAI_NL.SetFlag(4)
            ElseIf GetVoucherGroupId(_voucher) = 2 Then
                m_BIT_LOAI_NL = m_BIT_LOAI_NL.SetFlag(1)
                m_BIT_LOAI_NL = m_BIT_LOAI_NL.SetFlag(4)
            Else
                m_BIT_LOAI_NL = 0
            End If
        End If

        If GetHashtableItem(GetParameters(Me), LookupText(31086)) IsNot Nothing Then
            IsAssetTransaction = ToBoolValue(GetHashtableItem(GetParameters(Me), LookupText(31086)))
        End If
        ' Asset transactions add bits 128 and 256 on top of whatever was set above, including a
        ' value passed as a parameter.
        If IsAssetTransaction Then
            m_BIT_LOAI_NL = m_BIT_LOAI_NL.SetFlag(128)
            m_BIT_LOAI_NL = m_BIT_LOAI_NL.SetFlag(256)
        End If

        ' A missing tab parameter defaults to 0, which is false, and these checks can only switch
        ' tabs on.
        If ToBoolValue(GetDataValue(GetRawValue(GetHashtableItem(GetParameters(Me), LookupText(31098))), 0)) Then
            SetGgTab(_voucher, True)
        End If
        If ToBoolValue(GetDataValue(GetRawValue(GetHashtableItem(GetParameters(Me), LookupText(31106))), 0)) Then
            SetCkTab(_voucher, True)
        End If
        If ToBoolValue(GetDataValue(GetRawValue(GetHashtableItem(GetParameters(Me), LookupText(31114))), 0)) Then
            SetCpTab(_voucher, True)
        End If
        If ToBoolValue(GetDataValue(GetRawValue(GetHashtableItem(GetParameters(Me), LookupText(31122))), 0)) Then
            SetTnkTab(_voucher, True)
        End If
        If ToBoolValue(GetDataValue(GetRawValue(GetHashtableItem(GetParameters(Me), LookupText(31132))), 0)) Then
            SetTdbTab(_voucher, True)
        End If

        SetFormText(Me, FormatString(LookupText(17014), GetVoucherTypeName(_voucher), GetSessionUnitName()))

        ' If the reference parameter is missing, a fixed lookup text is used instead.
        If GetHashtableItem(GetParameters(Me), LookupText(31144)) IsNot Nothing Then
            _pendingReference = ToStringValue(GetHashtableItem(GetParameters(Me), LookupText(31144)))
        Else
            _pendingReference = LookupText(31162)
        End If

        ' A zero TransactionId is replaced by the saved session id for this voucher type, and
        ' loadChungTu loads that id below.
        If TransactionId = 0 Then
            TransactionId = GetSavedSessionId(GetVoucherTypeId3(_voucher))
        End If

        'ngoại tệ
        LoadCurrencyList(GetTrangThaiComboBox(Me))
        ' In foreign-currency mode a specific item is preselected, falling back to the first
        ' entry. Otherwise the session currency is selected, and an alert appears if it is not in
        ' the list.
        If m_TienNT Then
            SetControlTabStop(GetNhapTyGiaEdit(Me), True)
            SelectComboItem(GetTrangThaiComboBox(Me), LookupText(10292), LookupText(3430))
            If GetComboSelectedIndex(GetTrangThaiComboBox(Me)) < 0 Then
                SetComboSelectedIndex(GetTrangThaiComboBox(Me), 0)
            End If
        Else
            SetControlTabStop(GetNhapTyGiaEdit(Me), False)
            SetComboSelectedValue(GetTrangThaiComboBox(Me), GetCurrencyId())
            If GetComboSelectedIndex(GetTrangThaiComboBox(Me)) < 0 Then
                ShowAlert(LookupText(16136), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            End If
        End If
        ' The rate box and m_TienNT are refreshed from whichever item ended up selected, so
        ' m_TienNT can differ from its value on entry.
        SetTextBoxValue(GetNhapTyGiaEdit(Me), GetExchangeRate(GetTrangThaiComboBox(Me)))
        m_TienNT = IsForeignCurrency(GetTrangThaiComboBox(Me))

        ApplyVoucherButtonTemplate(GetVoucherTypeId3(_voucher), GetPrintButton(Me))
        ApplyVoucherButtonTemplate(GetVoucherTypeId3(_voucher), GetSecondPrintButton(Me))

        'nghiệp vụ
        If GetVoucherTypeId2(_voucher).HasFlag(2) Then
            SetComboTransactionType(GetNghiepVuCombo(Me), BIT_NVU.XUAT)
        Else
            SetComboTransactionType(GetNghiepVuCombo(Me), BIT_NVU.NHAP)
        End If
        SetComboVoucherGroup(GetNghiepVuCombo(Me), CType(GetVoucherGroupId(_voucher), eNhomChungTu))
        SetListDisplayColumns(GetNghiepVuCombo(Me), LookupText(17060))
        SetListLinkField(GetNghiepVuCombo(Me), LookupText(17150))
        SetListLinkControl(GetNghiepVuCombo(Me), GetTenNvuBox(Me))
        ' The list loads after the type and group are set on the combo, and the first row is
        ' selected only when the data source exists and has rows.
        LoadBusinessList(GetNghiepVuCombo(Me), BIT_NVU.NONE, eNhomChungTu.None)
        If GetComboDataSource(GetNghiepVuCombo(Me)) IsNot Nothing Then
            If GetRowCount2(GetRows(CType(GetComboDataSource(GetNghiepVuCombo(Me)), DataTable))) > 0 Then
                SetComboSelectedIndex(GetNghiepVuCombo(Me), 0)
            End If
        End If

        ' These calls run last because they read the voucher, flags, currency and transaction id
        ' set above, and the busy state is cleared only after they finish.
        InitControls()
        settingForm()
        loadChungTu(TransactionId)
        UpdateVoucherView(GetActionState(Me))
        SetIsBusy(Me, False)
    End Sub
End Class
