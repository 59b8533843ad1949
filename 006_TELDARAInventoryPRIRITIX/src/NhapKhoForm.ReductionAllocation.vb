' Splits a reduction amount across the rows of the Gg grid in proportion to each row's subtotal
' column, and copies the Gg account and description boxes onto each row that receives a share. It
' also holds the event handlers for account boxes: an account picker, a rule that turns blank
' numeric input into zero, and validation that cancels the event when an entered account cannot be
' selected. A second amount, TienTnkPb, is computed as a percentage of the subtotal or as the
' foreign amount times the exchange rate, and the Tnk controls become tab stops only while the
' percentage is non-zero. CalculateGG ends by calling totalPhatSinh, so totals are refreshed after
' each allocation.
Imports TELDARA.CoreLib

Partial Public Class NhapKhoForm
    Inherits FormBase16

    ''' <summary>
    ''' Share for a row = round(row base / subtotal base × TienGgPb), where the base is the column
    ''' named by LookupText(11912). The last filled row gets whatever is left, so the shares always
    ''' add up exactly to TienGgPb. Example: amount 200, row bases 2, 3 and 5, subtotal 10: rows get
    ''' 40 and 60, and the last gets 200 − 100 = 100.
    ''' </summary>
    Public Sub CalculateGG()
        Dim summaryRow As Integer
        If Not IsFormEditable(Me) Then
            Exit Sub
        End If
        ' The subtotal grid's first non-fixed row holds the total base used as the divisor.
        summaryRow = GetGridFixedRowCount(GetGridRows(GetSubtotalEdit(Me)))
        ' A zero or negative total would make the ratios meaningless or divide by zero, so nothing
        ' is changed. This exit comes before the busy flag is set, so the flag is never left on.
        If IsLessEqual(GetDataValue(GetRawValue(GetGridCell(GetSubtotalEdit(Me), summaryRow, LookupText(11912))), 0), 0, False) Then
            Exit Sub
        End If
        SetGridIsBusy(GetGgGrid(Me), True)
        ' A blank or non-positive amount takes the Else branch below, which clears every row
        ' instead of allocating.
        If Not IsTextValueNull(GetTienGgPbEdit(Me)) AndAlso Not IsLessEqual(GetTextBoxValue(GetTienGgPbEdit(Me)), 0, False) Then
            ' Running sum of the rounded shares given so far. It is not updated for the last row,
            ' which only reads it.
            Dim allocated As Decimal = 0
            For rowIdx As Integer = GetGridFixedRowCount(GetGridRows(GetGgGrid(Me))) To GetRowCount(GetGridRows(GetGgGrid(Me))) - 1
                ' Allocation stops at the first new (placeholder) row, so that row and any after
                ' it are left untouched.
                If IsNewRow(GetRowAt2(GetGridRows(GetGgGrid(Me)), rowIdx)) Then
                    Exit For
                End If
                ' The last real row takes the remainder even when its own base is zero. This keeps
                ' the rounding error out of the earlier rows.
                If rowIdx = GetRowCount(GetGridRows(GetGgGrid(Me))) - 1 OrElse IsNewRow(GetRowAt2(GetGridRows(GetGgGrid(Me)), rowIdx + 1)) Then
                    SetRowField(GetRowAt2(GetGridRows(GetGgGrid(Me)), rowIdx), LookupText(31978), _
                        SubtractValues(GetTextBoxValue(GetTienGgPbEdit(Me)), allocated))
                ElseIf IsNotEqualValue(GetDataValue(GetRawValue(GetRowValue(GetRowAt2(GetGridRows(GetGgGrid(Me)), rowIdx), LookupText(11912))), 0), 0, False) Then
                    ' Only rows with a non-zero base get a proportional share. The stored rounded
                    ' value is then read back into the running sum.
                    SetRowField(GetRowAt2(GetGridRows(GetGgGrid(Me)), rowIdx), LookupText(31978), _
                        RoundAmount(ToDecimalValue(MultiplyValues(DivideValues(GetRowValue(GetRowAt2(GetGridRows(GetGgGrid(Me)), rowIdx), LookupText(11912)), _
                            GetGridCell(GetSubtotalEdit(Me), summaryRow, LookupText(11912))), GetTextBoxValue(GetTienGgPbEdit(Me))))))
                    allocated = ToDecimalValue(AddValues(allocated, GetRowValue(GetRowAt2(GetGridRows(GetGgGrid(Me)), rowIdx), LookupText(31978))))
                Else
                    ' A non-last row with a zero base gets no share.
                    SetRowField(GetRowAt2(GetGridRows(GetGgGrid(Me)), rowIdx), LookupText(31978), 0)
                End If
                ' Any row with a share takes the debit and credit accounts (box value and tag) and
                ' the description, but only from boxes that are not empty. A row left at zero has
                ' these fields cleared so no account is kept without an amount.
                If IsNotEqualValue(GetDataValue(GetRawValue(GetRowValue(GetRowAt2(GetGridRows(GetGgGrid(Me)), rowIdx), LookupText(31978))), 0), 0, False) Then
                    If CompareStrings(GetTextBoxText(GetTkNoGgBox(Me)), "", False) <> 0 Then
                        SetRowField(GetRowAt2(GetGridRows(GetGgGrid(Me)), rowIdx), LookupText(30332), GetRawValue(GetTextBoxValue(GetTkNoGgBox(Me))))
                        SetRowField(GetRowAt2(GetGridRows(GetGgGrid(Me)), rowIdx), LookupText(30358), GetRawValue(GetTextTag(GetTkNoGgBox(Me))))
                    End If
                    If CompareStrings(GetTextBoxText(GetTkCoGgBox(Me)), "", False) <> 0 Then
                        SetRowField(GetRowAt2(GetGridRows(GetGgGrid(Me)), rowIdx), LookupText(30384), GetRawValue(GetTextBoxValue(GetTkCoGgBox(Me))))
                        SetRowField(GetRowAt2(GetGridRows(GetGgGrid(Me)), rowIdx), LookupText(30410), GetRawValue(GetTextTag(GetTkCoGgBox(Me))))
                    End If
                    If CompareStrings(GetTextBoxText(GetDienGiaiGgBox(Me)), "", False) <> 0 Then
                        SetRowField(GetRowAt2(GetGridRows(GetGgGrid(Me)), rowIdx), LookupText(31996), GetTextBoxText(GetDienGiaiGgBox(Me)))
                    End If
                Else
                    SetRowField(GetRowAt2(GetGridRows(GetGgGrid(Me)), rowIdx), LookupText(30332), "")
                    SetRowField(GetRowAt2(GetGridRows(GetGgGrid(Me)), rowIdx), LookupText(30358), 0)
                    SetRowField(GetRowAt2(GetGridRows(GetGgGrid(Me)), rowIdx), LookupText(30384), "")
                    SetRowField(GetRowAt2(GetGridRows(GetGgGrid(Me)), rowIdx), LookupText(30410), 0)
                    SetRowField(GetRowAt2(GetGridRows(GetGgGrid(Me)), rowIdx), LookupText(31996), "")
                End If
            Next
        Else
            ' This loop does not stop at new rows; every non-fixed row is reset.
            For rowIdx As Integer = GetGridFixedRowCount(GetGridRows(GetGgGrid(Me))) To GetRowCount(GetGridRows(GetGgGrid(Me))) - 1
                SetRowField(GetRowAt2(GetGridRows(GetGgGrid(Me)), rowIdx), LookupText(31978), 0)
                SetRowField(GetRowAt2(GetGridRows(GetGgGrid(Me)), rowIdx), LookupText(30332), "")
                SetRowField(GetRowAt2(GetGridRows(GetGgGrid(Me)), rowIdx), LookupText(30358), 0)
                SetRowField(GetRowAt2(GetGridRows(GetGgGrid(Me)), rowIdx), LookupText(30384), "")
                SetRowField(GetRowAt2(GetGridRows(GetGgGrid(Me)), rowIdx), LookupText(30410), 0)
                SetRowField(GetRowAt2(GetGridRows(GetGgGrid(Me)), rowIdx), LookupText(31996), "")
            Next
        End If
        ' totalPhatSinh runs after the busy flag is cleared, so totals use the new shares.
        SetGridIsBusy(GetGgGrid(Me), False)
        totalPhatSinh()
    End Sub

    ''' <summary>
    ''' Opens the account list for the sender with no preset value, limited to detail accounts.
    ''' </summary>
    Private Sub HandleAccountSelect(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Lựa chọn bảng tài khoản => Truyền vào như 1 tham số
        Dim objTaiKhoan As New TELDARA.Dictionary.TaiKhoanClass
        objTaiKhoan.SelectList(Me, GetRawValue(sender), _gridTable, LookupText(17790), LookupText(10558), Nothing, AccountKind.ChiTiet)
    End Sub

    ''' <summary>
    ''' A blank text becomes zero, so later arithmetic never reads an empty value.
    ''' </summary>
    Private Sub HandleValueEntered(ByVal sender As Object, ByVal e As System.EventArgs)
        If IsEqualValue(LateGetMember(sender, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing), "", False) Then
            LateSetMember(sender, Nothing, LookupText(10314), New Object() {0}, Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' A blank box passes validation. Otherwise the entered value is looked up through SelectList.
    ''' </summary>
    Private Sub HandleFormValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If IsEqualValue(LateGetMember(sender, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing), "", False) Then
            Exit Sub
        End If
        Dim objTaiKhoan As New TELDARA.Dictionary.TaiKhoanClass
        Dim selectedSender As Object = GetRawValue(sender)
        Dim target As Object = sender
        Dim value As Object = GetRawValue(LateGetMember(target, Nothing, LookupText(17036), New Object() {}, Nothing, Nothing, Nothing))
        Dim dr_TaiKhoan As DataRow = objTaiKhoan.SelectList(Me, selectedSender, _gridTable, LookupText(17790), LookupText(10558), value, AccountKind.ChiTiet)
        ' The value is assigned back to the member it was read from after the lookup.
        LateSetComplexMember(target, Nothing, LookupText(17036), New Object() {value}, Nothing, Nothing, True, False)
        ' When no account row matches, the member named by LookupText(17628) on a sub-object of
        ' the sender is set to False, and the event is cancelled so the entry stays unaccepted.
        If dr_TaiKhoan Is Nothing Then
            LateSetComplexMember(LateGetMember(sender, Nothing, LookupText(17606), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(17628), New Object() {False}, Nothing, Nothing, False, True)
            SetCancel2(e, True)
        End If
    End Sub

    ''' <summary>
    ''' Same account picker as HandleAccountSelect.
    ''' </summary>
    Private Sub HandleSupplierLookup(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Lựa chọn bảng tài khoản => Truyền vào như 1 tham số
        Dim objTaiKhoan As New TELDARA.Dictionary.TaiKhoanClass
        objTaiKhoan.SelectList(Me, GetRawValue(sender), _gridTable, LookupText(17790), LookupText(10558), Nothing, AccountKind.ChiTiet)
    End Sub

    ''' <summary>
    ''' Same blank-to-zero rule as HandleValueEntered.
    ''' </summary>
    Private Sub HandleQuantityEntered(ByVal sender As Object, ByVal e As System.EventArgs)
        If IsEqualValue(LateGetMember(sender, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing), "", False) Then
            LateSetMember(sender, Nothing, LookupText(10314), New Object() {0}, Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Same account check as HandleFormValidating: a blank box passes, and an unmatched account
    ''' cancels the event.
    ''' </summary>
    Private Sub HandleFormClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If IsEqualValue(LateGetMember(sender, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing), "", False) Then
            Exit Sub
        End If
        Dim objTaiKhoan As New TELDARA.Dictionary.TaiKhoanClass
        Dim selectedSender As Object = GetRawValue(sender)
        Dim target As Object = sender
        Dim value As Object = GetRawValue(LateGetMember(target, Nothing, LookupText(17036), New Object() {}, Nothing, Nothing, Nothing))
        Dim dr_TaiKhoan As DataRow = objTaiKhoan.SelectList(Me, selectedSender, _gridTable, LookupText(17790), LookupText(10558), value, AccountKind.ChiTiet)
        LateSetComplexMember(target, Nothing, LookupText(17036), New Object() {value}, Nothing, Nothing, True, False)
        If dr_TaiKhoan Is Nothing Then
            LateSetComplexMember(LateGetMember(sender, Nothing, LookupText(17606), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(17628), New Object() {False}, Nothing, Nothing, False, True)
            SetCancel2(e, True)
        End If
    End Sub

    ''' <summary>
    ''' The Tnk amount, account, description and calculate controls can be reached by Tab only while
    ''' the percentage in PtrTnk is non-zero. A blank percentage reads as zero.
    ''' </summary>
    Private Sub RefreshControlStates()
        Dim enabled As Boolean = False
        If IsNotEqualValue(GetDataValue(GetRawValue(GetTextBoxValue(GetPtrTnkEdit(Me))), Decimal.Zero), 0, False) Then
            enabled = True
        Else
            enabled = False
        End If
        SetControlTabStop(GetTienTnkPbEdit(Me), enabled)
        SetControlTabStop(GetTienTnkNtPbEdit(Me), enabled)
        SetControlTabStop(GetTkCoTnkBox(Me), enabled)
        SetControlTabStop(GetTkNoTnkBox(Me), enabled)
        SetControlTabStop(GetDienGiaiTnkBox(Me), enabled)
        SetControlTabStop(GetTnkCalculateButton(Me), enabled)
    End Sub

    Private Sub HandleRecalculate(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim summaryRow As Integer
        If IsFormEditable(Me) Then
            summaryRow = GetGridFixedRowCount(GetGridRows(GetSubtotalEdit(Me)))
            ' TienTnkPb = round(subtotal base × PtrTnk / 100). Example: base 2,000,000 at 10 gives
            ' 200,000. Missing values count as zero, so the result is then 0.
            SetTextBoxValue(GetTienTnkPbEdit(Me), _
                RoundAmount(ToDecimalValue(DivideValues(MultiplyValues(GetDataValue(GetRawValue(GetGridCell(GetSubtotalEdit(Me), summaryRow, LookupText(11912))), 0), _
                    GetDataValue(GetRawValue(GetTextBoxValue(GetPtrTnkEdit(Me))), Decimal.Zero)), 100))))
            ' Tab stops are refreshed here because the percentage may have just changed.
            RefreshControlStates()
        End If
    End Sub

    Private Sub UpdateBalance(ByVal sender As Object, ByVal e As System.EventArgs)
        If IsFormEditable(Me) Then
            ' TienTnkPb = round(TienTnkNtPb × NhapTyGia). Example: 50 × 4 gives 200. A blank
            ' amount or rate gives 0.
            SetTextBoxValue(GetTienTnkPbEdit(Me), _
                RoundAmount(ToDecimalValue(MultiplyValues(GetDataValue(GetRawValue(GetTextBoxValue(GetTienTnkNtPbEdit(Me))), Decimal.Zero), _
                    GetDataValue(GetRawValue(GetTextBoxValue(GetNhapTyGiaEdit(Me))), Decimal.Zero)))))
        End If
    End Sub

End Class
