' Stamps header values from the goods issue and the voucher onto the lines of a sales form: rows
' of the debit grid, the cart table and the detail table. Each block runs only when its tab flag
' on _voucher is set. Master-grid rows under the Dk1/Dk2 tabs are overwritten with every non-zero
' header value, while the Ck, Cp and Vat blocks fill only blank cells, so values the user already
' typed survive. The Vat block also builds a checksum string for each detail row by evaluating the
' expression in the checksum text box, with its variables bound to digits of the invoice number.
Imports TELDARA.CoreLib

Partial Public Class BanHangForm
    Inherits FormBase16

    ''' <summary>
    ''' Works in three independent passes (grid, cart, detail), each of which commits its binding's
    ''' pending edit before touching the rows, so a half-typed cell is not lost or later overwritten
    ''' by the binding.
    ''' </summary>
    Public Sub PrepairUpdateSub()
        Dim sPrefixCP As String
        Dim sPrefix As String
        Dim iMasterRowIndex As Integer
        Dim iCartRowIndex As Integer
        Dim iDetailRowIndex As Integer
        ' Stays Nothing unless the Vat tab is active; one instance is then reused for every detail
        ' row.
        Dim cal As MathEngine.Caculator = Nothing
        ' Filled only in the Vat block; a name's position in this array is the position of the
        ' invoice-number character it is bound to.
        Dim colName() As String
        Dim i As Integer
        Dim paraList As ArrayList
        Dim al As ArrayList = Nothing
        ' Holds the checksum text written to the detail row: the numeric result followed by the
        ' names of the variables that actually received a digit.
        Dim sSQL As String
        Dim dResult As Double

        ' Commits any in-progress edit on the goods detail binding before the grid rows are read
        ' and written.
        EndBindingEdit(GetBindingManager(GetBindingContext(Me), GoodsDetailTable))
        sPrefixCP = GetResourceString(11308)
        sPrefix = GetResourceString(11318)

        ' Starts after the fixed (header) rows so only data rows are stamped.
        For iMasterRowIndex = GetFixedRowCount(GetFlexGridRows(GetDebitGrid(Me))) To GetRowCount(GetFlexGridRows(GetDebitGrid(Me))) - 1
            ' Rows reported as new by the grid are skipped entirely, in both the Dk and Ck
            ' branches.
            If Not IsRowNew(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex)) Then
                ' In this branch, header values replace whatever the row holds, but only when the
                ' header value is non-zero; a zero id leaves the row's existing value alone.
                If GetDk1Tab(_voucher) Or GetDk2Tab(_voucher) Then
                    SetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), GetResourceString(16276), GetImportFlag(_goodsIssue))
                    ' The order id is written only to rows whose column for resource 10130 already
                    ' has a value; rows without it keep their order column untouched.
                    If GetOrderId(_goodsIssue) <> 0 And Not IsDataEmpty(GetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), GetResourceString(10130))) Then
                        SetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), GetResourceString(13128), GetOrderId(_goodsIssue))
                    End If
                    If GetReceivingWarehouseId(_goodsIssue) <> 0 Then
                        SetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), GetResourceString(16288), GetReceivingWarehouseId(_goodsIssue))
                    End If
                    ' Dk1 and Dk2 each write their own four columns, so when both flags are set,
                    ' both sets are filled on the same row.
                    If GetDk1Tdk(_voucher) Then
                        SetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), GetResourceString(10364), GetDk1MaTkNo(_voucher))
                        SetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), GetResourceString(10572), GetDk1IdTkNo(_voucher))
                        SetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), GetResourceString(10384), GetDk1MaTkCo(_voucher))
                        SetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), GetResourceString(10614), GetDk1IdTkCo(_voucher))
                    End If
                    If GetDk2Tdk(_voucher) Then
                        SetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), GetResourceString(10404), GetDk2MaTkNo(_voucher))
                        SetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), GetResourceString(10654), GetDk2IdTkNo(_voucher))
                        SetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), GetResourceString(10426), GetDk2MaTkCo(_voucher))
                        SetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), GetResourceString(10700), GetDk2IdTkCo(_voucher))
                    End If
                    If GetEmployeeId(_goodsIssue) <> 0 Then
                        SetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), GetResourceString(10764), GetEmployeeId(_goodsIssue))
                    End If
                    If GetProductId(_goodsIssue) <> 0 Then
                        SetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), GetResourceString(10810), GetProductId(_goodsIssue))
                    Else
                        IsDataEmpty(GetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), GetResourceString(10810)))
                    End If
                    If GetWarehouseId(_goodsIssue) <> 0 Then
                        SetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), GetResourceString(10856), GetWarehouseId(_goodsIssue))
                    End If
                    If GetDepartmentId(_goodsIssue) <> 0 Then
                        SetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), GetResourceString(10902), GetDepartmentId(_goodsIssue))
                    End If
                    If GetPartnerId(_goodsIssue) <> 0 Then
                        SetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), GetResourceString(2828), GetPartnerId(_goodsIssue))
                    End If
                    If GetCollectionId(_goodsIssue) <> 0 Then
                        SetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), GetResourceString(16314), GetCollectionId(_goodsIssue))
                    End If
                    ' A selected index of -1 means no pricing method is chosen, so the row's
                    ' column is left unchanged.
                    If GetSelectedIndex(GetPricingMethodCombo(Me)) >= 0 Then
                        SetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), GetResourceString(16332), GetSelectedValue(GetPricingMethodCombo(Me)))
                    End If
                End If

                ' Runs independently of the Dk branch, so a row can receive both. These columns
                ' carry the sPrefix prefix and are filled only when blank and the header value is
                ' non-zero.
                If GetCkTab(_voucher) Then
                    If GetCkTdk(_voucher) Then
                        SetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), GetResourceString(12970), GetCkMaTkNo(_voucher))
                        SetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), GetResourceString(12996), GetCkIdTkNo(_voucher))
                        SetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), GetResourceString(13022), GetCkMaTkCo(_voucher))
                        SetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), GetResourceString(13048), GetCkIdTkCo(_voucher))
                    End If
                    ' AndAlso skips the row read when the employee id is zero; the same
                    ' check-both-then-write pattern repeats for the remaining columns below.
                    If GetEmployeeId(_goodsIssue) <> 0 AndAlso IsDataEmpty(GetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), sPrefix & GetResourceString(10764))) Then
                        SetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), sPrefix & GetResourceString(10764), GetEmployeeId(_goodsIssue))
                    End If
                    If IsDataEmpty(GetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), sPrefix & GetResourceString(10810))) AndAlso GetProductId(_goodsIssue) <> 0 Then
                        SetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), sPrefix & GetResourceString(10810), GetProductId(_goodsIssue))
                    End If
                    If GetWarehouseId(_goodsIssue) <> 0 AndAlso IsDataEmpty(GetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), sPrefix & GetResourceString(10856))) Then
                        SetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), sPrefix & GetResourceString(10856), GetWarehouseId(_goodsIssue))
                    End If
                    If GetDepartmentId(_goodsIssue) <> 0 AndAlso IsDataEmpty(GetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), sPrefix & GetResourceString(10902))) Then
                        SetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), sPrefix & GetResourceString(10902), GetDepartmentId(_goodsIssue))
                    End If
                    If GetPartnerId(_goodsIssue) <> 0 AndAlso IsDataEmpty(GetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), sPrefix & GetResourceString(2828))) Then
                        SetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), sPrefix & GetResourceString(2828), GetPartnerId(_goodsIssue))
                    End If
                    If GetCollectionId(_goodsIssue) <> 0 AndAlso IsDataEmpty(GetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), sPrefix & GetResourceString(16314))) Then
                        SetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), iMasterRowIndex), sPrefix & GetResourceString(16314), GetCollectionId(_goodsIssue))
                    End If
                End If
            End If
        Next

        ' Cart rows receive values only when both the Cp tab and the CpTdk flag are set; with
        ' CpTdk off, the pass ends after committing the binding edit.
        If GetCpTab(_voucher) Then
            EndBindingEdit(GetBindingManager(GetBindingContext(Me), _cartTable))
            If GetCpTdk(_voucher) Then
                ' Indexes the table's full row collection, which still contains deleted rows,
                ' hence the state check below.
                For iCartRowIndex = 0 To GetRowCount2(GetTableRows(_cartTable)) - 1
                    ' Deleted rows are skipped because a deleted DataRow's current values cannot
                    ' be read or assigned.
                    If GetRowState(GetRowAt(GetTableRows(_cartTable), iCartRowIndex)) <> DataRowState.Deleted Then
                        ' These four columns are always overwritten with the Cp values; only the
                        ' sPrefixCP-prefixed columns below respect existing values.
                        SetDataRowValue(GetRowAt(GetTableRows(_cartTable), iCartRowIndex), GetResourceString(10364), GetCpMaTkNo(_voucher))
                        SetDataRowValue(GetRowAt(GetTableRows(_cartTable), iCartRowIndex), GetResourceString(10572), GetCpIdTkNo(_voucher))
                        SetDataRowValue(GetRowAt(GetTableRows(_cartTable), iCartRowIndex), GetResourceString(10384), GetCpMaTkCo(_voucher))
                        SetDataRowValue(GetRowAt(GetTableRows(_cartTable), iCartRowIndex), GetResourceString(10614), GetCpIdTkCo(_voucher))
                        If GetEmployeeId(_goodsIssue) <> 0 AndAlso IsDataEmpty(GetRowField(GetRowAt(GetTableRows(_cartTable), iCartRowIndex), sPrefixCP & GetResourceString(10764))) Then
                            SetDataRowValue(GetRowAt(GetTableRows(_cartTable), iCartRowIndex), sPrefixCP & GetResourceString(10764), GetEmployeeId(_goodsIssue))
                        End If
                        If IsDataEmpty(GetRowField(GetRowAt(GetTableRows(_cartTable), iCartRowIndex), sPrefixCP & GetResourceString(10810))) AndAlso GetProductId(_goodsIssue) <> 0 Then
                            SetDataRowValue(GetRowAt(GetTableRows(_cartTable), iCartRowIndex), sPrefixCP & GetResourceString(10810), GetProductId(_goodsIssue))
                        End If
                        If GetWarehouseId(_goodsIssue) <> 0 AndAlso IsDataEmpty(GetRowField(GetRowAt(GetTableRows(_cartTable), iCartRowIndex), sPrefixCP & GetResourceString(10856))) Then
                            SetDataRowValue(GetRowAt(GetTableRows(_cartTable), iCartRowIndex), sPrefixCP & GetResourceString(10856), GetWarehouseId(_goodsIssue))
                        End If
                        If GetDepartmentId(_goodsIssue) <> 0 AndAlso IsDataEmpty(GetRowField(GetRowAt(GetTableRows(_cartTable), iCartRowIndex), sPrefixCP & GetResourceString(10902))) Then
                            SetDataRowValue(GetRowAt(GetTableRows(_cartTable), iCartRowIndex), sPrefixCP & GetResourceString(10902), GetDepartmentId(_goodsIssue))
                        End If
                        If GetPartnerId(_goodsIssue) <> 0 AndAlso IsDataEmpty(GetRowField(GetRowAt(GetTableRows(_cartTable), iCartRowIndex), sPrefixCP & GetResourceString(2828))) Then
                            SetDataRowValue(GetRowAt(GetTableRows(_cartTable), iCartRowIndex), sPrefixCP & GetResourceString(2828), GetPartnerId(_goodsIssue))
                        End If
                    End If
                Next
            End If
        End If

        ' Detail rows use unprefixed column names. The four Vat columns are overwritten when
        ' VatTdk is set, while the id columns and the two checksum columns are filled only when
        ' blank.
        If GetVatTab(_voucher) Then
            EndBindingEdit(GetBindingManager(GetBindingContext(Me), _detailTable))
            cal = New MathEngine.Caculator()
            colName = New String() {GetResourceString(16362), GetResourceString(16370), GetResourceString(16378), GetResourceString(16386),
                                    GetResourceString(16394), GetResourceString(16402), GetResourceString(16410), GetResourceString(16418),
                                    GetResourceString(16426), GetResourceString(16434), GetResourceString(16444), GetResourceString(16454),
                                    GetResourceString(16464), GetResourceString(16474), GetResourceString(16484), GetResourceString(16494),
                                    GetResourceString(16504), GetResourceString(16514), GetResourceString(16524), GetResourceString(16534)}
            ' Same row iteration as the cart pass: the full row count, with deleted rows filtered
            ' inside.
            For iDetailRowIndex = 0 To GetRowCount2(GetTableRows(_detailTable)) - 1
                If GetRowState(GetRowAt(GetTableRows(_detailTable), iDetailRowIndex)) <> DataRowState.Deleted Then
                    If GetVatTdk(_voucher) Then
                        SetDataRowValue(GetRowAt(GetTableRows(_detailTable), iDetailRowIndex), GetResourceString(10364), GetVatMaTkNo(_voucher))
                        SetDataRowValue(GetRowAt(GetTableRows(_detailTable), iDetailRowIndex), GetResourceString(10572), GetVatIdTkNo(_voucher))
                        SetDataRowValue(GetRowAt(GetTableRows(_detailTable), iDetailRowIndex), GetResourceString(10384), GetVatMaTkCo(_voucher))
                        SetDataRowValue(GetRowAt(GetTableRows(_detailTable), iDetailRowIndex), GetResourceString(10614), GetVatIdTkCo(_voucher))
                    End If
                    If GetEmployeeId(_goodsIssue) <> 0 AndAlso IsDataEmpty(GetRowField(GetRowAt(GetTableRows(_detailTable), iDetailRowIndex), GetResourceString(10764))) Then
                        SetDataRowValue(GetRowAt(GetTableRows(_detailTable), iDetailRowIndex), GetResourceString(10764), GetEmployeeId(_goodsIssue))
                    End If
                    If IsDataEmpty(GetRowField(GetRowAt(GetTableRows(_detailTable), iDetailRowIndex), GetResourceString(10810))) AndAlso GetProductId(_goodsIssue) <> 0 Then
                        SetDataRowValue(GetRowAt(GetTableRows(_detailTable), iDetailRowIndex), GetResourceString(10810), GetProductId(_goodsIssue))
                    End If
                    If GetWarehouseId(_goodsIssue) <> 0 AndAlso IsDataEmpty(GetRowField(GetRowAt(GetTableRows(_detailTable), iDetailRowIndex), GetResourceString(10856))) Then
                        SetDataRowValue(GetRowAt(GetTableRows(_detailTable), iDetailRowIndex), GetResourceString(10856), GetWarehouseId(_goodsIssue))
                    End If
                    If GetDepartmentId(_goodsIssue) <> 0 AndAlso IsDataEmpty(GetRowField(GetRowAt(GetTableRows(_detailTable), iDetailRowIndex), GetResourceString(10902))) Then
                        SetDataRowValue(GetRowAt(GetTableRows(_detailTable), iDetailRowIndex), GetResourceString(10902), GetDepartmentId(_goodsIssue))
                    End If
                    If GetPartnerId(_goodsIssue) <> 0 AndAlso IsDataEmpty(GetRowField(GetRowAt(GetTableRows(_detailTable), iDetailRowIndex), GetResourceString(2828))) Then
                        SetDataRowValue(GetRowAt(GetTableRows(_detailTable), iDetailRowIndex), GetResourceString(2828), GetPartnerId(_goodsIssue))
                    End If
                    ' The checksum is computed only for rows whose checksum column is still blank,
                    ' so a stored checksum never changes on later updates.
                    If IsDataEmpty(GetRowField(GetRowAt(GetTableRows(_detailTable), iDetailRowIndex), GetResourceString(16544))) Then
                        ' With a blank checksum expression, the row ends up storing this empty
                        ' string.
                        sSQL = ""
                        If TrimString(GetTextBoxText(GetCheckSumFunctionTextBox(Me))) <> "" Then
                            ' The expression is re-parsed and converted to postfix for each row;
                            ' GetVariables then yields its variable symbols, which are rebound
                            ' below.
                            ParseExpression(cal, GetTextBoxText(GetCheckSumFunctionTextBox(Me)))
                            ConvertToPostfix(cal)
                            paraList = GetVariables(cal)
                            al = New ArrayList
                            ' Replaces a missing invoice number so the length and character reads
                            ' below have a string to work on; a zero-length number gives no
                            ' variable a digit.
                            If IsNothingValue(GetVatSoHoaDon(_voucher)) Then
                                SetInvoiceNumber(_voucher, String.Empty)
                            End If
                            ' Worked example: if the expression names the entries at positions 0
                            ' and 2 of colName and the invoice number is "1234", they receive 1
                            ' and 3, and a sum of the two gives the text "4" followed by both
                            ' names.
                            For Each p As MathEngine.ParaSymbol In paraList
                                i = Array.IndexOf(colName, p.m_name)
                                ' Variables not found in colName, or whose position falls past the
                                ' end of the invoice number, keep the value GetVariables gave them
                                ' and add nothing to the text.
                                If i >= 0 AndAlso i < GetTextLength(GetVatSoHoaDon(_voucher)) Then
                                    ' Integer.TryParse sets its output to 0 on failure, so a
                                    ' non-digit character binds the variable to 0.
                                    Integer.TryParse(GetCharAt(GetVatSoHoaDon(_voucher), i), p.m_value)
                                    ' Names are appended in the order the calculator lists its
                                    ' variables, after the ones already matched.
                                    sSQL = sSQL & p.m_name
                                End If
                                ' Every symbol, matched or not, is marked as a variable and passed
                                ' back, so the evaluator sees the full variable list.
                                p.m_type = MathEngine.ParaType.ParaVariable
                                AddToList(al, p)
                            Next
                            SetVariables(cal, al)
                            EvaluatePostfixExpression(cal)
                            dResult = GetResult(cal)
                            ' The result goes first, using Double.ToString, so a whole-number
                            ' result has no decimal part (4.0 becomes "4").
                            sSQL = dResult.ToString() & sSQL
                        End If
                        SetDataRowValue(GetRowAt(GetTableRows(_detailTable), iDetailRowIndex), GetResourceString(16544), sSQL)
                    End If
                    ' The raw expression text is stored only when this column is blank,
                    ' independently of whether the checksum column was filled on this pass.
                    If IsDataEmpty(GetRowField(GetRowAt(GetTableRows(_detailTable), iDetailRowIndex), GetResourceString(16564))) Then
                        SetDataRowValue(GetRowAt(GetTableRows(_detailTable), iDetailRowIndex), GetResourceString(16564), GetTextBoxText(GetCheckSumFunctionTextBox(Me)))
                    End If
                End If
            Next
        End If
    End Sub

End Class
