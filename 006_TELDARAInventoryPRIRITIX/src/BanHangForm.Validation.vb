' Handles a sales form's item grid and voucher data. It fills each row's cost value from an
' inventory lookup and derives a per-row ratio from it, and it shows or hides grid columns
' depending on the debit mode. It also checks the header fields, the grid rows and the detail rows
' before saving, and loads a voucher from its parts. ValidForm only reports: it returns a
' pass/fail flag and passes back the first bad control so the caller can focus it. loadChungTu
' keeps the form marked busy while loading, so OnFormShown skips its refresh during that time.
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports C1.Win.C1FlexGrid
Partial Public Class BanHangForm
       Inherits FormBase16

#Region "Variables"
#End Region

#Region "Function"

       ''' <summary>
       ''' Does nothing for a negative index, a new row, or a row whose two key cells are null or
       ''' zero. Otherwise it starts from the row's existing cost value and, for any pricing method
       ''' except 5, replaces it with the first row of the inventory lookup when one exists.
       ''' </summary>
       Public Sub Get___GIAVON_TONKHO(_row As Integer, _colName As String)
           Dim firstKey As Integer
           Dim secondKey As Integer
           Dim GiaVon As Decimal
           Dim dr As DataTable

           If _row < 0 Then Exit Sub
           If IsRowNew(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), _row)) Then Exit Sub
           If IsDbNull(ToObjectValue(GetGridCellValue(GetDebitGrid(Me), _row, GetResourceString(13128)))) Then Exit Sub
           If IsEqualCondition(GetGridCellValue(GetDebitGrid(Me), _row, GetResourceString(13128)), 0, False) Then Exit Sub
           If IsDbNull(ToObjectValue(GetGridCellValue(GetDebitGrid(Me), _row, GetResourceString(10130)))) Then Exit Sub
           If IsEqualCondition(GetGridCellValue(GetDebitGrid(Me), _row, GetResourceString(10130)), 0, False) Then Exit Sub

           ' Null cells fall back to 0 through GetDataValue, although the guards above have
           ' already rejected null and zero keys.
           firstKey = ToIntegerValue(GetDataValue(ToObjectValue(GetGridCellValue(GetDebitGrid(Me), _row, GetResourceString(13128))), 0))
           secondKey = ToIntegerValue(GetDataValue(ToObjectValue(GetGridCellValue(GetDebitGrid(Me), _row, GetResourceString(10130))), 0))
           GiaVon = ToDecimalValue(GetDataValue(ToObjectValue(GetGridCellValue(GetDebitGrid(Me), _row, GetResourceString(13144))), 0D))

           If GetPricingMethod(_voucher) <> 5 Then
               ' The lookup is keyed by voucher date, the session's unit id and the two row keys.
               ' When it returns no rows, the grid keeps its current cost value.
               dr = CType(GetInventoryValue(NGAY_CT, GetSessionDvId(), firstKey, secondKey), DataTable)
               If GetRowCount2(GetTableRows(dr)) > 0 Then
                   GiaVon = ToDecimalValue(GetDataValue(ToObjectValue(GetRowField(GetRowAt(GetTableRows(dr), 0), GetResourceString(11466))), 0D))
                   SetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), _row), GetResourceString(13144), GiaVon)
               End If
           End If

           ' Guards the division below against zero. A zero cost leaves the derived column
           ' unchanged, not cleared.
           If CompareDecimal(GiaVon, 0D) = 0 Then Exit Sub
           ' Writes column 11912 divided by the cost. For example, 1,500,000 divided by a cost of
           ' 30,000 writes 50.
           SetRowValue(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), _row), GetResourceString(11886), DivideValues(GetDataValue(ToObjectValue(GetGridCellValue(GetDebitGrid(Me), _row, GetResourceString(11912))), 0D), GiaVon))
       End Sub

       ''' <summary>
       ''' Skips the refresh while loadChungTu holds the busy flag, so column visibility is not
       ''' recomputed mid-load.
       ''' </summary>
       Private Sub OnFormShown(sender As Object, e As EventArgs)
           If Not IsFormBusy(Me) Then
               RefreshControlStates()
           End If
       End Sub

       ''' <summary>
       ''' The first four columns appear only in debit mode. The last two appear outside debit mode,
       ''' or in debit mode when the show-unit checkbox is ticked.
       ''' </summary>
       Public Sub RefreshControlStates()
           SetRowColVisible(GetColumnByName(GetGridCols(GetDebitGrid(Me)), GetResourceString(13160)), _isDebitMode)
           SetRowColVisible(GetColumnByName(GetGridCols(GetDebitGrid(Me)), GetResourceString(12582)), _isDebitMode)
           SetRowColVisible(GetColumnByName(GetGridCols(GetDebitGrid(Me)), GetResourceString(12608)), _isDebitMode)
           SetRowColVisible(GetColumnByName(GetGridCols(GetDebitGrid(Me)), GetResourceString(12624)), _isDebitMode)
           SetRowColVisible(GetColumnByName(GetGridCols(GetDebitGrid(Me)), GetResourceString(11466)), Not _isDebitMode Or IsCheckBoxChecked(GetShowUnitCheckBox(Me)))
           SetRowColVisible(GetColumnByName(GetGridCols(GetDebitGrid(Me)), GetResourceString(11822)), Not _isDebitMode Or IsCheckBoxChecked(GetShowUnitCheckBox(Me)))
       End Sub

       ''' <summary>
       ''' Every check adds to iCheck and appends text to Msg rather than stopping early, so one
       ''' message lists all problems. NameObjet receives only the first failing control, guarded by
       ''' focusSet.
       ''' </summary>
       Public Function ValidForm(ByRef NameObjet As Object) As Boolean
           Dim ReturnValue As Boolean
           Dim rcount As Integer
           Dim iCheck As Integer
           Dim Msg As String
           Dim focusSet As Boolean
           Dim Ktra As Integer
           Dim firstRow As Integer
           Dim lastRow As Integer
           Dim MsgTSCD As String
           Dim lastDetail As Integer
           Dim MsgVAT As String

           Msg = ""
           focusSet = False
           iCheck = 0

           If IsEqualCondition(GetTextValue(GetVoucherNumber(Me)), "", False) Then
               iCheck += 1
               SetErrorProvider(GetVoucherNumber(Me), GetRowSource(Me), GetResourceString(13182), ErrorIconAlignment.MiddleLeft)
               Msg = CStr(ConcatStrings(Msg, GetResourceString(13228)))
               If Not focusSet Then
                   NameObjet = GetVoucherNumber(Me)
                   focusSet = True
               End If
           ElseIf ExistsVoucher(_goodsGenerator, GetTransTypeId(_goodsIssue), GetDocumentNumber(_goodsIssue), GetDocumentDate(_goodsIssue), GetPsId(_goodsIssue)) Then
               ' Button2 is the default, so pressing Enter answers No. Any answer other than Yes
               ' counts as a failure.
               If ShowMessage(GetResourceString(13284), MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) <> DialogResult.Yes Then
                   iCheck += 1
                   SetErrorProvider(GetVoucherNumber(Me), GetRowSource(Me), GetResourceString(13470), ErrorIconAlignment.MiddleLeft)
                   Msg = CStr(ConcatStrings(Msg, GetResourceString(13526)))
                   If Not focusSet Then
                       NameObjet = GetVoucherNumber(Me)
                       focusSet = True
                   End If
               End If
           End If

           If CompareStrings(GetTextValue(GetCustomerCode(Me)).ToString(), "", False) = 0 Then
               iCheck += 1
               SetErrorProvider(GetCustomerCode(Me), GetRowSource(Me), GetResourceString(13592), ErrorIconAlignment.MiddleLeft)
               Msg = CStr(ConcatStrings(Msg, GetResourceString(13684)))
               If Not focusSet Then
                   NameObjet = GetCustomerCode(Me)
                   focusSet = True
               End If
           End If

           If IsEqualCondition(GetTextValue(GetUnitPrice(Me)), 0, False) Then
               iCheck += 1
               SetErrorProvider(GetUnitPrice(Me), GetRowSource(Me), GetResourceString(13786), ErrorIconAlignment.MiddleLeft)
               Msg = CStr(ConcatStrings(Msg, GetResourceString(13822)))
               If Not focusSet Then
                   NameObjet = GetUnitPrice(Me)
                   focusSet = True
               End If
           End If

           ' Starts after the fixed header rows and skips new rows, so the blank entry row is
           ' never validated.
           firstRow = GetFixedRowCount(GetFlexGridRows(GetDebitGrid(Me)))
           lastRow = GetRowCount(GetFlexGridRows(GetDebitGrid(Me))) - 1
           For rcount = firstRow To lastRow
               If Not IsRowNew(GetRowByIndex(GetFlexGridRows(GetDebitGrid(Me)), rcount)) Then
                   MsgTSCD = ""
                   ' A result of 1 means the row passed. The row's message is still appended
                   ' whenever it is non-empty, even on a pass.
                   Dim gridResult As Integer = _goodsGenerator.IsValidTransGridX(CType(GetDebitGrid(Me), C1FlexGrid), rcount, _voucher, AccountTable, MsgTSCD)
                   If CompareStrings(MsgTSCD, "", False) <> 0 Then
                       Msg = CStr(ConcatThreeStrings(Msg, GetResourceString(13868), MsgTSCD))
                   End If
                   If gridResult <> 1 Then iCheck += 1
               End If
           Next

           ' With an empty detail table, lastDetail is -1 and the loop does not run.
           lastDetail = GetRowCount2(GetTableRows(_detailTable)) - 1
           For rcount = 0 To lastDetail
               MsgVAT = ""
               Dim detailRow As DataRow = CType(GetRowAt(GetTableRows(_detailTable), rcount), DataRow)
               Ktra = _goodsGenerator.IsValidTransVATn(detailRow, _detailTable, MsgVAT)
               ' Stores each row's check result back into the detail table, so the result stays on
               ' the row after validation.
               SetDataRowValue(GetRowAt(GetTableRows(_detailTable), rcount), GetResourceString(13882), Ktra)
               ' Only results above 0 other than 1 count as failures, so 0 and negative results
               ' pass without a message.
               If Ktra > 0 AndAlso Ktra <> 1 Then
                   If CompareStrings(MsgVAT, "", False) <> 0 Then
                       Msg = CStr(ConcatThreeStrings(Msg, GetResourceString(13868), MsgVAT))
                   End If
                   iCheck += 1
               End If
           Next

           ' Any recorded failure returns False. The summary box is shown only when some message
           ' text was collected, so a failure with no text returns False silently.
           If iCheck <= 0 Then
               ReturnValue = True
           Else
               If CompareStrings(Msg, "", False) <> 0 Then
                   ShowMessage(ConcatStrings(GetResourceString(13906), Msg), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2)
               End If
               ReturnValue = False
           End If
           Return ReturnValue
       End Function

       ''' <summary>
       ''' The busy flag is set before loading and cleared in Finally, so it is released even when a
       ''' load step throws. The three calls after End Try run only when no exception escapes.
       ''' </summary>
       Public Sub loadChungTu(Optional ID_PS As Integer = 0)
           Dim lastPSCT As Integer
           Dim rCount_PSCT As Integer
           Dim lastDetail As Integer
           Dim rCount_Detail As Integer

           SetFormBusy(Me, True)
           Try
           ' Loads the header for ID_PS first, then details, costs and VAT, before the totals and
           ' form state that depend on them.
           loadPSTH(ID_PS)
           loadPSCT()
           loadPSCP()
           loadPSVAT(0)
           totalPhatSinh()
           LoadFormState()

           ' For these action states, each loaded detail row gets a fresh GUID and three of its
           ' fields are zeroed. The grids are reset to defaults, and the state then becomes 21, so
           ' later code sees state 21 whichever of the listed states started the load.
           If GetActionState(Me) = 21 Or GetActionState(Me) = 22 Or GetActionState(Me) = 33 Or GetActionState(Me) = 32 Or GetActionState(Me) = -32 Or GetActionState(Me) = 51 Then
               If GoodsDetailTable IsNot Nothing Then
                   lastPSCT = GetRowCount2(GetTableRows(GoodsDetailTable)) - 1
                   For rCount_PSCT = 0 To lastPSCT
                       SetDataRowValue(GetRowAt(GetTableRows(GoodsDetailTable), rCount_PSCT), GetResourceString(13994), CreateGuid())
                       SetDataRowValue(GetRowAt(GetTableRows(GoodsDetailTable), rCount_PSCT), GetResourceString(14010), 0)
                       SetDataRowValue(GetRowAt(GetTableRows(GoodsDetailTable), rCount_PSCT), GetResourceString(14024), 0)
                   Next
               End If
               ' _detailTable rows also zero a fourth field that GoodsDetailTable rows do not.
               If _detailTable IsNot Nothing Then
                   lastDetail = GetRowCount2(GetTableRows(_detailTable)) - 1
                   For rCount_Detail = 0 To lastDetail
                       SetDataRowValue(GetRowAt(GetTableRows(_detailTable), rCount_Detail), GetResourceString(13994), CreateGuid())
                       SetDataRowValue(GetRowAt(GetTableRows(_detailTable), rCount_Detail), GetResourceString(14010), 0)
                       SetDataRowValue(GetRowAt(GetTableRows(_detailTable), rCount_Detail), GetResourceString(14024), 0)
                       SetDataRowValue(GetRowAt(GetTableRows(_detailTable), rCount_Detail), GetResourceString(14042), 0)
                   Next
               End If
               ResetDefaultValue(GetDebitGrid(Me))
               ResetDefaultValue(GetCreditGrid(Me))
               ResetDefaultValue(GetGridK(Me))
               ResetDefaultValue(GetGridVat(Me))
               SetActionState(Me, 21)
           End If

           loadXuatDichDanh()
           Finally
           SetFormBusy(Me, False)
           End Try
           setviewMA_KHO()
           UpdateRowStates(GetIsTienNt(GetPaymentTermCombo(Me)))
           ' Uses the id that the header load placed on _goodsIssue, so this must come after
           ' loadPSTH.
           UpdatePositionItem(GetPsId(_goodsIssue), 12)
       End Sub
#End Region

End Class
