' Routes keyboard shortcuts on the sales voucher form to its toolbar actions, and fills the
' voucher's default accounts when the business type changes. HandleKeyDown maps function keys and
' Escape to the matching button handlers, each guarded by that button's state, and passes
' unhandled keys to tab navigation. BusinessTypeChanged runs LoadVoucherFields and then
' settingForm. LoadVoucherFields reads account codes from the selected business-type model,
' resolves each against AccountTable, and writes the matching code and id into the shared _voucher
' object.
Imports TELDARA.Dictionary
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.CoreSystem

Partial Public Class BanHangForm
    Inherits FormBase16

#Region " Key Event "

    ''' <summary>
    ''' The sender arrives as e and the key arguments as o. Every key is tested through GetKeyCode2.
    ''' Branches left empty (F1, F2, F9, Ctrl+Return) still take the key, so it never reaches tab
    ''' navigation.
    ''' </summary>
    Private Sub HandleKeyDown(ByVal e As Object, ByVal o As System.Windows.Forms.KeyEventArgs)
        If GetKeyCode2(o) = Keys.F1 Then
        ElseIf GetKeyCode2(o) = Keys.F2 Then
        ElseIf GetKeyCode2(o) = Keys.F3 Then
            ' Shortcuts pass the same visible-and-enabled checks as the toolbar buttons, so a key
            ' cannot trigger an action whose button is hidden or disabled in the current state.
            If IsToolItemVisible(GetEditButton(Me)) AndAlso IsToolItemEnabled(GetEditButton(Me)) Then
                btnEdit_Click(GetEditButton(Me), o)
            End If
        ElseIf GetKeyCode2(o) = Keys.F4 Then
            If IsToolItemVisible(GetAddButton(Me)) AndAlso IsToolItemEnabled(GetAddButton(Me)) Then
                btnAdd_Click(GetAddButton(Me), o)
            End If
        ElseIf GetKeyCode2(o) = Keys.F5 Then
            If IsToolItemVisible(GetSaveButton(Me)) Then
                IsToolItemEnabled(GetSaveButton(Me))
            End If
        ElseIf GetKeyCode2(o) = Keys.F6 Then
            ' F6 and F10 run no action; they only show an alert built from a resource string
            ' followed by the no-permission message.
            ShowAlert(ConcatStrings(GetResourceString(17168), GetNoPermissionMessage()), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        ElseIf GetKeyCode2(o) = Keys.F7 Then
            If IsControlVisible(GetSelectAliasButton(Me)) AndAlso IsControlEnabled(GetSelectAliasButton(Me)) Then
                FillPostingRows(GetSelectAliasButton(Me), o)
            End If
        ElseIf IsControlKeyDown(o) And GetKeyCode2(o) = Keys.F8 Then
            If IsToolItemVisible(GetDeleteButton(Me)) AndAlso IsToolItemEnabled(GetDeleteButton(Me)) Then
                ConfirmAndDelete(GetDeleteButton(Me), o)
            End If
        ElseIf GetKeyCode2(o) = Keys.F9 Then
        ElseIf GetKeyCode2(o) = Keys.F10 Then
            ShowAlert(ConcatStrings(GetResourceString(17200), GetNoPermissionMessage()), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        ElseIf GetKeyCode2(o) = Keys.F11 Then
            ' F11 switches between Normal and Maximized; any state other than Normal, including
            ' Minimized, goes to Normal.
            If GetWindowState(Me) = FormWindowState.Normal Then
                SetWindowState(Me, FormWindowState.Maximized)
            Else
                SetWindowState(Me, FormWindowState.Normal)
            End If
        ElseIf GetKeyCode2(o) = Keys.F12 Then
            If IsToolItemVisible(GetSaveButton(Me)) AndAlso IsToolItemEnabled(GetSaveButton(Me)) Then
                SaveVoucher(GetSaveButton(Me), o)
            End If
        ElseIf GetKeyCode2(o) = Keys.Escape Then
            ' In action state 21 or 31 Escape cancels editing; in any other state it closes the
            ' form.
            If GetActionState(Me) = 21 Or GetActionState(Me) = 31 Then
                ' Cancel runs only when none of the four grids has an active cell editor, so
                ' Escape pressed while a cell is being edited does nothing here.
                If GetGridEditor(GetDebitGrid(Me)) Is Nothing AndAlso GetGridEditor(GetCreditGrid(Me)) Is Nothing AndAlso GetGridEditor(GetGridK(Me)) Is Nothing AndAlso GetGridEditor(GetGridVat(Me)) Is Nothing Then
                    If IsToolItemVisible(GetCancelButton(Me)) AndAlso IsToolItemEnabled(GetCancelButton(Me)) Then
                        CancelEdit(GetCancelButton(Me), o)
                    End If
                End If
            Else
                If IsToolItemVisible(GetCloseButton(Me)) AndAlso IsToolItemEnabled(GetCloseButton(Me)) Then
                    ReloadData(GetCloseButton(Me), o)
                End If
            End If
        ElseIf IsControlKeyDown(o) And GetKeyCode2(o) = Keys.Return Then
        Else
            ' The sender is cast to Form, so this path needs the event to be raised by a form; any
            ' other sender throws InvalidCastException.
            HandleTabNavigation(CType(e, Form), o)
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this handler only closes the form.
    ''' </summary>
    Private Sub ReloadData(ByVal e As Object, ByVal o As System.EventArgs)
        CloseForm(Me)
    End Sub

#End Region

    Private Sub BusinessTypeChanged(ByVal e As Object, ByVal o As System.EventArgs)
        ' Returns early while the form is busy or before the combo has a data source, so selection
        ' changes in those periods leave the voucher untouched. settingForm runs only after the
        ' accounts are loaded.
        If IsFormBusy(Me) Then Exit Sub
        If GetComboDataSource(GetBusinessType(Me)) Is Nothing Then Exit Sub
        LoadVoucherFields()
        settingForm()
    End Sub

    Private Sub LoadVoucherFields()
        Dim dr As DataRow
        ' With no selection (index -1) nothing changes, not even the business name text.
        If GetSelectedIndex(GetBusinessType(Me)) < 0 Then Exit Sub
        SetC1TextBoxValue(GetBusinessName(Me), GetBusinessOperationName(GetComboModel(GetBusinessType(Me))))

        ' This lookup pattern is used throughout. GetDbRowInfo resolves a code from the
        ' business-type model against AccountTable and returns a row or Nothing; on Nothing the
        ' voucher's fields stay as they were. On a hit, the row's code and id are read with
        ' DbHelper.GetValue, given the voucher's current value as its second argument.
        If Not IsEmptyValue(GetDebitAccountCode2(GetComboModel(GetBusinessType(Me)))) Then
            dr = DirectCast(GetDbRowInfo(GetResourceString(14254), GetResourceString(10558), GetDebitAccountCode2(GetComboModel(GetBusinessType(Me))), GetResourceString(17234), AccountTable), DataRow)
            If dr IsNot Nothing Then
                SetDk2DebitAccountCode(_voucher, DbHelper.GetValue(Of String)(ToObjectValue(GetRowField(dr, GetResourceString(10558))), DirectCast(GetDk2MaTkNo(_voucher), String)))
                SetDk2DebitAccountId(_voucher, DbHelper.GetValue(Of Integer)(ToObjectValue(GetRowField(dr, GetResourceString(14338))), GetDk2IdTkNo(_voucher)))
            End If
            ' Inside this block the Dk1 debit and credit codes are resolved without their own
            ' empty checks. The blocks below resolve them again when they are non-empty, so the
            ' later result is what remains.
            dr = DirectCast(GetDbRowInfo(GetResourceString(14254), GetResourceString(10558), GetDebitAccountCode(GetComboModel(GetBusinessType(Me))), GetResourceString(17234), AccountTable), DataRow)
            If dr IsNot Nothing Then
                SetDk1DebitAccountCode(_voucher, DbHelper.GetValue(Of String)(ToObjectValue(GetRowField(dr, GetResourceString(10558))), DirectCast(GetDk1MaTkNo(_voucher), String)))
                SetDk1DebitAccountId(_voucher, DbHelper.GetValue(Of Integer)(ToObjectValue(GetRowField(dr, GetResourceString(14338))), GetDk1IdTkNo(_voucher)))
            End If
            dr = DirectCast(GetDbRowInfo(GetResourceString(14254), GetResourceString(10558), GetCreditAccountCode(GetComboModel(GetBusinessType(Me))), GetResourceString(17234), AccountTable), DataRow)
            If dr IsNot Nothing Then
                SetDk1CreditAccountCode(_voucher, DbHelper.GetValue(Of String)(ToObjectValue(GetRowField(dr, GetResourceString(10558))), DirectCast(GetDk1MaTkCo(_voucher), String)))
                SetDk1CreditAccountId(_voucher, DbHelper.GetValue(Of Integer)(ToObjectValue(GetRowField(dr, GetResourceString(14338))), GetDk1IdTkCo(_voucher)))
            End If
        End If

        ' Dk2 credit is resolved only when its own code is present, regardless of whether the Dk2
        ' debit block above ran.
        If Not IsEmptyValue(GetCreditAccountCode2(GetComboModel(GetBusinessType(Me)))) Then
            dr = DirectCast(GetDbRowInfo(GetResourceString(14254), GetResourceString(10558), GetCreditAccountCode2(GetComboModel(GetBusinessType(Me))), GetResourceString(17234), AccountTable), DataRow)
            If dr IsNot Nothing Then
                SetDk2CreditAccountCode(_voucher, DbHelper.GetValue(Of String)(ToObjectValue(GetRowField(dr, GetResourceString(10558))), DirectCast(GetDk2MaTkCo(_voucher), String)))
                SetDk2CreditAccountId(_voucher, DbHelper.GetValue(Of Integer)(ToObjectValue(GetRowField(dr, GetResourceString(14338))), GetDk2IdTkCo(_voucher)))
            End If
        End If

        If Not IsEmptyValue(GetDebitAccountCode(GetComboModel(GetBusinessType(Me)))) Then
            dr = DirectCast(GetDbRowInfo(GetResourceString(14254), GetResourceString(10558), GetDebitAccountCode(GetComboModel(GetBusinessType(Me))), GetResourceString(17234), AccountTable), DataRow)
            If dr IsNot Nothing Then
                SetDk1DebitAccountCode(_voucher, DbHelper.GetValue(Of String)(ToObjectValue(GetRowField(dr, GetResourceString(10558))), DirectCast(GetDk1MaTkNo(_voucher), String)))
                SetDk1DebitAccountId(_voucher, DbHelper.GetValue(Of Integer)(ToObjectValue(GetRowField(dr, GetResourceString(14338))), GetDk1IdTkNo(_voucher)))
            End If
        End If

        If Not IsEmptyValue(GetCreditAccountCode(GetComboModel(GetBusinessType(Me)))) Then
            dr = DirectCast(GetDbRowInfo(GetResourceString(14254), GetResourceString(10558), GetCreditAccountCode(GetComboModel(GetBusinessType(Me))), GetResourceString(17234), AccountTable), DataRow)
            If dr IsNot Nothing Then
                SetDk1CreditAccountCode(_voucher, DbHelper.GetValue(Of String)(ToObjectValue(GetRowField(dr, GetResourceString(10558))), DirectCast(GetDk1MaTkCo(_voucher), String)))
                SetDk1CreditAccountId(_voucher, DbHelper.GetValue(Of Integer)(ToObjectValue(GetRowField(dr, GetResourceString(14338))), GetDk1IdTkCo(_voucher)))
            End If
        End If

        ' Discount accounts are also shown on the form. After the voucher is updated, the text box
        ' gets the code and its Tag gets the id. Example: if the discount debit code resolves,
        ' GetAccountCodeNoCk shows GetCkMaTkNo(_voucher) with GetCkIdTkNo(_voucher) in Tag; if the
        ' lookup returns Nothing, the box keeps its previous content.
        If Not IsEmptyValue(GetDiscountDebitAccountCode(GetComboModel(GetBusinessType(Me)))) Then
            dr = DirectCast(GetDbRowInfo(GetResourceString(14254), GetResourceString(10558), GetDiscountDebitAccountCode(GetComboModel(GetBusinessType(Me))), GetResourceString(17234), AccountTable), DataRow)
            If dr IsNot Nothing Then
                SetDiscountDebitAccountCode(_voucher, DbHelper.GetValue(Of String)(ToObjectValue(GetRowField(dr, GetResourceString(10558))), DirectCast(GetCkMaTkNo(_voucher), String)))
                SetDiscountDebitAccountId(_voucher, DbHelper.GetValue(Of Integer)(ToObjectValue(GetRowField(dr, GetResourceString(14338))), GetCkIdTkNo(_voucher)))
                SetC1TextBoxValue(GetAccountCodeNoCk(Me), GetCkMaTkNo(_voucher))
                SetC1TextBoxTag(GetAccountCodeNoCk(Me), GetCkIdTkNo(_voucher))
            End If
        End If

        ' Follows the discount debit steps, writing the credit-side code and id to
        ' GetAccountCodeCoCk.
        If Not IsEmptyValue(GetDiscountCreditAccountCode(GetComboModel(GetBusinessType(Me)))) Then
            dr = DirectCast(GetDbRowInfo(GetResourceString(14254), GetResourceString(10558), GetDiscountCreditAccountCode(GetComboModel(GetBusinessType(Me))), GetResourceString(17234), AccountTable), DataRow)
            If dr IsNot Nothing Then
                SetDiscountCreditAccountCode(_voucher, DbHelper.GetValue(Of String)(ToObjectValue(GetRowField(dr, GetResourceString(10558))), DirectCast(GetCkMaTkCo(_voucher), String)))
                SetDiscountCreditAccountId(_voucher, DbHelper.GetValue(Of Integer)(ToObjectValue(GetRowField(dr, GetResourceString(14338))), GetCkIdTkCo(_voucher)))
                SetC1TextBoxValue(GetAccountCodeCoCk(Me), GetCkMaTkCo(_voucher))
                SetC1TextBoxTag(GetAccountCodeCoCk(Me), GetCkIdTkCo(_voucher))
            End If
        End If
    End Sub

End Class
