' Recomputes the money columns of one row in the voucher grid fgVoucher after a price, quantity,
' discount, fee or total changes. The handlers build a gross amount, either the TongTienNT0 column
' or unit price times quantity. They subtract the discount TienCK01 and add the fee TienPhi to get
' TienHD. Most of them then call TIEN___TIEN2 to copy TienHD and SoLuong into the QC columns.
' TongTienNT0 is written only while that column is visible. GetTY_GIA supplies the exchange rate.
Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports TELDARA.Resources
Imports TELDARA.Transaction
Imports C1.Win.Ribbon
Imports TELDARA.Importer

Partial Public Class NhapKhoForm
    Inherits FormBase16

#Region "Declare"

#End Region


#Region "Method Form"

#End Region

#Region "Tinh toan"

    ''' <summary>
    ''' Reads the rate from TxtTyGia. When it is zero or empty, a message is shown and 1 is written
    ''' back to the box, so later reads get 1 without showing the message again.
    ''' </summary>
    Public Function GetTY_GIA() As Decimal
        Dim tyGia As Decimal = CDec(DataHelper.GetValue(Me.TxtTyGia.Value, Decimal.Zero))

        If tyGia = 0 Then
            CurrentEditor.ShowMessageBox(MSG0154, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            tyGia = 1
            Me.TxtTyGia.Value = tyGia
        End If

        Return tyGia
    End Function

    ''' <summary>
    ''' tính giá vốn phát sinh trong phiếu nhập kho
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <remarks></remarks>
    Public Sub GIA_QD_vs_SO_LUONG_QD___TIEN(sender As Object, rowIndex As Integer)
        Dim giaQD As Decimal
        Dim tienQD As Decimal

        ' Both converted price and quantity must be nonzero; otherwise the row is left untouched
        ' and the old TienHD stays.
        If DataHelper.GetValue(fgVoucher(rowIndex, "GiaQD"), 0) <> 0 And DataHelper.GetValue(fgVoucher(rowIndex, "SoLuongQD"), 0) <> 0 Then
            ' Math.Round on a Decimal rounds halves to even. For example, 12.5 × 3 = 37.5 becomes
            ' 38, and with TienCK01 5 and TienPhi 2, TienHD becomes 35.
            giaQD = Math.Round(CDec(fgVoucher(rowIndex, "GiaQD") * fgVoucher(rowIndex, "SoLuongQD")))
            tienQD = CDec(giaQD - DataHelper.GetValue(fgVoucher(rowIndex, "TienCK01"), 0) + DataHelper.GetValue(fgVoucher(rowIndex, "TienPhi"), 0))

            If fgVoucher.Cols("TongTienNT0").Visible Then
                fgVoucher(rowIndex, "TongTienNT0") = giaQD
            End If

            fgVoucher(rowIndex, "TienHD") = tienQD
            TIEN___TIEN2(sender, rowIndex)
        End If
    End Sub

    ''' <summary>
    ''' tính giá vốn của hàng mua trong phiếu nhập kho
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <remarks></remarks>
    Public Sub GIA_vs_SO_LUONG___TIEN(sender As Object, rowIndex As Integer)
        Dim giaCD As Decimal
        Dim thanhTienNT As Decimal

        ' Same rule and arithmetic as the converted-unit handler, but using DonGiaNT0 and SoLuong.
        If DataHelper.GetValue(fgVoucher(rowIndex, "DonGiaNT0"), 0) <> 0 And DataHelper.GetValue(fgVoucher(rowIndex, "SoLuong"), 0) <> 0 Then
            giaCD = Math.Round(CDec(fgVoucher(rowIndex, "DonGiaNT0") * fgVoucher(rowIndex, "SoLuong")))
            thanhTienNT = CDec(giaCD - DataHelper.GetValue(fgVoucher(rowIndex, "TienCK01"), 0) + DataHelper.GetValue(fgVoucher(rowIndex, "TienPhi"), 0))

            If fgVoucher.Cols("TongTienNT0").Visible Then
                fgVoucher(rowIndex, "TongTienNT0") = giaCD
            End If

            fgVoucher(rowIndex, "TienHD") = thanhTienNT
            TIEN___TIEN2(sender, rowIndex)
        End If
    End Sub

    ''' <summary>
    ''' cột tiền tệ QC = Tiền tệ nguyên tệ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <remarks></remarks>
    Public Sub TIEN___TIEN2(sender As Object, rowIndex As Integer)
        ' Acts only when the voucher has the second tab. For VoucherTypeId2 4, the QC columns
        ' always follow TienHD and SoLuong. Otherwise they are filled only while TongTienQC is
        ' still zero, so a value already there is kept.
        If _voucher.Dk2Tab Then
            If _voucher.VoucherTypeId2 = 4 Then
                fgVoucher(rowIndex, "TongTienQC") = fgVoucher(rowIndex, "TienHD")
                fgVoucher(rowIndex, "SoLuongQC") = fgVoucher(rowIndex, "SoLuong")
            ElseIf DataHelper.Parse(Of Decimal)(fgVoucher(rowIndex, "TongTienQC")) = 0 Then
                fgVoucher(rowIndex, "TongTienQC") = fgVoucher(rowIndex, "TienHD")
                fgVoucher(rowIndex, "SoLuongQC") = fgVoucher(rowIndex, "SoLuong")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Cells are read and written through sender with late binding, so sender must be the grid
    ''' indexable by row and column name. Unlike the other handlers, this one does not refresh the
    ''' QC columns.
    ''' </summary>
    Public Sub PTR_CK___TIEN_CK(sender As Object, rowIndex As Integer)
        Dim tongTien As Decimal

        ' The percentage applies to the gross column when it is shown, else to unit price × quantity. For
        ' example, 200 × 7.5 / 100 = 15, rounded to whole units.
        If fgVoucher.Cols("TongTienNT0").Visible Then
            tongTien = CDec(DataHelper.GetValue(sender(rowIndex, "TongTienNT0"), 0))
        Else
            tongTien = CDec(DataHelper.GetValue(sender(rowIndex, "DonGiaNT0"), 0) * DataHelper.GetValue(sender(rowIndex, "SoLuong"), 0))
        End If

        sender(rowIndex, "TienCK01") = Math.Round(CDec(tongTien * DataHelper.GetValue(sender(rowIndex, "CK01"), 0) / 100))
        ' The discount is read back after rounding, so TienHD uses the rounded amount.
        sender(rowIndex, "TienHD") = tongTien - DataHelper.GetValue(sender(rowIndex, "TienCK01"), 0) + DataHelper.GetValue(sender(rowIndex, "TienPhi"), 0)
    End Sub

    ''' <summary>
    ''' Recomputes TienHD from the current discount amount, without touching the percentage.
    ''' </summary>
    Public Sub TIEN_CK___TIEN(sender As Object, rowIndex As Integer)
        Dim tongTien As Decimal
        Dim ck As Decimal
        Dim phi As Decimal

        If fgVoucher.Cols("TongTienNT0").Visible Then
            tongTien = CDec(DataHelper.GetValue(sender(rowIndex, "TongTienNT0"), 0))
        Else
            tongTien = CDec(DataHelper.GetValue(sender(rowIndex, "DonGiaNT0"), 0) * DataHelper.GetValue(sender(rowIndex, "SoLuong"), 0))
        End If

        ck = CDec(DataHelper.GetValue(sender(rowIndex, "TienCK01"), 0))
        phi = CDec(DataHelper.GetValue(sender(rowIndex, "TienPhi"), 0))

        sender(rowIndex, "TienHD") = tongTien - ck + phi

        TIEN___TIEN2(sender, rowIndex)
    End Sub

    Public Sub TIEN_CK___PTR_CK(sender As Object, rowIndex As Integer)
        Dim tongTien As Decimal
        Dim ck As Decimal

        ' Reads TongTienNT0 even when that column is hidden. A zero total leaves CK01 unchanged
        ' instead of dividing by zero.
        tongTien = CDec(DataHelper.GetValue(sender(rowIndex, "TongTienNT0"), 0))

        If tongTien = 0 Then
            Exit Sub
        End If

        ck = CDec(DataHelper.GetValue(sender(rowIndex, "TienCK01"), 0))

        ' The percentage is not rounded. For example, 15 / 200 × 100 = 7.5.
        sender(rowIndex, "CK01") = ck / tongTien * 100
    End Sub

    ''' <summary>
    ''' Same computation as the discount-amount handler, triggered by a fee change.
    ''' </summary>
    Public Sub TIEN_PHI___TIEN(sender As Object, rowIndex As Integer)
        Dim tongTien As Decimal
        Dim ck As Decimal
        Dim phi As Decimal

        If fgVoucher.Cols("TongTienNT0").Visible Then
            tongTien = CDec(DataHelper.GetValue(sender(rowIndex, "TongTienNT0"), 0))
        Else
            tongTien = CDec(DataHelper.GetValue(sender(rowIndex, "DonGiaNT0"), 0) * DataHelper.GetValue(sender(rowIndex, "SoLuong"), 0))
        End If

        ck = CDec(DataHelper.GetValue(sender(rowIndex, "TienCK01"), 0))
        phi = CDec(DataHelper.GetValue(sender(rowIndex, "TienPhi"), 0))

        sender(rowIndex, "TienHD") = tongTien - ck + phi

        TIEN___TIEN2(sender, rowIndex)
    End Sub

    ''' <summary>
    ''' Works backward from TienHD to the gross amount. For example, TienHD 35 with discount 5 and
    ''' fee 2 gives TongTienNT0 38.
    ''' </summary>
    Public Sub SubTotal___TIEN_HD(sender As Object, rowIndex As Integer)
        'xu ly SubToltal
        If fgVoucher.Cols("TongTienNT0").Visible Then
            fgVoucher(rowIndex, "TongTienNT0") = DataHelper.GetValue(fgVoucher(rowIndex, "TienHD"), 0) + DataHelper.GetValue(fgVoucher(rowIndex, "TienCK01"), 0) - DataHelper.GetValue(fgVoucher(rowIndex, "TienPhi"), 0)
        End If
    End Sub

    Public Sub TIEN_HD___TIEN(sender As Object, rowIndex As Integer)
        ' Reads TongTienNT0 whether or not the column is visible, so a hidden, empty gross yields
        ' only fee minus discount.
        fgVoucher(rowIndex, "TienHD") = DataHelper.GetValue(fgVoucher(rowIndex, "TongTienNT0"), 0) - DataHelper.GetValue(fgVoucher(rowIndex, "TienCK01"), 0) + DataHelper.GetValue(fgVoucher(rowIndex, "TienPhi"), 0)

        TIEN___TIEN2(sender, rowIndex)
    End Sub


#End Region

End Class
