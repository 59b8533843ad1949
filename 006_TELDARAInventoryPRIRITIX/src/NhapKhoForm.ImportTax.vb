' Spreads an amount entered on the form across the data rows of a grid, in proportion to each
' row's value against a subtotal row, and handles account lookups and related amount fields.
' CalculateTNK works in one of two ways. When both amount boxes are zero or less, it clears the
' allocation fields of every row. Otherwise it splits the TienTnkPb amount by each row's share,
' gives the last row the remainder, and copies the account and description text into rows that get
' a nonzero allocation. The account handlers open TaiKhoanClass.SelectList over _gridTable for
' AccountKind.ChiTiet. The percentage and exchange handlers recompute the TienTdbPb amount.
Imports TELDARA.Dictionary
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Inventory
Imports TELDARA.Transaction

Partial Public Class NhapKhoForm
    Inherits FormBase16

    Public Sub CalculateTNK()
        If Not IsFormEditable(Me) Then Exit Sub
        ' The value in this first non-fixed subtotal row is the denominator for every row's share.
        Dim subtotalRow As Integer = GetGridFixedRowCount(GetGridRows(GetSubtotalEdit(Me)))
        ' Returning here, before the grid is marked busy, also keeps the division below from
        ' running with a zero or negative subtotal.
        If IsLessEqual(GetDataValue(GetRawValue(GetGridCell(GetSubtotalEdit(Me), subtotalRow, LookupText(11912))), 0), 0, False) Then Exit Sub
        ' The busy flag is cleared again before totalPhatSinh runs.
        SetGridIsBusy(GetTnkGrid(Me), True)
        ' When both amounts are zero or less, every row after the fixed rows is reset, with
        ' numeric fields set to 0 and text fields to empty; this loop has no new-row check.
        If IsLessEqual(GetDataValue(GetRawValue(GetTextBoxValue(GetTienTnkPbEdit(Me))), 0D), 0, False) AndAlso IsLessEqual(GetDataValue(GetRawValue(GetTextBoxValue(GetTienTdbPbEdit(Me))), 0D), 0, False) Then
            For i As Integer = GetGridFixedRowCount(GetGridRows(GetTnkGrid(Me))) To GetRowCount(GetGridRows(GetTnkGrid(Me))) - 1
                SetRowField(GetRowAt2(GetGridRows(GetTnkGrid(Me)), i), LookupText(30752), 0)
                SetRowField(GetRowAt2(GetGridRows(GetTnkGrid(Me)), i), LookupText(32024), 0)
                SetRowField(GetRowAt2(GetGridRows(GetTnkGrid(Me)), i), LookupText(30436), "")
                SetRowField(GetRowAt2(GetGridRows(GetTnkGrid(Me)), i), LookupText(30464), 0)
                SetRowField(GetRowAt2(GetGridRows(GetTnkGrid(Me)), i), LookupText(30492), "")
                SetRowField(GetRowAt2(GetGridRows(GetTnkGrid(Me)), i), LookupText(30520), 0)
                SetRowField(GetRowAt2(GetGridRows(GetTnkGrid(Me)), i), LookupText(30778), 0)
                SetRowField(GetRowAt2(GetGridRows(GetTnkGrid(Me)), i), LookupText(32044), 0)
                SetRowField(GetRowAt2(GetGridRows(GetTnkGrid(Me)), i), LookupText(30548), "")
                SetRowField(GetRowAt2(GetGridRows(GetTnkGrid(Me)), i), LookupText(30576), 0)
                SetRowField(GetRowAt2(GetGridRows(GetTnkGrid(Me)), i), LookupText(30604), "")
                SetRowField(GetRowAt2(GetGridRows(GetTnkGrid(Me)), i), LookupText(30632), 0)
                SetRowField(GetRowAt2(GetGridRows(GetTnkGrid(Me)), i), LookupText(32064), "")
            Next
        Else
            ' Running sum of the rounded shares already written to earlier rows.
            Dim allocated As Decimal = 0D
            For i As Integer = GetGridFixedRowCount(GetGridRows(GetTnkGrid(Me))) To GetRowCount(GetGridRows(GetTnkGrid(Me))) - 1
                ' The new-row placeholder and anything after it are never allocated.
                If IsNewRow(GetRowAt2(GetGridRows(GetTnkGrid(Me)), i)) Then Exit For
                ' The last data row takes the entered amount minus the earlier shares, so the
                ' total matches exactly despite rounding. For example, with 100 to split and two
                ' earlier shares of 33.33, the last row gets 33.34. This happens even when the
                ' last row's own value is zero.
                If i = GetRowCount(GetGridRows(GetTnkGrid(Me))) - 1 OrElse IsNewRow(GetRowAt2(GetGridRows(GetTnkGrid(Me)), i + 1)) Then
                    SetRowField(GetRowAt2(GetGridRows(GetTnkGrid(Me)), i), LookupText(32024), SubtractValues(GetTextBoxValue(GetTienTnkPbEdit(Me)), allocated))
                ElseIf IsNotEqualValue(GetDataValue(GetRawValue(GetRowValue(GetRowAt2(GetGridRows(GetTnkGrid(Me)), i), LookupText(11912))), 0), 0, False) Then
                    ' Share equals row value divided by subtotal, times amount, then rounded. For
                    ' example, a row value of 40 with a subtotal of 200 and an amount of 50 gives
                    ' 10.
                    SetRowField(GetRowAt2(GetGridRows(GetTnkGrid(Me)), i), LookupText(32024), RoundAmount(ToDecimalValue(MultiplyValues(DivideValues(GetRowValue(GetRowAt2(GetGridRows(GetTnkGrid(Me)), i), LookupText(11912)), GetGridCell(GetSubtotalEdit(Me), subtotalRow, LookupText(11912))), GetTextBoxValue(GetTienTnkPbEdit(Me))))))
                    ' The sum is taken from the value stored in the grid, so the remainder
                    ' reflects what the rows actually hold.
                    allocated = ToDecimalValue(AddValues(allocated, GetRowValue(GetRowAt2(GetGridRows(GetTnkGrid(Me)), i), LookupText(32024))))
                Else
                    ' Rows with a zero value get 0 and add nothing to the running sum.
                    SetRowField(GetRowAt2(GetGridRows(GetTnkGrid(Me)), i), LookupText(32024), 0)
                End If
                ' Rows with a nonzero allocation copy in the value and tag of each account box and
                ' the description text; a blank box leaves that row field unchanged.
                If IsNotEqualValue(GetDataValue(GetRawValue(GetRowValue(GetRowAt2(GetGridRows(GetTnkGrid(Me)), i), LookupText(32024))), 0), 0, False) Then
                    If CompareStrings(GetTextBoxText(GetTkNoTnkBox(Me)), "", False) <> 0 Then
                        SetRowField(GetRowAt2(GetGridRows(GetTnkGrid(Me)), i), LookupText(30436), GetRawValue(GetTextBoxValue(GetTkNoTnkBox(Me))))
                        SetRowField(GetRowAt2(GetGridRows(GetTnkGrid(Me)), i), LookupText(30464), GetRawValue(GetTextTag(GetTkNoTnkBox(Me))))
                    End If
                    If CompareStrings(GetTextBoxText(GetTkCoTnkBox(Me)), "", False) <> 0 Then
                        SetRowField(GetRowAt2(GetGridRows(GetTnkGrid(Me)), i), LookupText(30492), GetRawValue(GetTextBoxValue(GetTkCoTnkBox(Me))))
                        SetRowField(GetRowAt2(GetGridRows(GetTnkGrid(Me)), i), LookupText(30520), GetRawValue(GetTextTag(GetTkCoTnkBox(Me))))
                    End If
                    If CompareStrings(GetTextBoxText(GetDienGiaiTnkBox(Me)), "", False) <> 0 Then
                        SetRowField(GetRowAt2(GetGridRows(GetTnkGrid(Me)), i), LookupText(32064), GetTextBoxText(GetDienGiaiTnkBox(Me)))
                    End If
                Else
                    ' Rows that ended with zero allocation have their account and description
                    ' fields cleared so no stale entries remain.
                    SetRowField(GetRowAt2(GetGridRows(GetTnkGrid(Me)), i), LookupText(30436), "")
                    SetRowField(GetRowAt2(GetGridRows(GetTnkGrid(Me)), i), LookupText(30464), 0)
                    SetRowField(GetRowAt2(GetGridRows(GetTnkGrid(Me)), i), LookupText(30492), "")
                    SetRowField(GetRowAt2(GetGridRows(GetTnkGrid(Me)), i), LookupText(30520), 0)
                    SetRowField(GetRowAt2(GetGridRows(GetTnkGrid(Me)), i), LookupText(32064), "")
                End If
            Next
        End If
        SetGridIsBusy(GetTnkGrid(Me), False)
        ' Totals are refreshed after either branch.
        totalPhatSinh()
    End Sub

    ''' <summary>
    ''' After recalculating, focus moves on to the control that follows the button.
    ''' </summary>
    Private Sub HandleCalculateClick(sender As Object, e As EventArgs)
        CalculateTNK()
        SelectNextControl3(Me, CType(sender, Control), True, True, True, True)

    End Sub

    ''' <summary>
    ''' Opens the account list for the sender's value with no extra filter argument.
    ''' </summary>
    Private Sub LoadDataTable(sender As Object, e As EventArgs)
        Dim TaiKhoanBS = New TaiKhoanClass
        TaiKhoanBS.SelectList(Me, GetRawValue(sender), _gridTable, LookupText(17790), LookupText(10558), Nothing, AccountKind.ChiTiet)
    End Sub

    ''' <summary>
    ''' An empty entry has the member named by LookupText(10314) set to 0.
    ''' </summary>
    Private Sub HandleTextChanged(sender As Object, e As EventArgs)
        If IsEqualValue(LateGetMember(sender, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing), "", False) Then
            LateSetMember(sender, Nothing, LookupText(10314), New Object() {0}, Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' An empty entry passes validation. Otherwise the sender's value is looked up together with
    ''' the value read through LookupText(17036). When no account row is found, a member of a
    ''' related object is set to False and the event is cancelled, keeping focus on the control.
    ''' </summary>
    Private Sub ValidateAndLoad(sender As Object, e As System.ComponentModel.CancelEventArgs)
        If IsEqualValue(LateGetMember(sender, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing), "", False) Then
            Exit Sub
        End If

        Dim _grid = sender
        Dim _DauMuc = GetRawValue(LateGetMember(_grid, Nothing, LookupText(17036), New Object() {}, Nothing, Nothing, Nothing))

        Dim TaiKhoanBS = New TaiKhoanClass
        Dim _AccountRow = TaiKhoanBS.SelectList(Me, GetRawValue(sender), _gridTable, LookupText(17790), LookupText(10558), _DauMuc, AccountKind.ChiTiet)
        ' The value read before the lookup is written back to the sender afterwards.
        LateSetComplexMember(_grid, Nothing, LookupText(17036), New Object() {_DauMuc}, Nothing, Nothing, True, False)
        If _AccountRow Is Nothing Then
            LateSetComplexMember(LateGetMember(sender, Nothing, LookupText(17606), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(17628), New Object() {False}, Nothing, Nothing, False, True)
            SetCancel2(e, True)
        End If
    End Sub

    ''' <summary>
    ''' Same account lookup as LoadDataTable, triggered by the search button.
    ''' </summary>
    Private Sub HandleSearchClick(sender As Object, e As EventArgs)
        Dim TaiKhoanBS = New TaiKhoanClass
        TaiKhoanBS.SelectList(Me, GetRawValue(sender), _gridTable, LookupText(17790), LookupText(10558), Nothing, AccountKind.ChiTiet)
    End Sub

    ''' <summary>
    ''' Same empty-to-zero rule as HandleTextChanged.
    ''' </summary>
    Private Sub HandleValueChanged(sender As Object, e As EventArgs)
        If IsEqualValue(LateGetMember(sender, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing), "", False) Then
            LateSetMember(sender, Nothing, LookupText(10314), New Object() {0}, Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Same validation as ValidateAndLoad: empty passes, and an unmatched account cancels the
    ''' event.
    ''' </summary>
    Private Sub HandleValidating(sender As Object, e As System.ComponentModel.CancelEventArgs)

        If IsEqualValue(LateGetMember(sender, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing), "", False) Then
            Exit Sub
        End If

        Dim _grid = sender
        Dim _DauMuc = GetRawValue(LateGetMember(_grid, Nothing, LookupText(17036), New Object() {}, Nothing, Nothing, Nothing))

        Dim TaiKhoanBS = New TaiKhoanClass
        Dim _AccountRow = TaiKhoanBS.SelectList(Me, GetRawValue(sender), _gridTable, LookupText(17790), LookupText(10558), _DauMuc, AccountKind.ChiTiet)
        LateSetComplexMember(_grid, Nothing, LookupText(17036), New Object() {_DauMuc}, Nothing, Nothing, True, False)
        If _AccountRow Is Nothing Then
            LateSetComplexMember(LateGetMember(sender, Nothing, LookupText(17606), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(17628), New Object() {False}, Nothing, Nothing, False, True)
            SetCancel2(e, True)
        End If
    End Sub


#Region "PhieuChi"

#Region "Function"


    ''' <summary>
    ''' The five TDB input controls and the calculate button are tab stops only while the percentage
    ''' box holds a nonzero value.
    ''' </summary>
    Private Sub UpdateTotals()
        Dim disabled As Boolean = False
        ' A missing percentage counts as 0, which turns the tab stops off.
        If IsNotEqualValue(GetDataValue(GetRawValue(GetTextBoxValue(GetPtrTdbEdit(Me))), 0D), 0, False) Then
            disabled = True
        Else
            disabled = False
        End If
        SetControlTabStop(GetTkCoTdbBox(Me), disabled)
        SetControlTabStop(GetTkNoTdbBox(Me), disabled)
        SetControlTabStop(GetTienTdbPbEdit(Me), disabled)
        SetControlTabStop(GetTienTdbNtPbEdit(Me), disabled)
        SetControlTabStop(GetDienGiaiTdbBox(Me), disabled)
        SetControlTabStop(GetCalculateButton(Me), disabled)


    End Sub
#End Region


#Region "Event"

    ''' <summary>
    ''' Amount equals subtotal value times percentage divided by 100, rounded. For example, a
    ''' subtotal of 2,000,000 at 10 gives 200,000. Tab stops are then refreshed for the new
    ''' percentage. Nothing happens while the form is not editable.
    ''' </summary>
    Private Sub UpdatePercentages(sender As Object, e As EventArgs)
        Dim cu As Integer
        If IsFormEditable(Me) Then
            cu = GetGridFixedRowCount(GetGridRows(GetSubtotalEdit(Me)))
            SetTextBoxValue(GetTienTdbPbEdit(Me), RoundAmount(ToDecimalValue(DivideValues(MultiplyValues(GetDataValue(GetRawValue(GetGridCell(GetSubtotalEdit(Me), cu, LookupText(11912))), 0), GetDataValue(GetRawValue(GetTextBoxValue(GetPtrTdbEdit(Me))), 0D)), 100))))
            UpdateTotals()
        End If
    End Sub

    ''' <summary>
    ''' Amount equals foreign amount times exchange rate, rounded, with missing values counted as 0.
    ''' For example, 100 at a rate of 23,000 gives 2,300,000. Tab stops are not refreshed here.
    ''' </summary>
    Private Sub UpdateExchangeAmount(sender As Object, e As EventArgs)
        If IsFormEditable(Me) Then
            SetTextBoxValue(GetTienTdbPbEdit(Me), RoundAmount(ToDecimalValue(MultiplyValues(GetDataValue(GetRawValue(GetTextBoxValue(GetTienTdbNtPbEdit(Me))), 0D), GetDataValue(GetRawValue(GetTextBoxValue(GetNhapTyGiaEdit(Me))), 0D)))))
        End If

    End Sub
#End Region

#End Region


End Class
