' Keeps the price and amount cells of one grid row consistent for a foreign-currency set, a local
' set and a second price/amount set. GIA_NT___TIEN_NT is the chained entry: it computes the
' foreign amount, then converts it to the local amount, then recomputes the local price from that
' amount. That order matters because the local price divides the amount just written. Each price
' routine divides an amount by the quantity, and it leaves the price unchanged when either value
' is zero.
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Dictionary

Partial Public Class NhapKhoForm
    Inherits FormBase16

    Public Sub GIA_NT___TIEN_NT(ByVal sender As Object, ByVal rowIndex As Integer)
        Dim thanhTien As Decimal, tienNt As Decimal

        ' Example: quantity 3 at price 2.5 gives 7.5; less a discount of 1 and plus a tax of 0.5,
        ' the foreign amount is 7.0.
        If GetDataValue(Me.grdCt(rowIndex, SO_LUONG), 0) <> 0 And GetDataValue(Me.grdCt(rowIndex, GIA_NT), 0) <> 0 Then
            thanhTien = RoundAmount2(CDec(Me.grdCt(rowIndex, SO_LUONG) * Me.grdCt(rowIndex, GIA_NT)))

            tienNt = CDec(thanhTien - GetDataValue(Me.grdCt(rowIndex, CHIET_KHAU), 0) + GetDataValue(Me.grdCt(rowIndex, THUE_NT), 0))

            ' A hidden gross-amount column is not written, so it keeps its earlier value.
            If Me.grdCt.Cols(THANH_TIEN_NT).Visible Then
                Me.grdCt(rowIndex, THANH_TIEN_NT) = RoundAmount2(thanhTien)
            End If
            Me.grdCt(rowIndex, TIEN_NT) = RoundAmount2(tienNt)
        End If

        ' These calls run even when the block above is skipped, so the local amount and price are
        ' refreshed from whatever foreign amount the row already holds.
        TIEN_NT___TIEN(sender, rowIndex)
        TIEN___GIA(sender, rowIndex)
    End Sub

    Public Sub TIEN_NT___TIEN(ByVal sender As Object, ByVal rowIndex As Integer)
        Dim tyGia As Decimal
        Dim tienNt As Decimal

        tyGia = GetTY_GIA()
        ' The row is read and written through sender, not grdCt, so the caller's grid gets the
        ' local amount.
        tienNt = CDec(GetDataValue(sender(rowIndex, TIEN_NT), 0))
        sender(rowIndex, TIEN) = RoundAmount(tienNt * tyGia)
    End Sub

    Public Sub TIEN_NT___GIA_NT(ByVal sender As Object, ByVal rowIndex As Integer)
        Dim soLuong As Decimal, tienNt As Decimal

        soLuong = CDec(GetDataValue(Me.grdCt(rowIndex, SO_LUONG), 0))

        tienNt = CDec(GetDataValue(Me.grdCt(rowIndex, TIEN_NT), 0))

        If soLuong <> 0 And tienNt <> 0 Then
            Me.grdCt(rowIndex, GIA_NT) = tienNt / soLuong
        End If
    End Sub

    Public Sub TIEN___GIA(ByVal sender As Object, ByVal rowIndex As Integer)
        Dim soLuong As Decimal, soTien As Decimal

        soLuong = CDec(GetDataValue(Me.grdCt(rowIndex, SO_LUONG), 0))

        soTien = CDec(GetDataValue(Me.grdCt(rowIndex, TIEN), 0))

        If soLuong <> 0 And soTien <> 0 Then
            Me.grdCt(rowIndex, GIA) = soTien / soLuong
        End If
    End Sub

    Public Sub GIA2_vs_SO_LUONG___TIEN2(ByVal sender As Object, ByVal rowIndex As Integer)
        Dim thanhTien2 As Decimal, soTien2 As Decimal

        If GetDataValue(Me.grdCt(rowIndex, SO_LUONG), 0) <> 0 And GetDataValue(Me.grdCt(rowIndex, GIA2), 0) <> 0 Then
            ' Unlike the foreign-currency routine, this one rounds with RoundAmount, writes the
            ' second amount unrounded after discount and tax, and triggers no price update.
            thanhTien2 = RoundAmount(CDec(Me.grdCt(rowIndex, SO_LUONG) * Me.grdCt(rowIndex, GIA2)))

            soTien2 = CDec(thanhTien2 - GetDataValue(Me.grdCt(rowIndex, CHIET_KHAU), 0) + GetDataValue(Me.grdCt(rowIndex, THUE2), 0))

            If Me.grdCt.Cols(THANH_TIEN2).Visible Then
                Me.grdCt(rowIndex, THANH_TIEN2) = thanhTien2
            End If
            Me.grdCt(rowIndex, TIEN2) = soTien2
        End If
    End Sub

    Public Sub TIEN2___GIA2(ByVal sender As Object, ByVal rowIndex As Integer)
        Dim soLuong As Decimal, soTien2 As Decimal

        soLuong = CDec(GetDataValue(Me.grdCt(rowIndex, SO_LUONG), 0))
        soTien2 = CDec(GetDataValue(Me.grdCt(rowIndex, TIEN2), 0))

        If soLuong <> 0 And soTien2 <> 0 Then
            Me.grdCt(rowIndex, GIA2) = soTien2 / soLuong
        End If
    End Sub

End Class
