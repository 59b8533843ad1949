' Handles the keyboard, grid, account and discount events of the cost grid section of the stock
' receipt form. Most properties are reached through CallByName with names from LookupText, so each
' handler works on whatever control raised it. The Shift+F8 handler and the discount handlers both
' recompute totals after editing: the first calls totalPhatSinh then CalculateCP, and the others
' call CalculateCK or derive the discount amount.
Imports System.ComponentModel
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Controls
Imports TELDARA.Dictionary
Imports C1.Win.C1FlexGrid

Partial Public Class NhapKhoForm
    Inherits FormBase16

#Region " Private variables "

#End Region

#Region " Textbox "

    ''' <summary>
    ''' Handles Shift+F8 on the cost grid. It only acts when the grid has a current row and the
    ''' action state is 21 or 31.
    ''' </summary>
    Private Sub HandleKeyDown3(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' And binds tighter than Or, so this returns when there is no row, or when the state is
        ' neither 21 nor 31.
        If GetCpGrid(Me).Row < 0 Or Not (GetActionState(Me) = 21) And Not (GetActionState(Me) = 31) Then Return
        If Not e.Shift Then Return
        If e.KeyCode <> Keys.F8 Then Return
        ' Edits are committed first, so that a row still being typed is judged as saved or new.
        GetCpGrid(Me).FinishEditing()
        If GetCpGrid(Me).Rows(GetCpGrid(Me).Row).IsNew Then Return
        ' The second button is the default, so pressing Enter keeps the row unchanged. The commit
        ' and the recalculation below run whatever the answer.
        If ShowNotification(LookupText(19032), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = DialogResult.Yes Then
            GetCpGrid(Me).Item(GetCpGrid(Me).Row, LookupText(13882)) = -1
        End If
        Me.BindingContext(_detailTable).EndCurrentEdit()
        totalPhatSinh()
        CalculateCP()
        CallByName(sender, LookupText(19142), CallType.Method)
    End Sub

#End Region

#Region " Grid events "

    ''' <summary>
    ''' Fills an empty field of the sender's bound object with a form default when the current grid
    ''' cell changes.
    ''' </summary>
    Private Sub HandleGridRowColChanged2(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
        Dim prefix As String
        Dim columnName As String
        If CallByName(sender, LookupText(12276), CallType.Get) Is Nothing Then Return
        If GetCtGrid(Me).Row < 0 Then Return
        prefix = CStr(CallByName(sender, LookupText(10302), CallType.Get))
        Dim selectedValue As String = CStr(GetDataValue(CallByName(sender, LookupText(10314), CallType.Get), ""))
        ' Reads the name of the column at e.Col. The default key below is the sender's prefix
        ' joined to this name, so prefix "A" and column "B" look up "AB".
        columnName = CStr(CallByName(CallByName(CallByName(sender, LookupText(10324), CallType.Get, e.Col), LookupText(10302), CallType.Get), LookupText(18784), CallType.Get))
        If CallByName(sender, LookupText(12276), CallType.Get) Is Nothing Then Return
        ' Only empty values are filled, so text the user has already entered is never overwritten.
        If Not IsDataEmpty(CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get)) Then Return
        CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Let, GetFormDefaultValue(Me, prefix & columnName, ""))
    End Sub

#End Region

#Region " Account events "

    Private Sub LoadAccountsPrimary(sender As Object, e As System.EventArgs)
        Dim tai_khoan As New TaiKhoanClass
        tai_khoan.SelectList(Me, sender, _gridTable, LookupText(17790), LookupText(10558), Nothing, AccountKind.Detail)
    End Sub

    ''' <summary>
    ''' Resets the selected value to 0 once the text is cleared, so a stale account selection does
    ''' not outlive its text.
    ''' </summary>
    Private Sub ClearSelectionIfEmpty(ByVal sender As Object, ByVal e As System.EventArgs)
        If CallByName(sender, LookupText(17594), CallType.Get) = "" Then
            CallByName(sender, LookupText(10314), CallType.Let, 0)
        End If
    End Sub

    Private Sub LoadAccountsSecondary(sender As Object, e As System.EventArgs)
        Dim tai_khoan As New TaiKhoanClass
        tai_khoan.SelectList(Me, sender, _gridTable, LookupText(17790), LookupText(10558), Nothing, AccountKind.Detail)
    End Sub

    Private Sub ClearSelectionIfEmptyOnLoad(ByVal sender As Object, ByVal e As System.EventArgs)
        If CallByName(sender, LookupText(17594), CallType.Get) = "" Then
            CallByName(sender, LookupText(10314), CallType.Let, 0)
        End If
    End Sub

    ''' <summary>
    ''' Checks a typed account against the detail account list. An empty entry is allowed.
    ''' </summary>
    Private Sub ValidateAndLoadAccount(sender As Object, e As System.ComponentModel.CancelEventArgs)
        If CallByName(sender, LookupText(17594), CallType.Get) = "" Then Return
        Dim tai_khoan As New TaiKhoanClass
        Dim selectedValue As Object = CallByName(sender, LookupText(17036), CallType.Get)
        Dim row As DataRow = tai_khoan.SelectList(Me, sender, _gridTable, LookupText(17790), LookupText(10558), selectedValue, AccountKind.Detail)
        ' Writes the captured value back after the lookup has run.
        CallByName(sender, LookupText(17036), CallType.Let, selectedValue)
        ' When no account matches, a property of the sender's related object is set to False and
        ' the event is cancelled.
        If row Is Nothing Then
            CallByName(CallByName(sender, LookupText(17606), CallType.Get), LookupText(17628), CallType.Let, False)
            e.Cancel = True
        End If
    End Sub

#End Region

#Region " Form events "

    Private Sub CalculatePercentage(sender As Object, e As System.EventArgs)
        Dim fixedRow As Integer
        If Not IsFormEditable(Me) Then Return
        fixedRow = GetSubtotalEdit(Me).Rows.Fixed
        ' The amount is (first subtotal column minus second) times the percentage divided by 100,
        ' then rounded. For example, 1000 and 200 at 5% give 40.
        GetTienCkPbEdit(Me).Value = RoundAmount(CDec((GetDataValue(GetSubtotalEdit(Me).Item(fixedRow, LookupText(11912)), 0) - GetDataValue(GetSubtotalEdit(Me).Item(fixedRow, LookupText(12668)), 0)) * GetDataValue(GetPtrCkEdit(Me).Value, Decimal.Zero) / 100))
    End Sub

    ''' <summary>
    ''' The calculate button only takes part in tabbing when the sender holds a nonzero value.
    ''' </summary>
    Private Sub UpdateControlState(sender As Object, e As EventArgs)
        If GetDataValue(CallByName(sender, LookupText(17036), CallType.Get), 0) <> 0 Then
            GetCalculateCkButton(Me).TabStop = True
        Else
            GetCalculateCkButton(Me).TabStop = False
        End If
    End Sub

    Private Sub CalculateCkAndMoveNext(sender As Object, e As System.EventArgs)
        CalculateCK()
        ' Focus then moves forward to the next tab-stop control, wrapping past the last one.
        Me.SelectNextControl(CType(sender, Control), True, True, True, True)
    End Sub

#End Region
End Class
