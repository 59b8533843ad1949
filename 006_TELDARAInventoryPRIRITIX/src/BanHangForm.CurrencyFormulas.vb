' Row formulas for the sale grid keep an invoice line's amounts, unit prices, fees and taxes
' consistent after one cell changes. Amounts come from quantity times price, unit prices from
' amount divided by quantity, and local amounts from foreign amounts times the exchange rate. Fee
' and tax move value between TIEN2 and TIEN_HD in opposite directions, so the two derivations
' invert each other. Methods that index sender act on whatever grid object is passed in; the
' others ignore sender and work on LOC_HOA_DON_SI.CtrlGrid. Most guards skip the write when an
' input is zero, which leaves the earlier target value in place.
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.Inventory.Sale
Imports C1.Win.C1FlexGrid

Partial Public Class BanHangForm
    Inherits FormBase16

#Region "Row change event"

    ''' <summary>
    ''' Derives TIEN2 by taking the fee off and adding the tax back. When the TIEN_HD column is
    ''' hidden, the base is TIEN2's own current value. Example: TIEN_HD 1,000,000, VND_PHI 50,000
    ''' and VND_TAX 100,000 give TIEN2 1,050,000.
    ''' </summary>
    Sub TIEN_PHI___TIEN2(sender As Object, rowIndex As Integer)
        Dim m_TIEN_PHI As Decimal
        If LOC_HOA_DON_SI.CtrlGrid.Cols(COL_Sale.TIEN_HD).Visible Then
            m_TIEN_PHI = DbHelper.GetValue(sender(rowIndex, COL_Sale.TIEN_HD), 0)
        Else
            m_TIEN_PHI = DbHelper.GetValue(sender(rowIndex, COL_Sale.TIEN2), 0)
        End If
        sender(rowIndex, COL_Sale.TIEN2) = m_TIEN_PHI -
                                           DbHelper.GetValue(sender(rowIndex, COL_Sale.VND_PHI), 0) +
                                           DbHelper.GetValue(sender(rowIndex, COL_Sale.VND_TAX), 0)
    End Sub

#End Region

#Region "Common"

    ''' <summary>
    ''' Inverse of TIEN_HD___TIEN2: TIEN_HD = TIEN2 + VND_PHI - VND_TAX, so 1,050,000 + 50,000 -
    ''' 100,000 returns 1,000,000. Nothing is written while the TIEN_HD column is hidden.
    ''' </summary>
    Sub SubTotal___TIEN_HD(sender As Object, rowIndex As Integer)
        If LOC_HOA_DON_SI.CtrlGrid.Cols(COL_Sale.TIEN_HD).Visible Then
            LOC_HOA_DON_SI.CtrlGrid.SetData(rowIndex, COL_Sale.TIEN_HD,
                                            DbHelper.GetValue(LOC_HOA_DON_SI.CtrlGrid.GetData(rowIndex, COL_Sale.TIEN2), 0) +
                                            DbHelper.GetValue(LOC_HOA_DON_SI.CtrlGrid.GetData(rowIndex, COL_Sale.VND_PHI), 0) -
                                            DbHelper.GetValue(LOC_HOA_DON_SI.CtrlGrid.GetData(rowIndex, COL_Sale.VND_TAX), 0))
        End If
    End Sub

    ''' <summary>
    ''' Same formula as TIEN_PHI___TIEN2, but always based on TIEN_HD whether or not its column is
    ''' visible.
    ''' </summary>
    Sub TIEN_HD___TIEN2(sender As Object, rowIndex As Integer)
        LOC_HOA_DON_SI.CtrlGrid.SetData(rowIndex, COL_Sale.TIEN2, DbHelper.GetValue(LOC_HOA_DON_SI.CtrlGrid.GetData(rowIndex, COL_Sale.TIEN_HD), 0) -
                                        DbHelper.GetValue(LOC_HOA_DON_SI.CtrlGrid.GetData(rowIndex, COL_Sale.VND_PHI), 0) +
                                        DbHelper.GetValue(LOC_HOA_DON_SI.CtrlGrid.GetData(rowIndex, COL_Sale.VND_TAX), 0))
    End Sub

    Sub GIA_NT___TIEN_NT(sender As Object, rowIndex As Integer)
        ' Quantity and price must both be nonzero. Otherwise TIEN_NT keeps its old value instead
        ' of being cleared. Example: 3 x 12.50 gives 37.50 before RoundDecimal.
        If DbHelper.GetValue(LOC_HOA_DON_SI.CtrlGrid.GetData(rowIndex, COL_Sale.QTY_DVT), 0) <> 0 _
               And DbHelper.GetValue(LOC_HOA_DON_SI.CtrlGrid.GetData(rowIndex, COL_Sale.GIA_NT), 0) <> 0 Then
            LOC_HOA_DON_SI.CtrlGrid.SetData(rowIndex, COL_Sale.TIEN_NT, RoundDecimal(LOC_HOA_DON_SI.CtrlGrid.GetData(rowIndex, COL_Sale.QTY_DVT) * LOC_HOA_DON_SI.CtrlGrid.GetData(rowIndex, COL_Sale.GIA_NT)))
        End If
    End Sub

    Sub GIA2_NT___TIEN2_NT(sender As Object, rowIndex As Integer)
        If DbHelper.GetValue(LOC_HOA_DON_SI.CtrlGrid.GetData(rowIndex, COL_Sale.QTY_DVT), 0) <> 0 _
               And DbHelper.GetValue(LOC_HOA_DON_SI.CtrlGrid.GetData(rowIndex, COL_Sale.GIA2_NT), 0) <> 0 Then
            LOC_HOA_DON_SI.CtrlGrid.SetData(rowIndex, COL_Sale.TIEN2_NT, RoundDecimal(LOC_HOA_DON_SI.CtrlGrid.GetData(rowIndex, COL_Sale.QTY_DVT) * LOC_HOA_DON_SI.CtrlGrid.GetData(rowIndex, COL_Sale.GIA2_NT)))
            ' The foreign-currency invoice total follows the same add-fee, subtract-tax rule as
            ' SubTotal___TIEN_HD, using PHI_NT and TAX_NT. It is written only when TIEN_HD_NT is
            ' shown and the quantity and price guard passed.
            If LOC_HOA_DON_SI.CtrlGrid.Cols(COL_Sale.TIEN_HD_NT).Visible Then
                LOC_HOA_DON_SI.CtrlGrid.SetData(rowIndex, COL_Sale.TIEN_HD_NT,
                                                DbHelper.GetValue(LOC_HOA_DON_SI.CtrlGrid.GetData(rowIndex, COL_Sale.TIEN2_NT), 0) +
                                                DbHelper.GetValue(LOC_HOA_DON_SI.CtrlGrid.GetData(rowIndex, COL_Sale.PHI_NT), 0) -
                                                DbHelper.GetValue(LOC_HOA_DON_SI.CtrlGrid.GetData(rowIndex, COL_Sale.TAX_NT), 0))
            End If
        End If
    End Sub

    Sub TIEN2_NT___TIEN2(sender As Object, rowIndex As Integer)
        ' The rate comes from GetTY_GIA, unlike TIEN2___GIA2, which reads txtTY_GIA directly.
        ' Example: 100 at a rate of 24,000 gives 2,400,000 before RoundAmount.
        Dim m_TY_GIA As Decimal = GetTY_GIA()
        Dim m_TIEN2_NT As Decimal = DbHelper.GetValue(sender(rowIndex, COL_Sale.TIEN2_NT), 0)
        sender(rowIndex, COL_Sale.TIEN2) = RoundAmount(m_TIEN2_NT * m_TY_GIA)
    End Sub

    Sub TIEN_NT___TIEN(sender As Object, rowIndex As Integer)
        ' Mirror of TIEN2_NT___TIEN2 for the TIEN_NT and TIEN pair.
        Dim m_TY_GIA As Decimal = GetTY_GIA()
        Dim m_TIEN_NT As Decimal = DbHelper.GetValue(sender(rowIndex, COL_Sale.TIEN_NT), 0)
        sender(rowIndex, COL_Sale.TIEN) = RoundAmount(m_TIEN_NT * m_TY_GIA)
    End Sub

    Sub TIEN_NT___GIA_NT(sender As Object, rowIndex As Integer)
        Dim QTY As Decimal = DbHelper.GetValue(LOC_HOA_DON_SI.CtrlGrid.GetData(rowIndex, COL_Sale.QTY_DVT), 0)
        Dim AMOUNT As Decimal = DbHelper.GetValue(LOC_HOA_DON_SI.CtrlGrid.GetData(rowIndex, COL_Sale.TIEN_NT), 0)
        ' The nonzero guard prevents division by zero. The quotient is stored unrounded, so 100 /
        ' 3 keeps all its decimal digits.
        If QTY <> 0 And AMOUNT <> 0 Then
            LOC_HOA_DON_SI.CtrlGrid.SetData(rowIndex, COL_Sale.GIA_NT, AMOUNT / QTY)
        End If
    End Sub

    Sub TIEN___GIA(sender As Object, rowIndex As Integer)
        Dim QTY As Decimal = DbHelper.GetValue(LOC_HOA_DON_SI.CtrlGrid.GetData(rowIndex, COL_Sale.QTY_DVT), 0)
        Dim AMOUNT As Decimal = DbHelper.GetValue(LOC_HOA_DON_SI.CtrlGrid.GetData(rowIndex, COL_Sale.TIEN), 0)
        Dim GIA_VND As Decimal = DbHelper.GetValue(LOC_HOA_DON_SI.CtrlGrid.GetData(rowIndex, COL_Sale.GIA_VND), 0)
        ' GIA_VND is filled only while it is still 0, so a price already entered is never replaced
        ' by the derived one.
        If QTY <> 0 And AMOUNT <> 0 And GIA_VND = 0 Then
            LOC_HOA_DON_SI.CtrlGrid.SetData(rowIndex, COL_Sale.GIA_VND, AMOUNT / QTY)
        End If
    End Sub

    Sub TIEN___GIA_QD(sender As Object, rowIndex As Integer)
        ' Divides TIEN2, not TIEN, by QTY_QD rather than QTY_DVT.
        Dim QTY As Decimal = DbHelper.GetValue(LOC_HOA_DON_SI.CtrlGrid.GetData(rowIndex, COL_Sale.QTY_QD), 0)
        Dim AMOUNT As Decimal = DbHelper.GetValue(LOC_HOA_DON_SI.CtrlGrid.GetData(rowIndex, COL_Sale.TIEN2), 0)
        If QTY <> 0 And AMOUNT <> 0 Then
            LOC_HOA_DON_SI.CtrlGrid.SetData(rowIndex, COL_Sale.GIA_QD, AMOUNT / QTY)
        End If
    End Sub

    Sub TIEN2___GIA2(sender As Object, rowIndex As Integer)
        Dim QTY As Decimal = DbHelper.GetValue(LOC_HOA_DON_SI.CtrlGrid.GetData(rowIndex, COL_Sale.QTY_DVT), 0)
        Dim AMOUNT As Decimal = DbHelper.GetValue(LOC_HOA_DON_SI.CtrlGrid.GetData(rowIndex, COL_Sale.TIEN2), 0)
        If QTY <> 0 And AMOUNT <> 0 Then
            LOC_HOA_DON_SI.CtrlGrid.SetData(rowIndex, COL_Sale.GIA2, AMOUNT / QTY)
        End If
        ' For a foreign currency, TIEN2_NT is backfilled from TIEN2 only when it is zero or empty,
        ' so an entered foreign amount is kept. This runs even when the quantity guard above
        ' skipped GIA2.
        If cboMA_NT.IsTienNt Then
            If DbHelper.GetValue(sender(rowIndex, COL_Sale.TIEN2_NT), 0D) = 0 Then
                ' A null or nonpositive rate is replaced by 1 on the form itself before dividing.
                ' This avoids division by zero and leaves the rate box showing 1. Example: TIEN2
                ' 2,400,000 at a rate of 24,000 gives TIEN2_NT 100.
                If txtTY_GIA.ValueIsDbNull OrElse txtTY_GIA.Value <= 0 Then
                    txtTY_GIA.Value = 1
                End If
                sender(rowIndex, COL_Sale.TIEN2_NT) = RoundDecimal(AMOUNT / txtTY_GIA.Value)
            End If
        End If
    End Sub

    Sub TIEN2_NT___GIA2_NT(sender As Object, rowIndex As Integer)
        ' Foreign-currency counterpart of TIEN2___GIA2, without the currency backfill.
        Dim QTY As Decimal = DbHelper.GetValue(LOC_HOA_DON_SI.CtrlGrid.GetData(rowIndex, COL_Sale.QTY_DVT), 0)
        Dim AMOUNT As Decimal = DbHelper.GetValue(LOC_HOA_DON_SI.CtrlGrid.GetData(rowIndex, COL_Sale.TIEN2_NT), 0)
        If QTY <> 0 And AMOUNT <> 0 Then
            LOC_HOA_DON_SI.CtrlGrid.SetData(rowIndex, COL_Sale.GIA2_NT, AMOUNT / QTY)
        End If
    End Sub

#End Region

End Class
