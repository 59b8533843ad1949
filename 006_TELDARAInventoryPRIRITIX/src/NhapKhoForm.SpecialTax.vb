' Spreads an amount typed into a text box over the detail grid's rows, in proportion to each row's
' value against a subtotal from a second grid. Rows that get a non-zero share also get values and
' tags from three other text boxes. CalculateTTDB marks the grid busy while it writes and calls
' totalPhatSinh afterwards, and OnFormLoad runs it before moving focus on. CalculateKH1THANG works
' on one row of whichever grid is passed as sender. From an amount, a month count and an optional
' deduction it derives a per-month amount, that amount's ratio to the amount, and an end date.
Imports TELDARA.CoreSystem.XString
Imports TELDARA.CoreSystem
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Report
Imports TELDARA.Controls
Imports TELDARA.Extensions
Imports TELDARA.Resources
Imports TELDARA.Transaction
Imports TELDARA.Inventory

Partial Public Class NhapKhoForm
    Inherits FormBase16

    Public Sub CalculateTTDB()

        ' Exits before any grid change when the form is read-only, so viewing a saved document
        ' never rewrites its rows.
        If Not IsFormEditable(Me) Then Exit Sub

        Dim subtotalRow As Integer
        ' The first data row of the subtotal grid sits just after its fixed header rows, and that
        ' row is read as the total.
        subtotalRow = GetGridFixedRowCount(GetGridRows(GetSubtotalEdit(Me)))

        ' A zero or negative subtotal would make each row's share meaningless or divide by zero,
        ' so nothing is allocated.
        If GetDataValue(GetGridCell(GetSubtotalEdit(Me), subtotalRow, LookupText(11912)), 0) <= 0 Then Exit Sub

        ' The grid is flagged busy until the end so cell-change handlers can tell these writes
        ' from user edits.
        SetGridIsBusy(GetTdbGrid(Me), True)

        If GetDataValue(GetTextBoxValue(GetTienTdbPbEdit(Me)), 0D) <= 0 Then
            Dim row As Integer
            For row = GetGridFixedRowCount(GetGridRows(GetTdbGrid(Me))) To GetRowCount(GetGridRows(GetTdbGrid(Me))) - 1
                ' With no amount to spread, every data row is cleared, including its account-like
                ' fields and text.
                SetRowField(GetRowAt2(GetGridRows(GetTdbGrid(Me)), row), LookupText(30778), 0)
                SetRowField(GetRowAt2(GetGridRows(GetTdbGrid(Me)), row), LookupText(32044), 0)
                SetRowField(GetRowAt2(GetGridRows(GetTdbGrid(Me)), row), LookupText(30548), "")
                SetRowField(GetRowAt2(GetGridRows(GetTdbGrid(Me)), row), LookupText(30576), 0)
                SetRowField(GetRowAt2(GetGridRows(GetTdbGrid(Me)), row), LookupText(30604), "")
                SetRowField(GetRowAt2(GetGridRows(GetTdbGrid(Me)), row), LookupText(30632), 0)
                SetRowField(GetRowAt2(GetGridRows(GetTdbGrid(Me)), row), LookupText(30778), 0)
                SetRowField(GetRowAt2(GetGridRows(GetTdbGrid(Me)), row), LookupText(32044), 0)
                SetRowField(GetRowAt2(GetGridRows(GetTdbGrid(Me)), row), LookupText(30548), "")
                SetRowField(GetRowAt2(GetGridRows(GetTdbGrid(Me)), row), LookupText(30576), 0)
                SetRowField(GetRowAt2(GetGridRows(GetTdbGrid(Me)), row), LookupText(30604), "")
                SetRowField(GetRowAt2(GetGridRows(GetTdbGrid(Me)), row), LookupText(30632), 0)
                SetRowField(GetRowAt2(GetGridRows(GetTdbGrid(Me)), row), LookupText(32094), "")
            Next
        Else
            ' Phân bổ số tiền theo tỷ lệ giá trị từng dòng, dòng cuối nhận phần còn lại
            Dim tongPhanBo As Decimal = 0

            ' The row that takes the rounding remainder is the last real row; a trailing new-entry
            ' row is skipped.
            Dim lastRow As Integer = GetRowCount(GetGridRows(GetTdbGrid(Me))) - 1
            If lastRow >= GetGridFixedRowCount(GetGridRows(GetTdbGrid(Me))) AndAlso IsNewRow(GetRowAt2(GetGridRows(GetTdbGrid(Me)), lastRow)) Then lastRow -= 1

            Dim i As Integer
            For i = GetGridFixedRowCount(GetGridRows(GetTdbGrid(Me))) To GetRowCount(GetGridRows(GetTdbGrid(Me))) - 1
                ' Rows from the new-entry placeholder onward are left untouched.
                If IsNewRow(GetRowAt2(GetGridRows(GetTdbGrid(Me)), i)) Then Exit For

                If i = lastRow Then
                    ' The last row gets the amount minus what earlier rows received, even if its
                    ' own value is zero, so the shares always add up to the entered amount.
                    SetRowField(GetRowAt2(GetGridRows(GetTdbGrid(Me)), i), LookupText(32044), GetTextBoxValue(GetTienTdbPbEdit(Me)) - tongPhanBo)
                ElseIf GetDataValue(GetRowValue(GetRowAt2(GetGridRows(GetTdbGrid(Me)), i), LookupText(11912)), 0) <> 0 Then
                    ' Share is row value / subtotal × amount, rounded. For example, an amount of
                    ' 100 over rows of 100, 100 and 100 (subtotal 300) gives 33, 33 and 34 if
                    ' RoundAmount rounds to whole units.
                    SetRowField(GetRowAt2(GetGridRows(GetTdbGrid(Me)), i), LookupText(32044), RoundAmount(CDec(GetRowValue(GetRowAt2(GetGridRows(GetTdbGrid(Me)), i), LookupText(11912)) / GetGridCell(GetSubtotalEdit(Me), subtotalRow, LookupText(11912)) * GetTextBoxValue(GetTienTdbPbEdit(Me)))))
                    ' The stored, already rounded share is added, so the last row's remainder
                    ' absorbs every rounding difference.
                    tongPhanBo = CDec(tongPhanBo + GetRowValue(GetRowAt2(GetGridRows(GetTdbGrid(Me)), i), LookupText(32044)))
                Else
                    SetRowField(GetRowAt2(GetGridRows(GetTdbGrid(Me)), i), LookupText(32044), 0)
                End If

                ' Only rows that actually received a share get the box values; a zero share clears
                ' them so no row keeps old links.
                If GetDataValue(GetRowValue(GetRowAt2(GetGridRows(GetTdbGrid(Me)), i), LookupText(32044)), 0) <> 0 Then
                    ' An empty box leaves the row's existing value as it is instead of blanking
                    ' it.
                    If GetTextBoxText(GetTkNoTdbBox(Me)) <> "" Then
                        SetRowField(GetRowAt2(GetGridRows(GetTdbGrid(Me)), i), LookupText(30548), GetTextBoxValue(GetTkNoTdbBox(Me)))
                        SetRowField(GetRowAt2(GetGridRows(GetTdbGrid(Me)), i), LookupText(30576), GetTextTag(GetTkNoTdbBox(Me)))
                    End If
                    If GetTextBoxText(GetTkCoTdbBox(Me)) <> "" Then
                        SetRowField(GetRowAt2(GetGridRows(GetTdbGrid(Me)), i), LookupText(30604), GetTextBoxValue(GetTkCoTdbBox(Me)))
                        SetRowField(GetRowAt2(GetGridRows(GetTdbGrid(Me)), i), LookupText(30632), GetTextTag(GetTkCoTdbBox(Me)))
                    End If
                    If GetTextBoxText(GetDienGiaiTdbBox(Me)) <> "" Then
                        SetRowField(GetRowAt2(GetGridRows(GetTdbGrid(Me)), i), LookupText(32094), GetTextBoxText(GetDienGiaiTdbBox(Me)))
                    End If
                Else
                    SetRowField(GetRowAt2(GetGridRows(GetTdbGrid(Me)), i), LookupText(30548), "")
                    SetRowField(GetRowAt2(GetGridRows(GetTdbGrid(Me)), i), LookupText(30576), 0)
                    SetRowField(GetRowAt2(GetGridRows(GetTdbGrid(Me)), i), LookupText(30604), "")
                    SetRowField(GetRowAt2(GetGridRows(GetTdbGrid(Me)), i), LookupText(30632), 0)
                    SetRowField(GetRowAt2(GetGridRows(GetTdbGrid(Me)), i), LookupText(32094), "")
                End If
            Next
        End If

        ' The busy flag is cleared before totals are refreshed so the total update sees a normal
        ' grid.
        SetGridIsBusy(GetTdbGrid(Me), False)
        totalPhatSinh()

    End Sub

    ''' <summary>
    ''' Recomputes the allocation, then moves focus to the next tab-stop control after sender,
    ''' wrapping around.
    ''' </summary>
    Private Sub OnFormLoad(sender As Object, e As EventArgs)
        CalculateTTDB()
        Me.SelectNextControl(CType(sender, Control), True, True, True, True)
    End Sub

    Public Sub CalculateKH1THANG(sender As Object, _row As Integer)

        ' Skipped while the form is busy so rows written in bulk are not recomputed one by one.
        If GetIsBusy(Me) Then Exit Sub

        Dim prefix As String
        ' Column names are built from a prefix read off sender, so one routine serves grids with
        ' different column sets.
        prefix = CStr(GetDataValue(CallByName(sender, LookupText(10314), CallType.Get), ""))

        ' A zero month count sets the per-month amount to 0 and stops, leaving the ratio and dates
        ' unchanged.
        If GetDataValue(sender(_row, prefix & LookupText(32124)), 0) <> 0 Then
            ' When this flag column is non-zero the full amount is divided; otherwise the
            ' deduction column is subtracted first.
            If GetDataValue(sender(_row, prefix & LookupText(32148)), 0) <> 0 Then
                sender(_row, prefix & LookupText(32174)) = RoundAmount(CDec(GetDataValue(sender(_row, prefix & LookupText(32204)), 0) / sender(_row, prefix & LookupText(32124))))
            Else
                ' E.g. amount 1200, deduction 200 and 10 months give (1200 − 200) / 10 = 100 per
                ' month before rounding.
                sender(_row, prefix & LookupText(32174)) = RoundAmount(CDec((GetDataValue(sender(_row, prefix & LookupText(32204)), 0) - GetDataValue(sender(_row, prefix & LookupText(32228)), 0)) / sender(_row, prefix & LookupText(32124))))
            End If
        Else
            sender(_row, prefix & LookupText(32174)) = 0
            Exit Sub
        End If

        If GetDataValue(sender(_row, prefix & LookupText(32204)), 0) <> 0 Then
            ' Per-month amount as a share of the full amount; with 100 and 1200 this is about
            ' 0.0833.
            sender(_row, prefix & LookupText(32248)) = GetDataValue(sender(_row, prefix & LookupText(32174)), 0) / GetDataValue(sender(_row, prefix & LookupText(32204)), 0)
        Else
            sender(_row, prefix & LookupText(32248)) = 0
        End If

        Dim ngay As Date
        ' A missing date becomes Date.MinValue, whose year is earlier than any set reference date,
        ' so it is replaced below.
        ngay = CDate(GetDataValue(sender(_row, prefix & LookupText(32276)), Date.MinValue))
        ' Only the year is compared, so a start date earlier in the same year as the reference
        ' date is kept.
        If ngay.Year < CDate(GetDataValue(sender(_row, prefix & LookupText(32302)), Date.MinValue)).Year Then
            sender(_row, prefix & LookupText(32276)) = sender(_row, prefix & LookupText(32302))
        End If

        ' End date is the start date plus the month count; an empty start date uses today.
        sender(_row, prefix & LookupText(32324)) = CDate(GetDataValue(sender(_row, prefix & LookupText(32276)), GetToday().Date)).AddMonths(CInt(GetDataValue(sender(_row, prefix & LookupText(32124)), 0)))

    End Sub

End Class
