' Event handlers for a sales form: a confirmed row delete in the credit grid, default text for
' grid cell editors, unit price refresh from the cart table into the debit grid, account lookups
' with validation, and a percentage amount that follows the subtotal grid. Many handlers reach
' properties and methods on the sender through CallByName, using member names fetched by
' GetResourceString. Changes to a grid row are followed by totalPhatSinh, and the credit grid
' delete also calls CalculateCP.
Imports TELDARA.Controls
Imports C1.Win.C1FlexGrid
Imports TELDARA.Dictionary
Imports TELDARA.Importer
Imports TELDARA.CoreLib
Imports TELDARA.Transaction
Imports TELDARA.Extensions

Partial Public Class BanHangForm
    Inherits FormBase16

    Private Sub HandleCreditGridKeyDown(sender As Object, e As KeyEventArgs)
        ' And binds tighter than Or, so this exits when there is no current row or when the action
        ' state is neither 21 nor 31.
        If GetCreditGrid(Me).Row < 0 Or GetActionState(Me) <> 21 And GetActionState(Me) <> 31 Then Exit Sub
        If Not e.Shift Then Exit Sub
        If e.KeyCode <> Keys.F8 Then Exit Sub
        ' Commits any open cell edit before the row is checked and flagged.
        GetCreditGrid(Me).FinishEditing()
        If IsRowNew(GetCreditGrid(Me).Rows(GetCreditGrid(Me).Row)) Then Exit Sub
        ' Button2 is the default, so pressing Enter declines. The binding commit, the totals and
        ' the sender call below run whether or not the user confirms.
        If ShowMessage(GetResourceString(19032), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = DialogResult.Yes Then
            GetCreditGrid(Me)(GetCreditGrid(Me).Row, GetResourceString(13882)) = -1
        End If
        Me.BindingContext(GoodsDetailTable).EndCurrentEdit()
        totalPhatSinh()
        CalculateCP()
        CallByName(sender, GetResourceString(19142), CallType.Method)
    End Sub

    ''' <summary>
    ''' Fills an empty cell editor with a stored default when the column is opened for editing. A
    ''' column matching the sender's value plus the suffix copies that column from the debit grid's
    ''' current row instead.
    ''' </summary>
    Private Sub HandleGridCellEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs)
        Dim AOwnerName As String, AValue As String, ACotKey As String, ACellText As String
        If CallByName(sender, GetResourceString(12276), CallType.Get) Is Nothing Then Exit Sub
        ' Checks the debit grid's row even when the sender is another grid, because the else
        ' branch reads from it.
        If GetDebitGrid(Me).Row < 0 Then Exit Sub
        AOwnerName = CStr(CallByName(sender, GetResourceString(10302), CallType.Get))
        AValue = CStr(GetDataValue(CallByName(sender, GetResourceString(10314), CallType.Get), ""))
        ACotKey = CStr(CallByName(CallByName(CallByName(sender, GetResourceString(10324), CallType.Get, e.Col), GetResourceString(10302), CallType.Get), GetResourceString(18784), CallType.Get))
        If ACotKey <> AValue & GetResourceString(12306) Then
            If CallByName(sender, GetResourceString(12276), CallType.Get) Is Nothing Then Exit Sub
            If IsDataEmpty(CallByName(CallByName(sender, GetResourceString(12276), CallType.Get), GetResourceString(17594), CallType.Get)) Then
                ' The default is looked up under the owner name joined with the column key. The
                ' editor text is set only while it is empty.
                CallByName(CallByName(sender, GetResourceString(12276), CallType.Get), GetResourceString(17594), CallType.Let, GetDefaultSetting(Me, AOwnerName & ACotKey, ""))
            End If
        Else
            ACellText = GetDebitGrid(Me)(GetDebitGrid(Me).Row, GetResourceString(12306)).ToString()
            CallByName(CallByName(sender, GetResourceString(12276), CallType.Get), GetResourceString(17594), CallType.Let, ACellText)
        End If
    End Sub

    ''' <summary>
    ''' Reads the key in the given row of the sender and aggregates matching _cartTable rows into a
    ''' price. It writes that price into the debit grid row with the same key, then copies that
    ''' row's other column back to the sender.
    ''' </summary>
    Public Sub UPDATE_TIEN_CP(sender As Object, rowIndex As Integer)
        Dim ACotMa As String, ACotQC As String, AIDVT As Integer, ADonGia As Decimal, WT As Integer
        Dim AGridName As String
        ACotMa = GetResourceString(10130)
        AGridName = CStr(CallByName(sender, GetResourceString(10302), CallType.Get))
        ACotQC = CStr(GetDataValue(CallByName(sender, GetResourceString(10314), CallType.Get), ""))
        ' A null key becomes 0, and 0 is then used in the filter and the search.
        AIDVT = CInt(GetDataValue(sender(rowIndex, ACotQC & ACotMa), 0))
        ADonGia = CDec(GetDataValue(_cartTable.Compute(GetResourceString(22186) & ACotQC & GetResourceString(22198), GetResourceString(22212) & ACotQC & ACotMa & GetResourceString(19794) & CStr(AIDVT)), 0))
        ' FindRow returns -1 when no match exists. In that case nothing is written, but the totals
        ' are still recalculated.
        WT = GetDebitGrid(Me).FindRow(AIDVT, GetDebitGrid(Me).Rows.Fixed, GetDebitGrid(Me).Cols(ACotMa).Index, False)
        If WT >= 0 Then
            GetDebitGrid(Me)(WT, GetResourceString(12668)) = ADonGia
            sender(rowIndex, ACotQC & GetResourceString(14024)) = GetDebitGrid(Me)(WT, GetResourceString(15590))
        End If
        totalPhatSinh()
    End Sub

    Private Sub LoadAccountList2(sender As Object, e As System.EventArgs)
        Dim tkc As New TaiKhoanClass
        ' Passing Nothing opens the account list with no preset value. ReloadAccountList does the
        ' same.
        tkc.SelectList(Me, sender, AccountTable, GetResourceString(17790), GetResourceString(10558), Nothing, AccountKind.Thanhtoan)
    End Sub

    Private Sub ResetSelectionIfBlank(sender As Object, e As System.EventArgs)
        ' Blank text resets the value to 0, so the old account is not kept.
        If CallByName(sender, GetResourceString(17594), CallType.Get) = "" Then
            CallByName(sender, GetResourceString(10314), CallType.Let, 0)
        End If
    End Sub

    Private Sub ValidateAccountSelection(sender As Object, e As System.ComponentModel.CancelEventArgs)
        If CallByName(sender, GetResourceString(17594), CallType.Get) = "" Then Exit Sub
        Dim Rw As DataRow, AValue As Object, tkc As New TaiKhoanClass
        AValue = CallByName(sender, GetResourceString(17036), CallType.Get)
        ' Looks up the typed value among payment accounts. It writes AValue back to the sender.
        Rw = tkc.SelectList(Me, sender, AccountTable, GetResourceString(17790), GetResourceString(10558), AValue, AccountKind.Thanhtoan)
        CallByName(sender, GetResourceString(17036), CallType.Let, AValue)
        If Rw Is Nothing Then
            ' When no account matches, a flag on a related object is set to False. Cancelling the
            ' event keeps focus on the control.
            CallByName(CallByName(sender, GetResourceString(17606), CallType.Get), GetResourceString(17628), CallType.Let, False)
            e.Cancel = True
        End If
    End Sub

    Private Sub ReloadAccountList(sender As Object, e As System.EventArgs)
        Dim tkc As New TaiKhoanClass
        tkc.SelectList(Me, sender, AccountTable, GetResourceString(17790), GetResourceString(10558), Nothing, AccountKind.Thanhtoan)
    End Sub

    Private Sub ResetSelectionOnEmpty(sender As Object, e As System.EventArgs)
        If CallByName(sender, GetResourceString(17594), CallType.Get) = "" Then
            CallByName(sender, GetResourceString(10314), CallType.Let, 0)
        End If
    End Sub

    Private Sub ValidateAccountOnClosing(sender As Object, e As System.ComponentModel.CancelEventArgs)
        If CallByName(sender, GetResourceString(17594), CallType.Get) = "" Then Exit Sub
        Dim Rw As DataRow, AValue As Object, tkc As New TaiKhoanClass
        AValue = CallByName(sender, GetResourceString(17036), CallType.Get)
        Rw = tkc.SelectList(Me, sender, AccountTable, GetResourceString(17790), GetResourceString(10558), AValue, AccountKind.Thanhtoan)
        CallByName(sender, GetResourceString(17036), CallType.Let, AValue)
        If Rw Is Nothing Then
            CallByName(CallByName(sender, GetResourceString(17606), CallType.Get), GetResourceString(17628), CallType.Let, False)
            e.Cancel = True
        End If
    End Sub

    Private Sub PrintInvoice(sender As Object, e As System.EventArgs)
        Dim ARow As Integer
        If Not IsFormEditable(Me) Then Exit Sub
        ARow = GetSubtotalGrid(Me).Rows.Fixed
        ' Rounded (first column − second column) × discount ÷ 100, read from the first non-fixed
        ' row. For example, 1000 and 200 at a 5% discount give 40.
        GetAmountCkPb(Me).Value = RoundAmount(CDec((GetDataValue(GetSubtotalGrid(Me)(ARow, GetResourceString(11912)), 0) - GetDataValue(GetSubtotalGrid(Me)(ARow, GetResourceString(12668)), 0)) * GetDataValue(GetTextValue(GetDiscountCk(Me)), 0) / 100))
    End Sub

    Private Sub EnableEditing(sender As Object, e As System.EventArgs)
        ' Only a nonzero value puts the calculate button in the tab order.
        If GetDataValue(CallByName(sender, GetResourceString(17036), CallType.Get), 0) <> 0 Then
            SetControlTabStop(GetCalculateCkButton(Me), True)
        Else
            SetControlTabStop(GetCalculateCkButton(Me), False)
        End If
    End Sub

    Private Sub RecalculateAndRefresh(sender As Object, e As System.EventArgs)
        Me.CalculateCK()
        ' Moves focus forward to the next control, searching nested controls and wrapping around.
        Me.SelectNextControl(CType(sender, Control), True, True, True, True)
    End Sub
End Class
