' Spreads the amount entered in GetAmountCpPb across the debit-grid lines in proportion to each
' line's ThanhTien, and writes each share into the matching credit-grid row or a new _cartTable
' row. The credit grid's Tag supplies a column-name prefix used for every credit-side column. The
' subtotal grid supplies the divisor. Early exits skip totalPhatSinh, so that call runs only after
' a full pass.
Imports C1.Win.C1FlexGrid
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.Extensions

Partial Public Class BanHangForm
    Inherits FormBase16

#Region "Tính toán"

    Public Sub CalculateCP()
        Dim prefix As String
        Dim dongTong As Integer
        Dim tongTien As Decimal
        Dim lastRow, rowIndex As Integer
        Dim tienCP, daPhanBo As Decimal
        Dim thanhTienCol As DataColumn
        Dim lastIndex, index, idHang As Integer
        Dim maHang As String
        Dim thanhTien As Decimal
        Dim dongCo As Integer
        Dim r As DataRow

        If Not IsFormEditable(Me) Then Exit Sub
        GetControlName(GetCreditGrid(Me))
        ' Every credit-side column name is built as prefix & name, so the prefix must match the
        ' grid's column names.
        prefix = CStr(GetDataValue(GetCreditGrid(Me).Tag, ""))
        ' Rows.Fixed is the index of the first data row, so this reads the subtotal grid's first
        ' data row.
        dongTong = GetSubtotalGrid(Me).Rows.Fixed
        tongTien = DataHelper.Parse(Of Decimal)(GetSubtotalGrid(Me)(dongTong, "ThanhTien"))
        ' A zero or negative total would make the proportion thanhTien / tongTien undefined or
        ' meaningless, so nothing is allocated.
        If tongTien <= 0 Then Exit Sub

        SetGridBusy(GetCreditGrid(Me), True)
        ' With no positive amount, every credit row's allocated value becomes 0, its text fields
        ' become empty and its numeric fields become 0.
        If IsTextValueNull(GetAmountCpPb(Me)) OrElse GetTextValue(GetAmountCpPb(Me)) <= 0 Then
            lastRow = GetCreditGrid(Me).Rows.Count - 1
            For rowIndex = GetCreditGrid(Me).Rows.Fixed To lastRow
                GetCreditGrid(Me).Rows(rowIndex)(prefix & "ThanhTien") = 0
                GetCreditGrid(Me).Rows(rowIndex)(prefix & GetResourceString(10364)) = ""
                GetCreditGrid(Me).Rows(rowIndex)(prefix & GetResourceString(10572)) = 0
                GetCreditGrid(Me).Rows(rowIndex)(prefix & GetResourceString(10384)) = ""
                GetCreditGrid(Me).Rows(rowIndex)(prefix & GetResourceString(10614)) = 0
                GetCreditGrid(Me).Rows(rowIndex)(prefix & GetResourceString(146)) = ""
                GetCreditGrid(Me).Rows(rowIndex)(prefix & GetResourceString(10764)) = 0
                GetCreditGrid(Me).Rows(rowIndex)(prefix & GetResourceString(10948)) = ""
            Next
        Else
            tienCP = DataHelper.Parse(Of Decimal)(GetTextValue(GetAmountCpPb(Me)))
            daPhanBo = 0
            ' New rows below assign a value to a ThanhTien column, so it is added with default 0
            ' when the table lacks it.
            If _cartTable.Columns.IndexOf("ThanhTien") < 0 Then
                thanhTienCol = New DataColumn("ThanhTien", GetType(Decimal))
                thanhTienCol.DefaultValue = 0
                _cartTable.Columns.Add(thanhTienCol)
            End If

            ' lastIndex marks the row that takes the rounding remainder.
            lastIndex = GetDebitGrid(Me).Rows.Count - 1
            ' A trailing new-entry row gets no share, so the row before it takes the remainder.
            If lastIndex >= GetDebitGrid(Me).Rows.Fixed AndAlso IsRowNew(GetDebitGrid(Me).Rows(lastIndex)) Then lastIndex -= 1
            For index = GetDebitGrid(Me).Rows.Fixed To lastIndex
                If IsRowNew(GetDebitGrid(Me).Rows(index)) Then Continue For
                ' The item id is the key used to find this line's credit row. A missing value
                ' becomes 0.
                idHang = CInt(GetDataValue(GetDebitGrid(Me).Rows(index)(GetResourceString(10130)), 0))
                maHang = GetDebitGrid(Me).Rows(index)(GetResourceString(12306)).ToString()
                thanhTien = DataHelper.Parse(Of Decimal)(GetDebitGrid(Me).Rows(index)("ThanhTien"))
                ' FindRow returns a negative index when no credit row holds this id, which sends
                ' the line to the new-row branch.
                dongCo = GetCreditGrid(Me).FindRow(idHang, GetCreditGrid(Me).Rows.Fixed, GetCreditGrid(Me).Cols(prefix & GetResourceString(10130)).Index, False)
                SetGridBusy(GetCreditGrid(Me), True)

                If dongCo >= 0 Then
                    If index <> lastIndex Then
                        GetCreditGrid(Me).Rows(dongCo)(prefix & "ThanhTien") = RoundAmount(thanhTien / tongTien * tienCP)
                        daPhanBo = CDec(daPhanBo + GetCreditGrid(Me).Rows(dongCo)(prefix & "ThanhTien"))
                    Else
                        ' The last line gets the amount minus what is already placed, so the
                        ' shares sum exactly to tienCP. In the example, this is 90 - 45 = 45. If
                        ' the subtotal differs from the sum of the lines, this row also absorbs
                        ' that difference.
                        GetCreditGrid(Me).Rows(dongCo)(prefix & "ThanhTien") = tienCP - daPhanBo
                    End If

                    If GetDataValue(GetCreditGrid(Me).Rows(dongCo)(prefix & "ThanhTien"), 0) <> 0 Then
                        ' Each field is overwritten only when its control has text, so an empty
                        ' control leaves the row's earlier value in place.
                        If GetAccountCodeNoCp(Me).Text <> "" Then
                            GetCreditGrid(Me).Rows(dongCo)(prefix & GetResourceString(10364)) = GetAccountCodeNoCp(Me).Text
                            GetCreditGrid(Me).Rows(dongCo)(prefix & GetResourceString(10572)) = GetDataValue(GetAccountCodeNoCp(Me).Tag, 0)
                        End If
                        If GetAccountCodeCoCp(Me).Text <> "" Then
                            GetCreditGrid(Me).Rows(dongCo)(prefix & GetResourceString(10384)) = GetAccountCodeCoCp(Me).Text
                            GetCreditGrid(Me).Rows(dongCo)(prefix & GetResourceString(10614)) = GetDataValue(GetAccountCodeCoCp(Me).Tag, 0)
                        End If
                        If GetCustomerCodeCp(Me).Text <> "" Then
                            GetCreditGrid(Me).Rows(dongCo)(prefix & GetResourceString(146)) = GetCustomerCodeCp(Me).Text
                            GetCreditGrid(Me).Rows(dongCo)(prefix & GetResourceString(10764)) = GetDataValue(GetCustomerCodeCp(Me).Tag, 0)
                        End If
                        If GetDescriptionCp(Me).Text <> "" Then
                            GetCreditGrid(Me).Rows(dongCo)(prefix & GetResourceString(10948)) = GetDescriptionCp(Me).Text
                        End If
                    Else
                        ' A zero share clears the text fields and zeroes the numeric fields, so no
                        ' account, customer or description is kept without an amount.
                        GetCreditGrid(Me).Rows(dongCo)(prefix & GetResourceString(10364)) = ""
                        GetCreditGrid(Me).Rows(dongCo)(prefix & GetResourceString(10572)) = 0
                        GetCreditGrid(Me).Rows(dongCo)(prefix & GetResourceString(10384)) = ""
                        GetCreditGrid(Me).Rows(dongCo)(prefix & GetResourceString(10614)) = 0
                        GetCreditGrid(Me).Rows(dongCo)(prefix & GetResourceString(146)) = ""
                        GetCreditGrid(Me).Rows(dongCo)(prefix & GetResourceString(10764)) = 0
                        GetCreditGrid(Me).Rows(dongCo)(prefix & GetResourceString(10948)) = ""
                    End If
                Else
                    ' This branch copies the control texts and tags without checking for empty
                    ' values, unlike the update branch above.
                    r = _cartTable.NewRow()
                    r(prefix & GetResourceString(10130)) = idHang
                    r(prefix & GetResourceString(12306)) = maHang
                    r(prefix & "ThanhTien") = RoundAmount(thanhTien / tongTien * tienCP)
                    r(prefix & GetResourceString(10364)) = GetAccountCodeNoCp(Me).Text
                    r(prefix & GetResourceString(10572)) = GetDataValue(GetAccountCodeNoCp(Me).Tag, 0)
                    r(prefix & GetResourceString(10384)) = GetAccountCodeCoCp(Me).Text
                    r(prefix & GetResourceString(10614)) = GetDataValue(GetAccountCodeCoCp(Me).Tag, 0)
                    r(prefix & GetResourceString(146)) = GetCustomerCodeCp(Me).Text
                    r(prefix & GetResourceString(10764)) = GetDataValue(GetCustomerCodeCp(Me).Tag, 0)
                    r(prefix & GetResourceString(10948)) = GetDescriptionCp(Me).Text
                    _cartTable.Rows.Add(r)
                    ' The running total includes new rows, so a later last line still receives the
                    ' true remainder.
                    daPhanBo = CDec(daPhanBo + r(prefix & "ThanhTien"))
                End If
            Next
        End If
        SetGridBusy(GetCreditGrid(Me), False)
        ' This runs only after allocation or clearing has finished and the credit grid is no
        ' longer marked busy.
        totalPhatSinh()
    End Sub
#End Region
End Class
