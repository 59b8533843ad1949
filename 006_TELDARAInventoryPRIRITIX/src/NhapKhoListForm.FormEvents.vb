' Handles the startup, keyboard, closing and toolbar events of a list form that shows a master
' grid and a detail grid for one voucher type. Loading checks permissions and resolves the voucher
' type from the form parameters, trying the ID first and then the code. It then sets the title,
' the date range and the saved column layouts before loading data. The key handler and the add,
' edit and activate handlers all lead into OpenDetail with a code. Closing asks for confirmation
' while the action state equals a code that OpenDetail receives from add or edit.
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Extensions
Imports TELDARA.Transaction

Partial Public Class NhapKhoListForm
    Inherits FormBase16

#Region "Fields"

#End Region

#Region "Overrides Methods"

    ''' <summary>
    ''' Order matters: permission is checked before anything loads, and the voucher type must be
    ''' resolved before the title, the button colours and the data load use it. Each failure path
    ''' notifies, closes and returns, so no later step runs on a closed form.
    ''' </summary>
    Private Sub OnFormLoad(ByVal e As Object, ByVal o As EventArgs)
        Dim list As List(Of DataField)

        If Not CheckFormPermission(Me, Me, GetBtnAdd(Me), GetBtnEdit(Me), GetBtnDelete(Me), GetBtnPrint(Me), GetBtnPrint2(Me), GetBtnImport(Me), Nothing, Nothing, Nothing) Then
            ShowNotification(GetNoPermissionMessage(), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            CloseForm(Me)
            Return
        End If

        ' The parameter is read only while the field is still empty, so an ID already set on the
        ' form wins over the passed value.
        If DataHelper.IsEmpty(m_ID_LOAI_CT) Then
            If GetHashtableItem(GetFormParameters(Me), LookupText(16584)) IsNot Nothing Then
                m_ID_LOAI_CT = ToInt(GetHashtableItem(GetFormParameters(Me), LookupText(16584)))
            End If
        End If

        ' The code is only a fallback: it is read when no ID was found and no code is already set.
        If DataHelper.IsEmpty(m_ID_LOAI_CT) AndAlso IsEmptyString(m_MA_LOAI_CT) Then
            If GetHashtableItem(GetFormParameters(Me), LookupText(16608)) IsNot Nothing Then
                m_MA_LOAI_CT = GetHashtableItem(GetFormParameters(Me), LookupText(16608)).ToString()
            End If
        End If

        If GetHashtableItem(GetFormParameters(Me), LookupText(31086)) IsNot Nothing Then
            PostedStatus = ToBooleanValue(GetHashtableItem(GetFormParameters(Me), LookupText(31086)))
        End If

        ' The ID takes precedence over the code. When both are empty nothing is loaded, and the
        ' check below decides whether the form stays open.
        If Not DataHelper.IsEmpty(m_ID_LOAI_CT) Then
            LoadVoucherTypeById(_voucher, m_ID_LOAI_CT)
        ElseIf Not IsNullOrEmptyString(m_MA_LOAI_CT) Then
            LoadVoucherTypeByCode(_voucher, m_MA_LOAI_CT)
        End If

        ' Without a resolved voucher type the form closes, except in action state 16, where it may
        ' open without one.
        If GetActionState(Me) <> 16 AndAlso DataHelper.IsEmpty(GetVoucherTypeId(_voucher)) Then
            ShowNotification(LookupText(16658), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            CloseForm(Me)
            Return
        End If

        ' The form type is filled only if it is blank, from the first of the two parameter keys
        ' that is present.
        If CompareStrings(m_FormType, "", False) = 0 Then
            If GetHashtableItem(GetFormParameters(Me), LookupText(23788)) IsNot Nothing Then
                m_FormType = GetHashtableItem(GetFormParameters(Me), LookupText(23788)).ToString()
            ElseIf GetHashtableItem(GetFormParameters(Me), LookupText(23800)) IsNot Nothing Then
                m_FormType = GetHashtableItem(GetFormParameters(Me), LookupText(23800)).ToString()
            End If
        End If

        ' When the voucher type has no name, a fixed text takes its place in the title, so that
        ' slot is never left empty.
        SetFormText(Me, FormatStringWithArgs(LookupText(23822), ToObjectValue(SelectValue(IsNullOrEmptyString(GetVoucherTypeName(_voucher)), LookupText(32816), GetVoucherTypeName(_voucher))), GetDepartmentName()))
        SetDateEditDefault(GetC1dTuNgay(Me), GetC1dDenNgay(Me))

        ' Button colouring is skipped when no voucher type ID was resolved, which shows here as 0.
        If GetVoucherTypeId(_voucher) <> 0 Then
            SetVoucherButtonColor(GetVoucherTypeId(_voucher), GetBtnPrint(Me))
            SetVoucherButtonColor(GetVoucherTypeId(_voucher), GetBtnPrint2(Me))
        End If

        ' Saved column layouts are keyed by form name and grid identifier. With no saved list, or
        ' an empty one, the grid keeps its existing columns.
        list = CType(GetLocale(Me), JsonSettingClass).GetList(Of DataField)(GetControlName(Me), GetControlIdentifier(GetC1gPsth(Me)))
        If list IsNot Nothing AndAlso GetDataFieldCount(list) > 0 Then
            Extentions.FormatColumns(GetC1gPsth(Me), list, AutoSizeModeEnum.AllCells)
        End If

        list = CType(GetLocale(Me), JsonSettingClass).GetList(Of DataField)(GetControlName(Me), GetControlIdentifier(GetC1gPsct(Me)))
        If list IsNot Nothing AndAlso GetDataFieldCount(list) > 0 Then
            Extentions.FormatColumns(GetC1gPsct(Me), list, AutoSizeModeEnum.AllCells)
        End If

        ' Runs only after the saved layouts have been applied to both grids.
        BackupGridCaption(GetC1gPsth(Me))
        BackupGridCaption(GetC1gPsct(Me))
        ' The detail checkbox starts checked when the form is not top-level and unchecked when it
        ' is.
        SetCheckBoxChecked(GetChkChiTiet(Me), Not IsTopLevelForm(Me))
        ' The busy state is cleared only after the data and the form state have been refreshed.
        Me.loadData(True)
        RefreshFormState(0)
        SetFormBusy(Me, False)
    End Sub

    Private Sub OnPlaceholderShown(ByVal e As Object, ByVal o As EventArgs)

    End Sub

    ''' <summary>
    ''' Each toolbar shortcut fires only when its button is visible and enabled, so the keys follow
    ''' the same permissions and states as the toolbar. F1, F5, F7 and F12 do nothing. F8 without
    ''' Ctrl falls through to the final branch, as do all unlisted keys, and that branch hands them
    ''' to tab navigation.
    ''' </summary>
    Private Sub OnFormKeyDown(ByVal e As Object, ByVal o As KeyEventArgs)
        If GetKeyCode(o) = Keys.F1 Then

        ElseIf GetKeyCode(o) = Keys.F2 Then
            If IsToolStripItemVisible(GetBtnPrint(Me)) AndAlso IsToolStripItemEnabled(GetBtnPrint(Me)) Then
                OnPrintClick(GetBtnPrint(Me), o)
            End If
        ElseIf GetKeyCode(o) = Keys.F3 Then
            If IsToolStripItemVisible(GetBtnEdit(Me)) AndAlso IsToolStripItemEnabled(GetBtnEdit(Me)) Then
                OnEditClick(GetBtnEdit(Me), o)
            End If
        ElseIf GetKeyCode(o) = Keys.F4 Then
            If IsToolStripItemVisible(GetBtnAdd(Me)) AndAlso IsToolStripItemEnabled(GetBtnAdd(Me)) Then
                OnAddClick(GetBtnAdd(Me), o)
            End If
        ElseIf GetKeyCode(o) = Keys.F5 Then

        ElseIf GetKeyCode(o) = Keys.F6 Then
            ShowAlert(ConcatStrings(LookupText(17168), GetNoPermissionMessage()), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        ElseIf GetKeyCode(o) = Keys.F7 Then

        ElseIf IsControlKeyPressed(o) And GetKeyCode(o) = Keys.F8 Then
            If IsToolStripItemVisible(GetBtnDelete(Me)) AndAlso IsToolStripItemEnabled(GetBtnDelete(Me)) Then
                OnDeleteClick(GetBtnDelete(Me), o)
            End If
        ElseIf GetKeyCode(o) = Keys.F9 Then
            If IsToolStripItemVisible(GetBtnOption(Me)) AndAlso IsToolStripItemEnabled(GetBtnOption(Me)) Then
                OnOptionClick(GetBtnOption(Me), o)
            End If
        ElseIf GetKeyCode(o) = Keys.F10 Then
            ShowAlert(ConcatStrings(LookupText(17200), GetNoPermissionMessage()), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        ElseIf GetKeyCode(o) = Keys.F11 Then
            If GetWindowState(Me) <> FormWindowState.Normal Then
                SetWindowState(Me, FormWindowState.Normal)
            Else
                SetWindowState(Me, FormWindowState.Maximized)
            End If
        ElseIf GetKeyCode(o) = Keys.F12 Then

        ElseIf GetKeyCode(o) = Keys.Escape Then
            ' Escape prefers cancelling a running process, and for this it checks only visibility.
            ' Otherwise it closes through the close button, provided that button is enabled.
            If IsToolStripItemVisible(GetBtnCancelProcess(Me)) Then
                OnCancelProcessClick(GetBtnCancelProcess(Me), o)
            ElseIf IsToolStripItemVisible(GetBtnClose(Me)) AndAlso IsToolStripItemEnabled(GetBtnClose(Me)) Then
                OnCloseClick(GetBtnClose(Me), o)
            End If
        Else
            HandleNextTabKey(CType(e, Form), o)
        End If
    End Sub

    Private Sub OnFormClosing(ByVal e As Object, ByVal o As FormClosingEventArgs)
        ' States 21 and 31 are the codes that OpenDetail gets from the add and edit handlers. In
        ' those states closing needs a Yes, and any other answer cancels the close.
        If GetActionState(Me) = 21 Or GetActionState(Me) = 31 Then
            If ShowNotification(GetConfirmCancelUpdateMessage(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> DialogResult.Yes Then
                SetCancelFlag(o, True)
            End If
        End If
    End Sub

    Private Sub OnFormClosed(ByVal e As Object, ByVal o As FormClosedEventArgs)
        ' Focus returns to the owner form, if there is one, after this form closes.
        If GetFormOwner(Me) IsNot Nothing Then
            ActivateForm(GetFormOwner(Me))
        End If
    End Sub

    Private Sub OnInfoClicked(ByVal e As Object, ByVal o As EventArgs)
        ShowAlert(LookupText(32836), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
    End Sub

#End Region

#Region "Private Methods"

    Private Sub OnCancelProcessClick(ByVal e As Object, ByVal o As EventArgs)
        ' Resets the process UI: the cancel button is tagged 1 and hidden, and the progress bar is
        ' zeroed and hidden before the cursor goes back to the default.
        SetToolStripItemTag(GetBtnCancelProcess(Me), 1)
        SetToolStripItemVisible(GetBtnCancelProcess(Me), False)
        SetProgressBarValue(GetToolStripProgressBar1(Me), 0)
        SetToolStripItemVisible(GetToolStripProgressBar1(Me), False)
        SetControlCursor(Me, GetDefaultCursor())
    End Sub

    Private Sub OnEditClick(ByVal e As Object, ByVal o As EventArgs)
        Dim processId As Integer
        Dim message As String

        ' Rows below the fixed row count are headers. For example, with one fixed row, current row
        ' 0 leaves the handler without any action.
        If GetCurrentRow(GetC1gPsth(Me)) < GetFixedRowCount(GetFlexGridRows(GetC1gPsth(Me))) Then
            Return
        End If

        ' The record ID is read from the current row's ID column and defaults to 0 when the cell
        ' has no value, which the next check rejects.
        processId = ToInt(GetDataValue(ToObjectValue(GetCellValue(GetC1gPsth(Me), GetCurrentRow(GetC1gPsth(Me)), LookupText(14010))), 0))
        If DataHelper.IsEmpty(processId) Then
            Return
        End If

        ' The message starts empty and is passed to IsTransEditable. Whatever it holds afterwards
        ' is appended to the refusal notification.
        message = String.Empty
        If TransactionHelper.IsTransEditable(processId, 32, message) Then
            OpenDetail(31)
        Else
            ShowNotification(ConcatStrings(LookupText(17240), message), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End If
    End Sub

    Private Sub OnActivatedCheck(ByVal e As Object, ByVal o As EventArgs)
        ' Uses the same header-row and empty-ID guards as editing, but opens the detail with code
        ' 22 without asking whether the record is editable.
        If GetCurrentRow(GetC1gPsth(Me)) < GetFixedRowCount(GetFlexGridRows(GetC1gPsth(Me))) Then
            Return
        End If

        If Not DataHelper.IsEmpty(ToInt(GetDataValue(ToObjectValue(GetCellValue(GetC1gPsth(Me), GetCurrentRow(GetC1gPsth(Me)), LookupText(14010))), 0))) Then
            OpenDetail(22)
        End If
    End Sub

    Private Sub OnAddClick(ByVal e As Object, ByVal o As EventArgs)
        ' Adding needs no selected row.
        OpenDetail(21)
    End Sub

#End Region

    Private Sub OnReloadRequested(ByVal e As Object, ByVal o As EventArgs)
        ' Reloads with the same argument that the form load uses.
        Me.loadData(True)
    End Sub

    Private Sub OnEmptyEvent(ByVal e As Object, ByVal o As EventArgs)

    End Sub

End Class
