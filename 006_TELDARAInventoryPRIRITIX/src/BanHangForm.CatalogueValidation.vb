' Checks each cell edit in the sales grid before the grid accepts it. It works out which column is
' being edited, then runs that column's rule: a lookup through a SelectList call, a stock check,
' or copying values from the picked row into the grid and form options. Setting e.Cancel rejects
' the value and keeps the cell in edit mode. The picked resource row is stored in the row's
' source-row column, which the two account cases later read to decide whether to skip their
' lookup. Account, fee and resource tables are loaded on first use and kept in form fields.
Imports System.Reflection
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Extensions
Imports TELDARA.Transaction

Partial Public Class BanHangForm
    Inherits FormBase16
#Region "Grid Events"
    ''' <summary>
    ''' Sender is used late-bound through CallByName and the default indexer, so any grid exposing
    ''' the same members by name works here. Each branch follows the same steps: read the editor and
    ''' its text, run a SelectList lookup, write editorText back to the editor, and cancel when
    ''' nothing was picked.
    ''' </summary>
    Private Sub HandleGridValidateEdit(ByVal sender As Object, ByVal e As ValidateEditEventArgs)
        Dim prefix As String
        Dim columnName As String
        Dim debitEditorValue As Decimal
        Dim editor As Object
        Dim editorText As Object
        Dim drSelected As DataRow
        Dim drWarehouse As DataRow
        Dim drResource As DataRow
        Dim pricingMethod As Integer
        Dim batchCode As String
        Dim drSourceRow2 As DataRow
        Dim drAccount2 As DataRow
        Dim drSourceRow As DataRow
        Dim drAccount As DataRow
        Dim drCustomer As DataRow
        Dim feeId As Integer
        Dim feeRows As DataRow()
        ' Prefix is put in front of most row column names below. A missing value becomes an empty
        ' string, so plain column names are used then.
        prefix = CStr(GetDataValue(CallByName(sender, GetResourceString(10314), CallType.Get), ""))
        ' Goes from the column at e.Col through two chained property reads to the string that
        ' Select Case compares with each resource string. The first matching Case wins.
        columnName = CStr(CallByName(CallByName(CallByName(sender, GetResourceString(10324), CallType.Get, e.Col), GetResourceString(10302), CallType.Get), GetResourceString(18784), CallType.Get))
        Try
            Select Case columnName
                Case GetResourceString(12112)
                    ' Uses And rather than AndAlso, so both sides are evaluated. When the check
                    ' box is ticked and the editor text is empty, the edit is accepted without any
                    ' lookup.
                    If GetDescriptionEditorCheckBox(Me).Checked And CallByName(CallByName(sender, GetResourceString(12276), CallType.Get), GetResourceString(17594), CallType.Get) = "" Then Exit Sub
                    editor = CallByName(sender, GetResourceString(12276), CallType.Get)
                    editorText = CallByName(editor, GetResourceString(17594), CallType.Get)
                    ' Zero and True are passed as the last two arguments. The branch at 139 makes
                    ' the same call with a different resource string.
                    drSelected = New KhoClass().SelectList(Me, sender, WarehouseTable, GetResourceString(19510), GetResourceString(12112), editorText, 0, True)
                    CallByName(editor, GetResourceString(17594), CallType.Let, editorText)
                    If drSelected Is Nothing Then e.Cancel = True
                    ' Runs even when the edit was just cancelled, so m_MA_KHO always holds the
                    ' current editor text, not only a confirmed selection.
                    m_MA_KHO = CStr(CallByName(CallByName(sender, GetResourceString(12276), CallType.Get), GetResourceString(17594), CallType.Get))

                Case GetResourceString(11466)
                    ' The stock check is skipped when GetImportFlag is set or the voucher kind id
                    ' is 16 or 2.
                    If Not (GetImportFlag(_goodsIssue) Or GetVoucherKindId(_voucher) = 16 Or GetVoucherKindId(_voucher) = 2) Then
                        debitEditorValue = CDec(GetDebitGrid(Me).Editor.Text)
                        ' Subtracts the new editor value from the row's stored value and compares
                        ' the result with the stock quantity. For example, stored 10 minus entered
                        ' 3 gives 7; with a stock quantity of 8, 7 < 8 triggers the warning.
                        If CDec(sender(e.Row, prefix & GetResourceString(13144))) - debitEditorValue < GetStockQuantity(NguonLuc) Then
                            ' The inventory check box decides how strict this is: when ticked, the
                            ' value is rejected with an alert; when not, the alert at 52 is shown
                            ' and the value is still accepted.
                            If GetInventoryCheckBox(Me).Checked Then
                                ShowAlert(GetResourceString(19210) & GetStockQuantity(NguonLuc).ToString(GetResourceString(19346)), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                                e.Cancel = True
                                Exit Sub
                            Else
                                ShowAlert(GetResourceString(19370) & GetStockQuantity(NguonLuc).ToString(GetResourceString(19346)), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                            End If
                        End If
                    End If

                Case GetResourceString(414)
                    ' The lookup runs when the editor holds text, or when the current row's cell
                    ' for this column is truthy. Zero is the default given to GetDataValue. With
                    ' an empty editor and a falsy cell, the edit passes without checking.
                    If CallByName(CallByName(sender, GetResourceString(12276), CallType.Get), GetResourceString(17594), CallType.Get) <> "" OrElse CBool(GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, CallByName(sender, GetResourceString(18924), CallType.Get), GetResourceString(414)), 0)) Then
                        editor = CallByName(sender, GetResourceString(12276), CallType.Get)
                        editorText = CallByName(editor, GetResourceString(17594), CallType.Get)
                        ' m_dtKM is the lookup table. The branch at 241 uses the same table and
                        ' key column under a different resource string.
                        drSelected = _expenseItem.SelectList(Me, sender, m_dtKM, GetResourceString(20328), GetResourceString(414), editorText)
                        CallByName(editor, GetResourceString(17594), CallType.Let, editorText)
                        If drSelected Is Nothing Then e.Cancel = True
                    End If

                Case GetResourceString(11976)
                    ' The batch lookup runs only when _currentRowIndex is above zero. Otherwise
                    ' any batch text is accepted.
                    If _currentRowIndex > 0 Then
                        ' Only text starting with the resource prefix is looked up. Any other text
                        ' is accepted as typed.
                        If CallByName(CallByName(sender, GetResourceString(12276), CallType.Get), GetResourceString(17594), CallType.Get).ToString().StartsWith(GetResourceString(19794)) Then
                            ' TrimStart removes every leading '=' character, so "==A1" becomes
                            ' "A1". It is not written back to the editor.
                            batchCode = CallByName(CallByName(sender, GetResourceString(12276), CallType.Get), GetResourceString(17594), CallType.Get).ToString().TrimStart(New Char() {"="c})
                            ' The lookup searches _tableHistory. A Nothing result cancels the
                            ' edit.
                            If DirectCast(_batch, bit2LoHang).SelectList(Me, sender, _tableHistory, GetResourceString(19800), GetResourceString(11976), batchCode) Is Nothing Then e.Cancel = True
                        End If
                    End If

                Case GetResourceString(10916)
                    If CallByName(CallByName(sender, GetResourceString(12276), CallType.Get), GetResourceString(17594), CallType.Get) <> "" OrElse CBool(GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, CallByName(sender, GetResourceString(18924), CallType.Get), GetResourceString(10916)), 0)) Then
                        editor = CallByName(sender, GetResourceString(12276), CallType.Get)
                        editorText = CallByName(editor, GetResourceString(17594), CallType.Get)
                        ' _caseData is searched in m_dtVV. The branch at 214 makes the same lookup
                        ' under a different resource string.
                        drSelected = _caseData.SelectList(Me, sender, m_dtVV, GetResourceString(20462), GetResourceString(540), editorText)
                        CallByName(editor, GetResourceString(17594), CallType.Let, editorText)
                        If drSelected Is Nothing Then e.Cancel = True
                    End If

                Case GetResourceString(10384)
                    ' Reads the DataRow that the resource branch stored at 190 in this row's
                    ' source-row column. It is Nothing if no resource has been picked yet.
                    drSourceRow = CType(CallByName(sender, GetResourceString(10722), CallType.Get, e.Row, prefix & GetResourceString(10130)), DataRow)
                    ' Because of the outer Not, the lookup is skipped only when all three hold: a
                    ' source row exists, its flag column is true, and the editor is empty. In
                    ' every other case the account is looked up.
                    If Not (drSourceRow IsNot Nothing AndAlso CBool(GetDataValue(drSourceRow(GetResourceString(16846)), 0) And True) AndAlso CallByName(CallByName(sender, GetResourceString(12276), CallType.Get), GetResourceString(17594), CallType.Get) = "") Then
                        ' AccountTable is loaded once and reused by all four account branches. The
                        ' RowFilter is set again on each call so the view always starts from the
                        ' same filter.
                        If AccountTable Is Nothing Then AccountTable = CType(LoadTaiKhoanTableByName(_account, GetResourceString(12128)), DataTable)
                        AccountTable.DefaultView.RowFilter = GetResourceString(12128)
                        editor = CallByName(sender, GetResourceString(12276), CallType.Get)
                        editorText = CallByName(editor, GetResourceString(17594), CallType.Get)
                        drSelected = _account.SelectList(Me, sender, AccountTable, GetResourceString(19914), GetResourceString(10558), editorText, AccountKind.Normal)
                        CallByName(editor, GetResourceString(17594), CallType.Let, editorText)
                        drAccount = drSelected
                        ' On a match, the account code and a second value from the account row are
                        ' copied into this row's prefixed columns. With no match the edit is not
                        ' cancelled.
                        If drAccount IsNot Nothing Then
                            sender(e.Row, prefix & GetResourceString(10384)) = drAccount(GetResourceString(10558)).ToString()
                            sender(e.Row, prefix & GetResourceString(10614)) = drAccount(GetResourceString(14338))
                        End If
                    End If

                Case GetResourceString(146)
                    ' The customer lookup runs when the editor has text, or when either of two
                    ' cells in the current row is truthy.
                    If CallByName(CallByName(sender, GetResourceString(12276), CallType.Get), GetResourceString(17594), CallType.Get) <> "" OrElse CBool(GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, CallByName(sender, GetResourceString(18924), CallType.Get), GetResourceString(146)), 0)) OrElse CBool(GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, CallByName(sender, GetResourceString(18924), CallType.Get), GetResourceString(10778)), 0)) Then
                        editor = CallByName(sender, GetResourceString(12276), CallType.Get)
                        editorText = CallByName(editor, GetResourceString(17594), CallType.Get)
                        ' The object type comes from m_BIT_LOAI_DT, and the lookup searches
                        ' _objectTable. The branch at 223 calls the same lookup with a different
                        ' resource string.
                        drSelected = DirectCast(_salesCustomer, DoiTuongClass).SelectList(Me, sender, _objectTable, GetResourceString(20108), CType(m_BIT_LOAI_DT, eLoaiDoiTuong), GetResourceString(146), editorText, False, "", "")
                        CallByName(editor, GetResourceString(17594), CallType.Let, editorText)
                        drCustomer = drSelected
                        If drCustomer IsNot Nothing Then
                            ' Five values from the chosen customer row are stored in the form
                            ' options, four of them as strings, so later code reading GetOptions
                            ' sees the chosen customer.
                            GetOptions().SetValue(GetResourceString(10764), drCustomer(GetResourceString(10764)))
                            GetOptions().SetValue(GetResourceString(146), drCustomer(GetResourceString(146)).ToString())
                            GetOptions().SetValue(GetResourceString(10748), drCustomer(GetResourceString(10748)).ToString())
                            GetOptions().SetValue(GetResourceString(11240), drCustomer(GetResourceString(11240)).ToString())
                            GetOptions().SetValue(GetResourceString(11258), drCustomer(GetResourceString(11258)).ToString())
                            ' A fee id of 0 means the customer carries none, and no fee data is
                            ' touched.
                            feeId = CInt(GetDataValue(drCustomer(GetResourceString(2828)), 0))
                            If feeId <> 0 Then
                                ' _tableDraft is loaded only when first needed. The fee branch at
                                ' 250 reads this same field.
                                If _tableDraft Is Nothing Then _tableDraft = CType(LoadFeeTable(_feeRequirement), DataTable)
                                ' The filter is built by putting the fee id after a resource
                                ' string. Only the first matching row is used.
                                feeRows = _tableDraft.Select(GetResourceString(20148) & CStr(feeId))
                                If feeRows.Length > 0 Then
                                    ' Sets a property on the fee column to True and then writes
                                    ' the fee id and fee value into the row. Unlike most writes
                                    ' here, these column names carry no prefix.
                                    CallByName(CallByName(sender, GetResourceString(10324), CallType.Get, GetResourceString(662)), GetResourceString(160), CallType.Let, True)
                                    sender(e.Row, GetResourceString(2828)) = feeId
                                    sender(e.Row, GetResourceString(662)) = feeRows(0)(GetResourceString(662)).ToString()
                                End If
                            End If
                        Else
                            ' Cancels only when a lookup ran and returned nothing. If the
                            ' condition at 100 was false, the edit passes.
                            e.Cancel = True
                        End If
                    End If

                Case GetResourceString(290)
                    If CallByName(CallByName(sender, GetResourceString(12276), CallType.Get), GetResourceString(17594), CallType.Get) <> "" OrElse CBool(GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, CallByName(sender, GetResourceString(18924), CallType.Get), GetResourceString(290)), 0)) OrElse CBool(GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, CallByName(sender, GetResourceString(18924), CallType.Get), GetResourceString(10824)), 0)) Then
                        editor = CallByName(sender, GetResourceString(12276), CallType.Get)
                        editorText = CallByName(editor, GetResourceString(17594), CallType.Get)
                        ' The resource type here is the fixed value 540 cast to eLoaiNguonLuc. The
                        ' branches at 153 and 186 use _lastSavedId instead.
                        drSelected = _fundSource.SelectList(Me, sender, CType(540, eLoaiNguonLuc), ProductTable, GetResourceString(20224), GetResourceString(12306), editorText, "", "")
                        CallByName(editor, GetResourceString(17594), CallType.Let, editorText)
                        If drSelected Is Nothing Then e.Cancel = True
                    End If

                Case GetResourceString(19184)
                    editor = CallByName(sender, GetResourceString(12276), CallType.Get)
                    editorText = CallByName(editor, GetResourceString(17594), CallType.Get)
                    drSelected = New KhoClass().SelectList(Me, sender, WarehouseTable, GetResourceString(19540), GetResourceString(12112), editorText, 0, True)
                    CallByName(editor, GetResourceString(17594), CallType.Let, editorText)
                    drWarehouse = drSelected
                    If drWarehouse IsNot Nothing Then
                        ' Calls a method on sender by name with the current row, a column name and
                        ' a value from the warehouse row, so the picked warehouse is written into
                        ' that row.
                        CallByName(sender, GetResourceString(19618), CallType.Method, CallByName(sender, GetResourceString(18924), CallType.Get), GetResourceString(19644), drWarehouse(GetResourceString(17764)))
                    Else
                        e.Cancel = True
                        Exit Sub
                    End If

                Case GetResourceString(10824)
                    If CallByName(CallByName(sender, GetResourceString(12276), CallType.Get), GetResourceString(17594), CallType.Get) <> "" OrElse CBool(GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, CallByName(sender, GetResourceString(18924), CallType.Get), GetResourceString(10824)), 0)) Then
                        editor = CallByName(sender, GetResourceString(12276), CallType.Get)
                        editorText = CallByName(editor, GetResourceString(17594), CallType.Get)
                        ' Same lookup as at 131, but with _lastSavedId as the resource type and a
                        ' different resource string.
                        drSelected = _fundSource.SelectList(Me, sender, CType(_lastSavedId, eLoaiNguonLuc), ProductTable, GetResourceString(20274), GetResourceString(12306), editorText, "", "")
                        CallByName(editor, GetResourceString(17594), CallType.Let, editorText)
                        If drSelected Is Nothing Then e.Cancel = True
                    End If

                Case GetResourceString(10364)
                    drSourceRow2 = CType(CallByName(sender, GetResourceString(10722), CallType.Get, e.Row, prefix & GetResourceString(10130)), DataRow)
                    If Not (drSourceRow2 IsNot Nothing AndAlso CBool(GetDataValue(drSourceRow2(GetResourceString(16846)), 0) And True) AndAlso CallByName(CallByName(sender, GetResourceString(12276), CallType.Get), GetResourceString(17594), CallType.Get) = "") Then
                        If AccountTable Is Nothing Then AccountTable = CType(LoadTaiKhoanTableByName(_account, GetResourceString(12128)), DataTable)
                        AccountTable.DefaultView.RowFilter = GetResourceString(12128)
                        editor = CallByName(sender, GetResourceString(12276), CallType.Get)
                        editorText = CallByName(editor, GetResourceString(17594), CallType.Get)
                        drSelected = _account.SelectList(Me, sender, AccountTable, GetResourceString(19852), GetResourceString(10558), editorText, AccountKind.Normal)
                        CallByName(editor, GetResourceString(17594), CallType.Let, editorText)
                        drAccount2 = drSelected
                        If drAccount2 IsNot Nothing Then
                            sender(e.Row, prefix & GetResourceString(10364)) = drAccount2(GetResourceString(10558)).ToString()
                            sender(e.Row, prefix & GetResourceString(10572)) = drAccount2(GetResourceString(14338))
                        End If
                    End If

                Case GetResourceString(12306)
                    If GetDescriptionEditorCheckBox(Me).Checked And CallByName(CallByName(sender, GetResourceString(12276), CallType.Get), GetResourceString(17594), CallType.Get) = "" Then Exit Sub
                    ' When the form's warehouse control has a non-zero Tag, its Text and Tag
                    ' overwrite this row's warehouse cells before the check at 180.
                    If GetDataValue(GetWarehouseCode(Me).Tag, 0) <> 0 Then
                        sender(e.Row, prefix & GetResourceString(12112)) = GetWarehouseCode(Me).Text
                        sender(e.Row, prefix & GetResourceString(13128)) = GetWarehouseCode(Me).Tag
                    End If
                    ' Without a warehouse in the row, the user is alerted and the method returns
                    ' without setting e.Cancel, so the typed value is kept.
                    If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, prefix & GetResourceString(12112)) = "" Then
                        ShowAlert(GetResourceString(19668), 1, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft)
                        Exit Sub
                    End If
                    editor = CallByName(sender, GetResourceString(12276), CallType.Get)
                    editorText = CallByName(editor, GetResourceString(17594), CallType.Get)
                    ' Resources are searched in m_dtNL, with the type taken from _lastSavedId.
                    drSelected = _fundSource.SelectList(Me, sender, CType(_lastSavedId, eLoaiNguonLuc), m_dtNL, GetResourceString(19718), GetResourceString(12306), editorText, "", "")
                    CallByName(editor, GetResourceString(17594), CallType.Let, editorText)
                    drResource = drSelected
                    If drResource Is Nothing Then e.Cancel = True : Exit Sub
                    ' Stores the whole resource DataRow in the row's source-row column. The
                    ' account branches at 84 and 159 read it back from there.
                    CallByName(sender, GetResourceString(19618), CallType.Method, e.Row, prefix & GetResourceString(10130), drResource)
                    pricingMethod = 0
                    ' pricingMethod starts at 0 and takes the combo's value only when an item is
                    ' selected.
                    If GetComboSelectedIndex(GetPricingMethodCombo(Me)) >= 0 Then
                        pricingMethod = CInt(GetDataValue(GetComboSelectedValue(GetPricingMethodCombo(Me)), 0))
                    End If
                    ' Each later source is tried only while DataHelper.IsEmpty reports the current
                    ' value empty, in this order: voucher, _loadCounter, the current row's cell
                    ' filled at 178, and finally the resource row. The first non-empty source
                    ' wins.
                    If DataHelper.IsEmpty(pricingMethod) Then pricingMethod = GetPricingMethod(_voucher)
                    If DataHelper.IsEmpty(pricingMethod) Then pricingMethod = _loadCounter
                    If DataHelper.IsEmpty(pricingMethod) Then pricingMethod = CInt(GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, CallByName(sender, GetResourceString(18924), CallType.Get), GetResourceString(13128)), 0))
                    If DataHelper.IsEmpty(pricingMethod) Then pricingMethod = CInt(GetDataValue(drResource(GetResourceString(16332)), 0))
                    ' The chosen pricing method is always written back, even when it came from the
                    ' resource row itself.
                    sender(e.Row, prefix & GetResourceString(16332)) = pricingMethod
                    ' This cell is filled from the resource row only when it is empty, so a value
                    ' the user already entered is kept.
                    If IsDataEmpty(sender(e.Row, prefix & GetResourceString(11822))) Then
                        sender(e.Row, prefix & GetResourceString(11822)) = GetDataValue(drResource(GetResourceString(19772)), 0)
                    End If
                    ' Fills this cell only when it is empty. Only in that case are the three
                    ' recalculation helpers run, in the order shown, so a cell that already holds
                    ' a value triggers none of them.
                    If IsDataEmpty(sender(e.Row, prefix & GetResourceString(11942))) Then
                        sender(e.Row, prefix & GetResourceString(11942)) = GetDataValue(drResource(GetResourceString(11942)), 0)
                        PTR_CK___TIEN_CK(sender, e.Row)
                        TIEN_CK___TIEN2(sender, e.Row)
                        TIEN2___GIA2(sender, e.Row)
                    End If

                Case GetResourceString(540)
                    If CallByName(CallByName(sender, GetResourceString(12276), CallType.Get), GetResourceString(17594), CallType.Get) <> "" OrElse CBool(GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, CallByName(sender, GetResourceString(18924), CallType.Get), GetResourceString(540)), 0)) Then
                        editor = CallByName(sender, GetResourceString(12276), CallType.Get)
                        editorText = CallByName(editor, GetResourceString(17594), CallType.Get)
                        drSelected = _caseData.SelectList(Me, sender, m_dtVV, GetResourceString(20422), GetResourceString(540), editorText)
                        CallByName(editor, GetResourceString(17594), CallType.Let, editorText)
                        If drSelected Is Nothing Then e.Cancel = True
                    End If

                Case GetResourceString(10778)
                    If CallByName(CallByName(sender, GetResourceString(12276), CallType.Get), GetResourceString(17594), CallType.Get) <> "" OrElse CBool(GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, CallByName(sender, GetResourceString(18924), CallType.Get), GetResourceString(10778)), 0)) Then
                        editor = CallByName(sender, GetResourceString(12276), CallType.Get)
                        editorText = CallByName(editor, GetResourceString(17594), CallType.Get)
                        drSelected = DirectCast(_salesCustomer, DoiTuongClass).SelectList(Me, sender, _objectTable, GetResourceString(20170), CType(m_BIT_LOAI_DT, eLoaiDoiTuong), GetResourceString(146), editorText, False, "", "")
                        CallByName(editor, GetResourceString(17594), CallType.Let, editorText)
                        If drSelected Is Nothing Then e.Cancel = True
                    End If

                Case GetResourceString(10404)
                    ' Same lazy load and filter reset as at 86. The picked account is not copied
                    ' into the row; it only decides whether the edit is cancelled.
                    If AccountTable Is Nothing Then AccountTable = CType(LoadTaiKhoanTableByName(_account, GetResourceString(12128)), DataTable)
                    AccountTable.DefaultView.RowFilter = GetResourceString(12128)
                    editor = CallByName(sender, GetResourceString(12276), CallType.Get)
                    editorText = CallByName(editor, GetResourceString(17594), CallType.Get)
                    drSelected = _account.SelectList(Me, sender, AccountTable, GetResourceString(19976), GetResourceString(10558), editorText, AccountKind.Normal)
                    CallByName(editor, GetResourceString(17594), CallType.Let, editorText)
                    If drSelected Is Nothing Then e.Cancel = True

                Case GetResourceString(10870)
                    If CallByName(CallByName(sender, GetResourceString(12276), CallType.Get), GetResourceString(17594), CallType.Get) <> "" OrElse CBool(GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, CallByName(sender, GetResourceString(18924), CallType.Get), GetResourceString(10870)), 0)) Then
                        editor = CallByName(sender, GetResourceString(12276), CallType.Get)
                        editorText = CallByName(editor, GetResourceString(17594), CallType.Get)
                        ' Uses the same m_dtKM lookup as at 61, but it is reached through a
                        ' different column and keyed by that column's own cell.
                        drSelected = _expenseItem.SelectList(Me, sender, m_dtKM, GetResourceString(20368), GetResourceString(414), editorText)
                        CallByName(editor, GetResourceString(17594), CallType.Let, editorText)
                        If drSelected Is Nothing Then e.Cancel = True
                    End If

                Case GetResourceString(662)
                    If CallByName(CallByName(sender, GetResourceString(12276), CallType.Get), GetResourceString(17594), CallType.Get) <> "" OrElse CBool(GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, CallByName(sender, GetResourceString(18924), CallType.Get), GetResourceString(662)), 0)) Then
                        editor = CallByName(sender, GetResourceString(12276), CallType.Get)
                        editorText = CallByName(editor, GetResourceString(17594), CallType.Get)
                        ' Fees are searched in _tableDraft, the same field filled at 114.
                        drSelected = _feeRequirement.SelectList(Me, sender, _tableDraft, GetResourceString(20516), GetResourceString(662), editorText)
                        CallByName(editor, GetResourceString(17594), CallType.Let, editorText)
                        If drSelected Is Nothing Then e.Cancel = True
                    End If

                Case GetResourceString(10426)
                    ' Same lazy load and filter reset as at 86. As at 229, only the cancel
                    ' decision depends on the result.
                    If AccountTable Is Nothing Then AccountTable = CType(LoadTaiKhoanTableByName(_account, GetResourceString(12128)), DataTable)
                    AccountTable.DefaultView.RowFilter = GetResourceString(12128)
                    editor = CallByName(sender, GetResourceString(12276), CallType.Get)
                    editorText = CallByName(editor, GetResourceString(17594), CallType.Get)
                    drSelected = _account.SelectList(Me, sender, AccountTable, GetResourceString(20042), GetResourceString(10558), editorText, AccountKind.Normal)
                    CallByName(editor, GetResourceString(17594), CallType.Let, editorText)
                    If drSelected Is Nothing Then e.Cancel = True
            End Select
        Catch ex As Exception
            ' Any exception raised while validating shows an alert with the error prefix and is
            ' logged under this method's name. e.Cancel is left as it was, so the edit may still
            ' be accepted.
            ShowAlert(GetErrorPrefix() & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            LogError(MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub
#End Region

End Class
