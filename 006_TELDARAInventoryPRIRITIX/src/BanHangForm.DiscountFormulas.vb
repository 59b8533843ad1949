' Recalculation handlers for one grid row at a time: each reads a few cells of the row and writes
' derived amounts, percentages or account fields back to the same row. Amount results go through
' RoundAmount, while the ratio handlers leave their quotients unrounded and skip the division when
' the divisor is zero. Several handlers use Tien as their base when that column is visible on the
' debit grid, and Tien1 otherwise. Showing or hiding that one column therefore changes which cell
' feeds later steps.
Imports TELDARA.CoreSystem
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input
Imports TELDARA.Controls
Imports TELDARA.Dictionary
Imports TELDARA.Extensions
Imports TELDARA.LogManager
Imports TELDARA.Transaction

Partial Public Class BanHangForm
    Inherits FormBase16

#Region "Chung tu"

#End Region

#Region "CalQuantity"


    ''' <summary>
    ''' Multiplies two resource-named cells and rounds the result to get the line amount. The total
    ''' is that amount plus Tien2 minus a third resource-named cell; e.g. 3 × 50 = 150, and with
    ''' Tien2 10 and the third cell 5 the total is 155. If either factor is zero, nothing is written
    ''' and the earlier values stay.
    ''' </summary>
    Public Sub GIA2_vs_SO_LUONG___TIEN2(sender As Object, rowIndex As Integer)
        Dim thanh_tien As Decimal
        Dim tong_tien As Decimal

        If GetDataValue(GetGridCellValue(GetDebitGrid(Me), rowIndex, GetResourceString(11466)), 0) <> 0 And GetDataValue(GetGridCellValue(GetDebitGrid(Me), rowIndex, GetResourceString(11822)), 0) <> 0 Then

            thanh_tien = RoundAmount(CDec(GetGridCellValue(GetDebitGrid(Me), rowIndex, GetResourceString(11466)) * GetGridCellValue(GetDebitGrid(Me), rowIndex, GetResourceString(11822))))
            tong_tien = CDec(thanh_tien + GetDataValue(GetGridCellValue(GetDebitGrid(Me), rowIndex, "Tien2"), 0) - GetDataValue(GetGridCellValue(GetDebitGrid(Me), rowIndex, GetResourceString(12036)), 0))

            ' When Tien is shown, the product goes to Tien and the total to Tien1; when Tien is
            ' hidden, only the total is kept, in Tien1.
            If IsCellVisible(GetColumnByName(GetGridCols(GetDebitGrid(Me)), "Tien")) Then
                SetGridCell(GetDebitGrid(Me), rowIndex, "Tien", thanh_tien)
                SetGridCell(GetDebitGrid(Me), rowIndex, "Tien1", tong_tien)
            Else
                SetGridCell(GetDebitGrid(Me), rowIndex, "Tien1", tong_tien)
            End If

        End If
    End Sub
#End Region
#Region "CalPercent"
    Public Sub PTR_CK___TIEN_CK(sender As System.Object, rowIndex As System.Int32)
        Dim tien_chietkhau As Decimal
        ' Visibility is checked on the debit grid, although the values themselves are read from
        ' sender.
        If IsCellVisible(GetColumnByName(GetGridCols(GetDebitGrid(Me)), "Tien")) Then
            tien_chietkhau = CDec(GetDataValue(sender(rowIndex, "Tien"), 0))
        Else
            tien_chietkhau = CDec(GetDataValue(sender(rowIndex, "Tien1"), 0))
        End If
        ' Tien2 = base × PTrCK5 / 100, rounded. Example: 200 × 7.5 / 100 = 15.
        sender(rowIndex, "Tien2") = RoundAmount(CDec(tien_chietkhau * GetDataValue(sender(rowIndex, "PTrCK5"), 0) / 100))
    End Sub

    ''' <summary>
    ''' Sets Tien1 to the base (Tien if visible, otherwise Tien1 itself) minus Tien2, without
    ''' rounding; e.g. Tien 200 and Tien2 15 give 185.
    ''' </summary>
    Public Sub TIEN_CK___TIEN2(sender As System.Object, rowIndex As System.Int32)
        Dim ptr_chietkhau As Decimal
        Dim tien_chietkhau As Decimal

        If IsCellVisible(GetColumnByName(GetGridCols(GetDebitGrid(Me)), "Tien")) Then
            ptr_chietkhau = CDec(GetDataValue(sender(rowIndex, "Tien"), 0))
        Else
            ptr_chietkhau = CDec(GetDataValue(sender(rowIndex, "Tien1"), 0))
        End If

        tien_chietkhau = CDec(GetDataValue(sender(rowIndex, "Tien2"), 0))

        sender(rowIndex, "Tien1") = ptr_chietkhau - tien_chietkhau

    End Sub

    ''' <summary>
    ''' Works back from the amount to the rate: PTrCK5 = Tien2 / Tien × 100, always measured against
    ''' Tien whether or not it is visible; e.g. 15 / 200 × 100 = 7.5.
    ''' </summary>
    Public Sub TIEN_CK___PTR_CK(sender As System.Object, rowIndex As System.Int32)
        Dim tien_chietkhau As Decimal
        Dim ptr_chietkhau As Decimal

        tien_chietkhau = CDec(GetDataValue(sender(rowIndex, "Tien"), 0))

        ' A zero Tien would divide by zero, so PTrCK5 is left unchanged in that case.
        If tien_chietkhau <> 0 Then

            ptr_chietkhau = CDec(GetDataValue(sender(rowIndex, "Tien2"), 0))

            sender(rowIndex, "PTrCK5") = ptr_chietkhau / tien_chietkhau * 100
        End If

    End Sub
#End Region
#Region "Select Value"

#End Region
#Region "CoPy Value"
    ''' <summary>
    ''' CK = Tien1 × To / 100, then rounded; e.g. Tien1 185 with To 10 gives 18.5 before
    ''' RoundAmount. Tien1 is parsed with DataHelper.Parse rather than being defaulted to zero.
    ''' </summary>
    Public Sub CK_PTR_CK___CK_TIEN(sender As System.Object, rowIndex As System.Int32)
        sender(rowIndex, "CK") = RoundAmount(CDec(DataHelper.Parse(Of Decimal)(sender(rowIndex, "Tien1")) *
                                                  GetDataValue(sender(rowIndex, "To"), 0) / 100))
    End Sub
    ''' <summary>
    ''' Reaches the row through a late-bound property named by a resource string and indexed by
    ''' rowIndex. CK becomes the rounded product of two of its cells, and only the first cell
    ''' defaults to zero when empty.
    ''' </summary>
    Public Sub CK_GIA_CK___CK_TIEN(sender As System.Object, rowIndex As System.Int32)
        CallByName(sender, GetResourceString(11276), CallType.Get, rowIndex)("CK") =
            RoundAmount(CDec(GetDataValue(CallByName(sender, GetResourceString(11276), CallType.Get, rowIndex)(GetResourceString(11466)), 0) *
                             CallByName(sender, GetResourceString(11276), CallType.Get, rowIndex)(GetResourceString(12948))))
    End Sub
    ''' <summary>
    ''' Reverses the previous step: the second cell becomes CK divided by the first, unrounded, and
    ''' nothing changes when the first cell is zero.
    ''' </summary>
    Public Sub CK_TIEN___CK_GIA_CK(sender As System.Object, rowIndex As System.Int32)
        If GetDataValue(CallByName(sender, GetResourceString(11276), CallType.Get, rowIndex)(GetResourceString(11466)), 0) <> 0 Then
            CallByName(sender, GetResourceString(11276), CallType.Get, rowIndex)(GetResourceString(12948)) =
                GetDataValue(CallByName(sender, GetResourceString(11276), CallType.Get, rowIndex)("CK"), 0) /
                CallByName(sender, GetResourceString(11276), CallType.Get, rowIndex)(GetResourceString(11466))
        End If
    End Sub
#End Region
#Region "AutoComplate"
    ''' <summary>
    ''' Keeps the account and description fields in step with CK: a nonzero CK fills two account
    ''' id/code pairs from _voucher, while a zero CK clears them.
    ''' </summary>
    Public Sub CK_TIEN___MA_TK(sender As System.Object, rowIndex As System.Int32)
        If GetDataValue(CallByName(sender, GetResourceString(11276), CallType.Get, rowIndex)("CK"), 0) <> 0 Then

            ' Each pair is filled only when its code cell is empty, so values already present are
            ' kept. That cell is read through a different late-bound member that takes both row
            ' and column.
            If CallByName(sender, GetResourceString(10466), CallType.Get, rowIndex, GetResourceString(12970)) = "" Then
                CallByName(sender, GetResourceString(11276), CallType.Get, rowIndex)(GetResourceString(12996)) = GetCkIdTkNo(_voucher)
                CallByName(sender, GetResourceString(11276), CallType.Get, rowIndex)(GetResourceString(12970)) = GetCkMaTkNo(_voucher)
            End If

            If CallByName(sender, GetResourceString(10466), CallType.Get, rowIndex, GetResourceString(13022)) = "" Then
                CallByName(sender, GetResourceString(11276), CallType.Get, rowIndex)(GetResourceString(13048)) = GetCkIdTkCo(_voucher)
                CallByName(sender, GetResourceString(11276), CallType.Get, rowIndex)(GetResourceString(13022)) = GetCkMaTkCo(_voucher)
            End If

            ' The description goes to the row with the same index in grid K and is copied from the
            ' GetDescriptionCk text box, but only if that cell is empty.
            If IsDataEmpty(GetRowValue(GetRowByIndex(GetFlexGridRows(GetGridK(Me)), rowIndex), GetResourceString(13074))) Then
                SetRowValue(GetRowByIndex(GetFlexGridRows(GetGridK(Me)), rowIndex), GetResourceString(13074), GetTextBoxText2(GetDescriptionCk(Me)))
            End If

        Else
            ' Ids are reset to 0 and codes to empty, and the grid K description is cleared
            ' regardless of its content.
            CallByName(sender, GetResourceString(11276), CallType.Get, rowIndex)(GetResourceString(12996)) = 0
            CallByName(sender, GetResourceString(11276), CallType.Get, rowIndex)(GetResourceString(12970)) = [String].Empty
            CallByName(sender, GetResourceString(11276), CallType.Get, rowIndex)(GetResourceString(13048)) = 0
            CallByName(sender, GetResourceString(11276), CallType.Get, rowIndex)(GetResourceString(13022)) = [String].Empty
            SetRowValue(GetRowByIndex(GetFlexGridRows(GetGridK(Me)), rowIndex), GetResourceString(13074), [String].Empty)
        End If

    End Sub


#End Region

End Class
