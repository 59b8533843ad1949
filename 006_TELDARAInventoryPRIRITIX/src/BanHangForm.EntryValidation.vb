' Validates cell edits in the grid by checking each lookup column's typed text against a pick
' list, and rejects the edit when nothing is picked. Properties of the grid, its columns and its
' editor are reached by late binding through CallByName, with every name taken from
' GetResourceString. The column name is matched against paired labels built from a prefix read off
' the grid plus a resource string. Each lookup branch reads the active editor's text and hands it
' to the matching SelectList of a lookup object, together with the table that object searches,
' then writes the resulting value back into the editor. AccountTable and _tableDraft are loaded on
' first need and then reused by later edits. Picking an object pushes its fields into GetOptions
' and may preset the fee column of the current row.
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Extensions
Imports C1.Win.C1FlexGrid

Partial Public Class BanHangForm
    Inherits FormBase16

    ''' <summary>
    ''' Handler for the grid's ValidateEdit event; sender is treated as the grid and is only
    ''' accessed late-bound. Setting e.Cancel to True rejects the edited value, so every branch that
    ''' finds no match sets it. Branches that run no lookup leave the edit accepted.
    ''' </summary>
    Private Sub OnGridValidateEdit(sender As Object, e As ValidateEditEventArgs)
        Dim selectedAccount As DataRow
        Dim prefix As String
        Dim colName As String
        Dim editor As Object
        Dim editValue As Object
        Dim selected As DataRow
        Dim objectRow As DataRow
        Dim feeId As Integer
        Dim feeRows As DataRow()
        Dim vatText As String

        ' Prefix read from a grid property; GetDataValue supplies "" when it is missing, and the
        ' prefixed Case labels then equal their bare resource strings.
        prefix = CStr(GetDataValue(CallByName(sender, GetResourceString(10314), CallType.Get), ""))
        ' Name of the column being edited, read through nested late-bound properties of the column
        ' object for e.Col; every Case label is compared against this string.
        colName = CStr(CallByName(CallByName(CallByName(sender, GetResourceString(10324), CallType.Get, e.Col), GetResourceString(10302), CallType.Get), GetResourceString(18784), CallType.Get))

        Try
            ' Only the first matching Case runs and there is no Case Else, so a column that
            ' matches no label passes validation unchanged.
            Select Case colName
                Case prefix & GetResourceString(10364)
                    ' Loaded once per form and shared by both account columns; later edits skip
                    ' the load.
                    If AccountTable Is Nothing Then
                        AccountTable = LoadTaiKhoanTableByName(_account, GetResourceString(12128))
                    End If
                    ' Reset on every edit so the pick list always opens with the same filter,
                    ' whatever an earlier lookup left on the shared view.
                    AccountTable.DefaultView.RowFilter = GetResourceString(12128)

                    editor = CallByName(sender, GetResourceString(12276), CallType.Get)
                    editValue = CallByName(editor, GetResourceString(17594), CallType.Get)
                    ' The editor text is passed as the search value. Whatever editValue holds
                    ' after the call is written back to the editor on the next line, so the cell
                    ' shows the value the list settled on.
                    selected = _account.SelectList(Me, sender, AccountTable, GetResourceString(21156) & prefix & GetResourceString(21172) & prefix & GetResourceString(10572), GetResourceString(10558), editValue, AccountKind.LB)
                    CallByName(editor, GetResourceString(17594), CallType.Let, editValue)

                    selectedAccount = selected
                    ' No row picked means the typed account is not accepted, so the edit is
                    ' cancelled.
                    If selectedAccount Is Nothing Then
                        e.Cancel = True
                    Else
                        ' Stores the picked account on the grid under this column's attribute. It
                        ' then rebuilds the paired column's attribute from AccountTable, using the
                        ' current row's value in that paired column, so both halves of the pair
                        ' stay in step.
                        SetUserDataAttribute(sender, selectedAccount, GetResourceString(21206), True)
                        SetUserDataAttributeTable(sender, sender(CallByName(sender, GetResourceString(18924), CallType.Get), GetResourceString(10384)).ToString(), AccountTable, GetResourceString(21302), False)
                    End If

                ' Mirror of the previous case with the two account columns swapped. The picked row
                ' goes to the other attribute, and the first column's attribute is refreshed from
                ' the table.
                Case prefix & GetResourceString(10384)
                    If AccountTable Is Nothing Then
                        AccountTable = LoadTaiKhoanTableByName(_account, GetResourceString(12128))
                    End If
                    AccountTable.DefaultView.RowFilter = GetResourceString(12128)

                    editor = CallByName(sender, GetResourceString(12276), CallType.Get)
                    editValue = CallByName(editor, GetResourceString(17594), CallType.Get)
                    selected = _account.SelectList(Me, sender, AccountTable, GetResourceString(21156) & prefix & GetResourceString(21402) & prefix & GetResourceString(10614), GetResourceString(10558), editValue, AccountKind.LB)
                    CallByName(editor, GetResourceString(17594), CallType.Let, editValue)

                    selectedAccount = selected
                    If selectedAccount Is Nothing Then
                        e.Cancel = True
                    Else
                        SetUserDataAttribute(sender, selectedAccount, GetResourceString(21302), True)
                        SetUserDataAttributeTable(sender, sender(CallByName(sender, GetResourceString(18924), CallType.Get), GetResourceString(10364)).ToString(), AccountTable, GetResourceString(21206), False)
                    End If

                Case prefix & GetResourceString(146)
                    ' The lookup only runs when the editor holds text, or when the current row's
                    ' cell in this column or in its paired column, read with 0 as fallback,
                    ' evaluates as true. Clearing a cell whose pair is also empty is accepted
                    ' without a lookup. The same guard shape protects the other paired lookups
                    ' below.
                    If CallByName(CallByName(sender, GetResourceString(12276), CallType.Get), GetResourceString(17594), CallType.Get) <> "" OrElse
                       GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, CallByName(sender, GetResourceString(18924), CallType.Get), prefix & GetResourceString(146)), 0) OrElse
                       GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, CallByName(sender, GetResourceString(18924), CallType.Get), prefix & GetResourceString(10778)), 0) Then

                        editor = CallByName(sender, GetResourceString(12276), CallType.Get)
                        editValue = CallByName(editor, GetResourceString(17594), CallType.Get)
                        ' Searches _objectTable through _salesCustomer cast to DoiTuongClass,
                        ' passing m_BIT_LOAI_DT and the editor text.
                        selected = CType(_salesCustomer, DoiTuongClass).SelectList(Me, sender, _objectTable, GetResourceString(21436) & prefix & GetResourceString(21452) & prefix & GetResourceString(10764), m_BIT_LOAI_DT, GetResourceString(146), editValue, False, "", "")
                        CallByName(editor, GetResourceString(17594), CallType.Let, editValue)

                        objectRow = selected
                        If objectRow Is Nothing Then
                            e.Cancel = True
                        Else
                            ' Copies five fields of the picked row into the shared option store,
                            ' so later code can read the chosen object without going back to the
                            ' grid.
                            GetOptions().SetValue(GetResourceString(10764), objectRow(GetResourceString(10764)))
                            GetOptions().SetValue(GetResourceString(146), objectRow(GetResourceString(146)).ToString())
                            GetOptions().SetValue(GetResourceString(10748), objectRow(GetResourceString(10748)).ToString())
                            GetOptions().SetValue(GetResourceString(11240), objectRow(GetResourceString(11240)).ToString())
                            GetOptions().SetValue(GetResourceString(11258), objectRow(GetResourceString(11258)).ToString())

                            ' A missing value is read as 0, and 0 skips the fee step entirely.
                            feeId = CInt(GetDataValue(objectRow(GetResourceString(2828)), 0))
                            If feeId <> 0 Then
                                ' The fee table is loaded on first use and kept in _tableDraft,
                                ' which the fee column lookup further down also searches.
                                If _tableDraft Is Nothing Then
                                    _tableDraft = LoadFeeTable(_feeRequirement)
                                End If
                                ' The filter expression is a resource string with the id appended,
                                ' so for feeId 7 the expression ends in 7. Only the first matching
                                ' row is used.
                                feeRows = _tableDraft.Select(GetResourceString(20148) & feeId)
                                If feeRows.Length > 0 Then
                                    ' Sets a property of the fee column to True before writing
                                    ' into the current row. It then stores the fee id and the
                                    ' first match's value in that row.
                                    CallByName(CallByName(sender, GetResourceString(10324), CallType.Get, GetResourceString(662)), GetResourceString(160), CallType.Let, True)
                                    sender(e.Row, GetResourceString(2828)) = feeId
                                    sender(e.Row, GetResourceString(662)) = feeRows(0)(GetResourceString(662)).ToString()
                                End If
                            End If
                        End If
                    End If

                ' Partner of the previous column. Its guard only checks this column's own cell. A
                ' successful pick is not copied anywhere; the case only confirms that the text
                ' matches an object.
                Case prefix & GetResourceString(10778)
                    If CallByName(CallByName(sender, GetResourceString(12276), CallType.Get), GetResourceString(17594), CallType.Get) <> "" OrElse
                       GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, CallByName(sender, GetResourceString(18924), CallType.Get), prefix & GetResourceString(10778)), 0) Then

                        editor = CallByName(sender, GetResourceString(12276), CallType.Get)
                        editValue = CallByName(editor, GetResourceString(17594), CallType.Get)
                        selected = CType(_salesCustomer, DoiTuongClass).SelectList(Me, sender, _objectTable, GetResourceString(21436) & prefix & GetResourceString(21480) & prefix & GetResourceString(10794), m_BIT_LOAI_DT, GetResourceString(146), editValue, False, "", "")
                        CallByName(editor, GetResourceString(17594), CallType.Let, editValue)

                        If selected Is Nothing Then e.Cancel = True
                    End If

                ' Same guard and cancel pattern, with the pick list drawn from ProductTable
                ' through _fundSource for eLoaiNguonLuc.HA_TANG. The next case is its partner and
                ' checks only its own cell.
                Case prefix & GetResourceString(290)
                    If CallByName(CallByName(sender, GetResourceString(12276), CallType.Get), GetResourceString(17594), CallType.Get) <> "" OrElse
                       GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, CallByName(sender, GetResourceString(18924), CallType.Get), prefix & GetResourceString(290)), 0) OrElse
                       GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, CallByName(sender, GetResourceString(18924), CallType.Get), prefix & GetResourceString(10824)), 0) Then

                        editor = CallByName(sender, GetResourceString(12276), CallType.Get)
                        editValue = CallByName(editor, GetResourceString(17594), CallType.Get)
                        selected = _fundSource.SelectList(Me, sender, eLoaiNguonLuc.HA_TANG, ProductTable, GetResourceString(21510) & prefix & GetResourceString(21526) & prefix & GetResourceString(10810), GetResourceString(12306), editValue, "", "")
                        CallByName(editor, GetResourceString(17594), CallType.Let, editValue)

                        If selected Is Nothing Then e.Cancel = True
                    End If

                Case prefix & GetResourceString(10824)
                    If CallByName(CallByName(sender, GetResourceString(12276), CallType.Get), GetResourceString(17594), CallType.Get) <> "" OrElse
                       GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, CallByName(sender, GetResourceString(18924), CallType.Get), prefix & GetResourceString(10824)), 0) Then

                        editor = CallByName(sender, GetResourceString(12276), CallType.Get)
                        editValue = CallByName(editor, GetResourceString(17594), CallType.Get)
                        selected = _fundSource.SelectList(Me, sender, eLoaiNguonLuc.HA_TANG, ProductTable, GetResourceString(21510) & prefix & GetResourceString(21554) & prefix & GetResourceString(10840), GetResourceString(12306), editValue, "", "")
                        CallByName(editor, GetResourceString(17594), CallType.Let, editValue)

                        If selected Is Nothing Then e.Cancel = True
                    End If

                ' Same pattern, searching m_dtKM through _expenseItem. Its partner follows and
                ' checks only its own cell.
                Case prefix & GetResourceString(414)
                    If CallByName(CallByName(sender, GetResourceString(12276), CallType.Get), GetResourceString(17594), CallType.Get) <> "" OrElse
                       GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, CallByName(sender, GetResourceString(18924), CallType.Get), prefix & GetResourceString(414)), 0) OrElse
                       GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, CallByName(sender, GetResourceString(18924), CallType.Get), prefix & GetResourceString(10870)), 0) Then

                        editor = CallByName(sender, GetResourceString(12276), CallType.Get)
                        editValue = CallByName(editor, GetResourceString(17594), CallType.Get)
                        selected = _expenseItem.SelectList(Me, sender, m_dtKM, GetResourceString(21584) & prefix & GetResourceString(21600) & prefix & GetResourceString(10856), GetResourceString(414), editValue)
                        CallByName(editor, GetResourceString(17594), CallType.Let, editValue)

                        If selected Is Nothing Then e.Cancel = True
                    End If

                Case prefix & GetResourceString(10870)
                    If CallByName(CallByName(sender, GetResourceString(12276), CallType.Get), GetResourceString(17594), CallType.Get) <> "" OrElse
                       GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, CallByName(sender, GetResourceString(18924), CallType.Get), prefix & GetResourceString(10870)), 0) Then

                        editor = CallByName(sender, GetResourceString(12276), CallType.Get)
                        editValue = CallByName(editor, GetResourceString(17594), CallType.Get)
                        selected = _expenseItem.SelectList(Me, sender, m_dtKM, GetResourceString(21584) & prefix & GetResourceString(21628) & prefix & GetResourceString(10886), GetResourceString(414), editValue)
                        CallByName(editor, GetResourceString(17594), CallType.Let, editValue)

                        If selected Is Nothing Then e.Cancel = True
                    End If

                ' Same pattern, searching m_dtVV through _caseData. Its partner follows and checks
                ' only its own cell.
                Case prefix & GetResourceString(540)
                    If CallByName(CallByName(sender, GetResourceString(12276), CallType.Get), GetResourceString(17594), CallType.Get) <> "" OrElse
                       GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, CallByName(sender, GetResourceString(18924), CallType.Get), prefix & GetResourceString(540)), 0) OrElse
                       GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, CallByName(sender, GetResourceString(18924), CallType.Get), prefix & GetResourceString(10916)), 0) Then

                        editor = CallByName(sender, GetResourceString(12276), CallType.Get)
                        editValue = CallByName(editor, GetResourceString(17594), CallType.Get)
                        selected = _caseData.SelectList(Me, sender, m_dtVV, GetResourceString(21658) & prefix & GetResourceString(21674) & prefix & GetResourceString(10902), GetResourceString(540), editValue)
                        CallByName(editor, GetResourceString(17594), CallType.Let, editValue)

                        If selected Is Nothing Then e.Cancel = True
                    End If

                Case prefix & GetResourceString(10916)
                    If CallByName(CallByName(sender, GetResourceString(12276), CallType.Get), GetResourceString(17594), CallType.Get) <> "" OrElse
                       GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, CallByName(sender, GetResourceString(18924), CallType.Get), prefix & GetResourceString(10916)), 0) Then

                        editor = CallByName(sender, GetResourceString(12276), CallType.Get)
                        editValue = CallByName(editor, GetResourceString(17594), CallType.Get)
                        selected = _caseData.SelectList(Me, sender, m_dtVV, GetResourceString(21658) & prefix & GetResourceString(21702) & prefix & GetResourceString(10932), GetResourceString(540), editValue)
                        CallByName(editor, GetResourceString(17594), CallType.Let, editValue)

                        If selected Is Nothing Then e.Cancel = True
                    End If

                ' Fee column, matched without the prefix. It searches _tableDraft, the same table
                ' filled when an object with a fee id is picked above.
                Case GetResourceString(662)
                    If CallByName(CallByName(sender, GetResourceString(12276), CallType.Get), GetResourceString(17594), CallType.Get) <> "" OrElse
                       GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, CallByName(sender, GetResourceString(18924), CallType.Get), GetResourceString(662)), 0) Then

                        editor = CallByName(sender, GetResourceString(12276), CallType.Get)
                        editValue = CallByName(editor, GetResourceString(17594), CallType.Get)
                        selected = _feeRequirement.SelectList(Me, sender, _tableDraft, GetResourceString(20516), GetResourceString(662), editValue)
                        CallByName(editor, GetResourceString(17594), CallType.Let, editValue)

                        If selected Is Nothing Then e.Cancel = True
                    End If

                ' Empty text is accepted here; only non-empty text must match an object. Unlike
                ' the prefixed object columns, there is no check of existing cell values.
                Case GetResourceString(11198)
                    If Not (CallByName(CallByName(sender, GetResourceString(12276), CallType.Get), GetResourceString(17594), CallType.Get) = "") Then
                        editor = CallByName(sender, GetResourceString(12276), CallType.Get)
                        editValue = CallByName(editor, GetResourceString(17594), CallType.Get)
                        selected = CType(_salesCustomer, DoiTuongClass).SelectList(Me, sender, _objectTable, GetResourceString(21732), m_BIT_LOAI_DT, GetResourceString(146), editValue, False, "", "")
                        CallByName(editor, GetResourceString(17594), CallType.Let, editValue)

                        If selected Is Nothing Then e.Cancel = True
                    End If

                Case GetResourceString(11218)
                    ' This column must not be left empty: empty text shows an alert and cancels
                    ' the edit, while any other text is accepted with no lookup.
                    If CallByName(CallByName(sender, GetResourceString(12276), CallType.Get), GetResourceString(17594), CallType.Get) = "" Then
                        ShowAlert(GetResourceString(21862), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                        e.Cancel = True
                    End If

                ' These columns match but do nothing, so they are accepted exactly like an
                ' unlisted column.
                Case GetResourceString(802), GetResourceString(11240), GetResourceString(11258), GetResourceString(11146)

                ' Unlike the other lookups, this one always runs, even on empty text. It passes
                ' the kind id of _voucher to SelectList as an extra argument.
                Case GetResourceString(10990)
                    editor = CallByName(sender, GetResourceString(12276), CallType.Get)
                    vatText = CStr(CallByName(editor, GetResourceString(17594), CallType.Get))
                    selected = _vatGroup.SelectList(Me, sender, m_dtNVAT, GetResourceString(21930), GetResourceString(10990), vatText, GetVoucherKindId(_voucher))
                    CallByName(editor, GetResourceString(17594), CallType.Let, vatText)

                    If selected Is Nothing Then e.Cancel = True
            End Select

        Catch ex As Exception
            ' Any exception from a lookup or a write is shown to the user and then swallowed.
            ' e.Cancel keeps whatever value it had, so an exception thrown before a cancel lets
            ' the edit through.
            ShowMessage(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub

End Class
