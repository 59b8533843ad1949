' Spreads a subtotal from the subtotal grid's first data row across the detail grid's rows, in
' proportion to each row's amount. Each share is written to a column whose name is the detail
' grid's tag followed by the subtotal column name.
Imports TELDARA.Controls
Imports TELDARA.CoreSystem
Imports TELDARA.CoreSystem.Enums
Imports TELDARA.CoreSystem.VoucherDirection
Imports TELDARA.Extensions
Imports C1.Win.C1FlexGrid
Imports TELDARA.Data
Imports System.Windows.Forms

Partial Public Class NhapKhoForm
    Inherits TELDARA.CoreLib.FormBase16

#Region " Private methods "

#Region " Dropdown "


Private Sub GridRangeChanged(sender As Object, e As RangeEventArgs)

End Sub
#End Region

Public Sub CalculateCP()
    If Not IsFormEditable(Me) Then
        Exit Sub
    End If

    GetControlName(GetCtGrid(Me))
    Dim prefix As String = CStr(GetDataValue(GetControlTag(GetCtGrid(Me)), ""))
    Dim subRow As Integer = GetGridFixedRowCount(GetGridRows(GetSubtotalEdit(Me)))
    Dim subtotal As Decimal = DataHelper.Parse(Of Decimal)(GetGridCell(GetSubtotalEdit(Me), subRow, LookupText(12668)))
    Dim total As Decimal = DataHelper.Parse(Of Decimal)(GetGridCell(GetSubtotalEdit(Me), subRow, LookupText(11912)))
    Dim allocated As Decimal = 0

    ' Trailing new rows are skipped so the remainder lands on the last real row; if every row is
    ' new, the loop range below is empty.
    Dim lastRow As Integer = GetRowCount(GetGridRows(GetCtGrid(Me))) - 1
    Do While IsNewRow(GetRowAt2(GetGridRows(GetCtGrid(Me)), lastRow))
        lastRow -= 1
        If lastRow < GetGridFixedRowCount(GetGridRows(GetCtGrid(Me))) Then
            Exit Do
        End If
    Loop

    For i As Integer = GetGridFixedRowCount(GetGridRows(GetCtGrid(Me))) To lastRow
        Dim amount As Decimal = DataHelper.Parse(Of Decimal)(GetRowValue(GetRowAt2(GetGridRows(GetCtGrid(Me)), i), LookupText(11912)))
        ' The last row takes the subtotal minus what was already allocated, so rounding leaves no
        ' gap; for example, a subtotal of 10 over amounts 1, 1 and 1 gives RoundAmount(3.33…) to
        ' each of the first two rows and the rest to the last.
        If i = lastRow Then
            SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), i), prefix & LookupText(12668), subtotal - allocated)
        ElseIf total = 0 Then
            SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), i), prefix & LookupText(12668), 0)
        Else
            SetRowField(GetRowAt2(GetGridRows(GetCtGrid(Me)), i), prefix & LookupText(12668), RoundAmount(amount / total * subtotal))
            ' The stored value is read back so the remainder uses the rounded figure actually
            ' written.
            allocated = CDec(allocated + GetRowValue(GetRowAt2(GetGridRows(GetCtGrid(Me)), i), prefix & LookupText(12668)))
        End If
    Next
End Sub

#End Region

End Class
