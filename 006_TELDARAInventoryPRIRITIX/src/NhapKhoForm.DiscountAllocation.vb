' Spreads a header-level discount amount over the grid's detail rows in proportion to each row's
' amount, and stamps the discount's debit and credit accounts and its description on each row that
' receives a share. The total comes from the first data row of the subtotal grid, and the method
' ends by recalculating totals. Account editors share one lookup: blank text is accepted, a code
' that is not found cancels validation, and clearing the text resets the stored id. Other handlers
' compute a percentage-based reduction and control tab order.
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreSystem
Imports TELDARA.Dictionary
Imports TELDARA.Importer
Imports C1.Win.C1Command


Partial Public Class NhapKhoForm
    Inherits FormBase16

    ''' <summary>
    ''' Each row's share is its amount divided by the subtotal, times the discount, then rounded.
    ''' The last data row takes the remainder so the shares add up exactly. Example: subtotal 300,
    ''' rows of 100 and 200, discount 10; if RoundAmount gives 3.33 for the first row, the last row
    ''' gets 10 − 3.33 = 6.67.
    ''' </summary>
    Public Sub CalculateCK()
        If Not IsFormEditable(Me) Then
            Return
        End If

        Dim rowTong As Integer = grdSubTotal.Rows.Fixed
        ' A zero or missing subtotal exits here, so the division below never divides by zero.
        If GetDataValue(grdSubTotal(rowTong, THANH_TIEN), 0) <= 0 Then
            Return
        End If

        grdData.IsBusy = True
        ' With no positive discount, every row is cleared, including the new-row placeholder.
        If txtTienCK.ValueIsDbNull OrElse txtTienCK.Value <= 0 Then
            For i As Integer = grdData.Rows.Fixed To grdData.Rows.Count - 1
                grdData.Rows(i)(TIEN_CK_QD) = 0
                grdData.Rows(i)(TAI_KHOAN_NO) = ""
                grdData.Rows(i)(ID_TK_NO) = 0
                grdData.Rows(i)(TAI_KHOAN_CO) = ""
                grdData.Rows(i)(ID_TK_CO) = 0
                grdData.Rows(i)(DIEN_GIAI) = ""
            Next
        Else
            Dim tongCK As Decimal = 0
            For i As Integer = grdData.Rows.Fixed To grdData.Rows.Count - 1
                ' Processing stops at the placeholder row, so rows after it are never given a
                ' share.
                If grdData.Rows(i).IsNew Then
                    Exit For
                End If

                If IsDBNull(grdData.Rows(i)(THANH_TIEN)) Then
                    grdData.Rows(i)(THANH_TIEN) = 0
                End If
                grdData.Rows(i)(TY_LE_CK) = 0

                ' A row counts as the last data row when it is the final grid row or the next row
                ' is the placeholder. That row takes the remainder instead of a rounded share.
                If i <> grdData.Rows.Count - 1 AndAlso Not grdData.Rows(i + 1).IsNew Then
                    grdData.Rows(i)(TIEN_CK_QD) = RoundAmount(CDec(grdData.Rows(i)(THANH_TIEN) / grdSubTotal(rowTong, THANH_TIEN) * txtTienCK.Value))
                    tongCK = tongCK + grdData.Rows(i)(TIEN_CK_QD)
                Else
                    grdData.Rows(i)(TIEN_CK_QD) = txtTienCK.Value - tongCK
                End If

                ' Account and description fields are filled only from non-blank inputs, so a blank
                ' input leaves the row's earlier value in place. Rows whose share is zero are
                ' cleared.
                If GetDataValue(grdData.Rows(i)(TIEN_CK_QD), 0) <> 0 Then
                    If txtTkNoCK.Text <> "" Then
                        grdData.Rows(i)(TAI_KHOAN_NO) = txtTkNoCK.Value
                        grdData.Rows(i)(ID_TK_NO) = txtTkNoCK.Tag
                    End If
                    If txtTkCoCK.Text <> "" Then
                        grdData.Rows(i)(TAI_KHOAN_CO) = txtTkCoCK.Value
                        grdData.Rows(i)(ID_TK_CO) = txtTkCoCK.Tag
                    End If
                    If txtDienGiaiCK.Text <> "" Then
                        grdData.Rows(i)(DIEN_GIAI) = txtDienGiaiCK.Text
                    End If
                Else
                    grdData.Rows(i)(TAI_KHOAN_NO) = ""
                    grdData.Rows(i)(ID_TK_NO) = 0
                    grdData.Rows(i)(TAI_KHOAN_CO) = ""
                    grdData.Rows(i)(ID_TK_CO) = 0
                    grdData.Rows(i)(DIEN_GIAI) = ""
                End If
            Next
        End If
        grdData.IsBusy = False
        ' Runs after the allocation so the totals reflect the new discount amounts.
        totalPhatSinh()

    End Sub

#Region "Dictionary"


    Private Sub PickAccount(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim taiKhoan As New TaiKhoanClass()
        taiKhoan.SelectList(Me, sender, _gridTable, TK_CHI_TIET, MA_TK, Nothing, AccountKind.VatTu_HangHoa)
    End Sub

#Region "Retreive acct"

    ''' <summary>
    ''' Resets the stored account id when the text is emptied, so a stale id is not kept.
    ''' </summary>
    Private Sub ClearIfEmpty(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If sender.Text = "" Then
            sender.Tag = 0
        End If

    End Sub

    ''' <summary>
    ''' If the code is not found, cancelling keeps focus in the editor. The lookup's own error
    ''' message is suppressed.
    ''' </summary>
    Private Sub grdData_txtMaVuViec_ValidateEdit(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If sender.Text = "" Then
            Return
        End If
        Dim taiKhoan As New TaiKhoanClass()
        Dim rsTaiKhoan As DataRow = taiKhoan.SelectList(Me, sender, _gridTable, TK_CHI_TIET, MA_TK, sender.Value, AccountKind.VatTu_HangHoa)
        If rsTaiKhoan Is Nothing Then
            sender.ErrorInfo.ShowErrorMessage = False
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Follows the same lookup-and-cancel rule as grdData_txtMaVuViec_ValidateEdit.
    ''' </summary>
    Private Sub ValidateBeforeExit(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If sender.Text = "" Then
            Return
        End If
        Dim taiKhoan As New TaiKhoanClass()
        Dim rsTaiKhoan As DataRow = taiKhoan.SelectList(Me, sender, _gridTable, TK_CHI_TIET, MA_TK, sender.Value, AccountKind.VatTu_HangHoa)
        If rsTaiKhoan Is Nothing Then
            sender.ErrorInfo.ShowErrorMessage = False
            e.Cancel = True
        End If
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Passes Nothing as the search value, unlike the validators, which pass the editor's value.
    ''' </summary>
    Private Sub PickAccountFromList(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim taiKhoan As New TaiKhoanClass()
        taiKhoan.SelectList(Me, sender, _gridTable, TK_CHI_TIET, MA_TK, Nothing, AccountKind.VatTu_HangHoa)
    End Sub

    Private Sub ResetIfEmpty(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If sender.Text = "" Then
            sender.Tag = 0
        End If
    End Sub

    Private Sub RecalculateDiscount(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If IsFormEditable(Me) Then
            Dim rowTong As Integer = grdSubTotal.Rows.Fixed
            ' A missing percentage is treated as 0. Example: subtotal 2,000,000 at 5% gives
            ' 2,000,000 × 5 / 100 = 100,000 before rounding.
            txtTienGG.Value = RoundAmount(CDec(GetDataValue(grdSubTotal(rowTong, THANH_TIEN), 0) * GetDataValue(txtPtrGG.Value, 0D) / 100))
        End If
    End Sub

    Private Sub UpdateControlState2(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The calculate button is reached by Tab only while the sender's value is nonzero.
        If GetDataValue(sender.Value, 0) <> 0 Then
            cmdTinhGG.TabStop = True
        Else
            cmdTinhGG.TabStop = False
        End If
    End Sub

#Region "HH - TPH"
    ''' <summary>
    ''' Computes the reduction, then moves focus to the next control in tab order.
    ''' </summary>
    Private Sub InitializeLayout(ByVal sender As Object, ByVal e As System.EventArgs)
        CalculateGG()
        Me.SelectNextControl(CType(sender, Control), True, True, True, True)
    End Sub

#End Region
End Class
