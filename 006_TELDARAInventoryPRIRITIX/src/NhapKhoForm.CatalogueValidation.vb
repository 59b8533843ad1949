' Validates an in-place edit on the grid passed as sender. It matches the edited column's name
' against a fixed set of LookupText keys and, for a matching column, runs that catalogue's
' SelectList pick against a cached or freshly loaded DataTable. Each lookup branch reads the
' editor's text, hands it to SelectList and writes it back to the editor. It then either cancels
' the edit when no row was chosen or copies fields of the chosen row into the grid row or into
' GetExtraValues. The form fields _lookupTable and _gridTable are loaded lazily on first use and
' reused by later edits, so their contents depend on which columns were edited before.
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Extensions
Imports TELDARA.Transaction

Partial Public Class NhapKhoForm
    Inherits FormBase16

    ''' <summary>
    ''' Because sender is typed Object, every grid member is reached late-bound through CallByName,
    ''' so the members used are chosen at runtime by the LookupText strings. A column name with no
    ''' matching Case leaves the edit untouched and uncancelled.
    ''' </summary>
    Private Sub ValidateGridEdit(sender As Object, e As ValidateEditEventArgs)
        Dim prefix As String
        Dim columnName As String
        Dim editor As Object
        Dim editText As Object
        Dim dr As DataRow

        ' Every branch below reads and writes text through this object, so a Nothing value ends
        ' validation early and the edit is accepted.
        If CallByName(sender, LookupText(12276), CallType.Get) Is Nothing Then Exit Sub

        ' prefix falls back to an empty string when the property is null, so the prefixed cell
        ' names built below reduce to the bare LookupText keys.
        prefix = CStr(GetDataValue(CallByName(sender, LookupText(10314), CallType.Get), ""))
        ' The column's name is reached in three late-bound steps: the column indexed by e.Col,
        ' then its LookupText(10302) member, then that member's LookupText(18784) value.
        columnName = CStr(CallByName(CallByName(CallByName(sender, LookupText(10324), CallType.Get, e.Col), LookupText(10302), CallType.Get), LookupText(18784), CallType.Get))

        ' Select Case compares columnName with each LookupText result from top to bottom and runs
        ' only the first matching branch.
        Select Case columnName
            Case LookupText(146)
                ' The picker runs only when the edit text is non-empty, or when the row given by
                ' LookupText(18924) already holds a value in this column or in the
                ' LookupText(10778) column that converts to True. For example, empty text over
                ' stored values of 0 and 0 skips the lookup and accepts the edit as is.
                If CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get) <> "" _
                    OrElse CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, CallByName(sender, LookupText(18924), CallType.Get), LookupText(146)), 0)) _
                    OrElse CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, CallByName(sender, LookupText(18924), CallType.Get), LookupText(10778)), 0)) Then
                    editor = CallByName(sender, LookupText(12276), CallType.Get)
                    editText = CallByName(editor, LookupText(17594), CallType.Get)
                    ' The text is passed in as the search value and then restored into the editor,
                    ' so the editor ends up showing editText as it stands after SelectList
                    ' returns.
                    dr = CType(_currentSalesPartner, DoiTuongClass).SelectList(Me, sender, ObjectTable, LookupText(20108), m_BIT_LOAI_DT, LookupText(146), editText, False, "", "")
                    CallByName(editor, LookupText(17594), CallType.Let, editText)
                    If dr Is Nothing Then
                        ' A Nothing row means no entry was picked, so the edit is rejected.
                        e.Cancel = True
                    Else
                        ' The picked row's fields go into the dictionary returned by
                        ' GetExtraValues, which is fetched again for each key, not into grid
                        ' cells. LookupText(10764) keeps the raw field value, while the next four
                        ' keys are stored as strings through ToString.
                        CType(GetExtraValues(), IDictionary(Of String, Object)).SetValue(LookupText(10764), dr(LookupText(10764)))
                        CType(GetExtraValues(), IDictionary(Of String, Object)).SetValue(LookupText(146), dr(LookupText(146)).ToString())
                        CType(GetExtraValues(), IDictionary(Of String, Object)).SetValue(LookupText(10748), dr(LookupText(10748)).ToString())
                        CType(GetExtraValues(), IDictionary(Of String, Object)).SetValue(LookupText(11240), dr(LookupText(11240)).ToString())
                        CType(GetExtraValues(), IDictionary(Of String, Object)).SetValue(LookupText(11258), dr(LookupText(11258)).ToString())
                        ' A missing or null LookupText(2828) field maps to 0 through GetDataValue,
                        ' and 0 skips the fee step entirely.
                        Dim feeKind As Integer = CInt(GetDataValue(dr(LookupText(2828)), 0))
                        If feeKind <> 0 Then
                            ' _lookupTable is loaded once from _currentFeeFactor and kept for
                            ' later edits; the LookupText(662) branch below passes the same field
                            ' to its own SelectList.
                            If _lookupTable Is Nothing Then
                                _lookupTable = LoadCostFactorTable(_currentFeeFactor)
                            End If
                            ' The filter is LookupText(20148) followed by the number as text, e.g.
                            ' feeKind 3 appends "3". When several rows qualify, only the first is
                            ' used.
                            Dim feeRows As DataRow() = _lookupTable.Select(LookupText(20148) & CStr(feeKind))
                            If feeRows.Length > 0 Then
                                ' The LookupText(662) column's LookupText(160) property is set to
                                ' True before the row's LookupText(2828) cell gets feeKind and its
                                ' LookupText(662) cell gets the matched value as text. With no
                                ' match, the row is left unchanged.
                                CallByName(CallByName(sender, LookupText(10324), CallType.Get, LookupText(662)), LookupText(160), CallType.Let, True)
                                sender(e.Row, LookupText(2828)) = feeKind
                                sender(e.Row, LookupText(662)) = feeRows(0)(LookupText(662)).ToString()
                            End If
                        End If
                    End If
                End If

            ' Follows the first branch's pattern but picks from _contractTable2 through
            ' _currentFundingSource with eLoaiNguonLuc.HopDong, keyed on LookupText(12306). It is
            ' also gated by the LookupText(10824) cell, and a successful pick copies nothing back.
            Case LookupText(290)
                If CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get) <> "" _
                    OrElse CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, CallByName(sender, LookupText(18924), CallType.Get), LookupText(290)), 0)) _
                    OrElse CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, CallByName(sender, LookupText(18924), CallType.Get), LookupText(10824)), 0)) Then
                    editor = CallByName(sender, LookupText(12276), CallType.Get)
                    editText = CallByName(editor, LookupText(17594), CallType.Get)
                    dr = _currentFundingSource.SelectList(Me, sender, eLoaiNguonLuc.HopDong, _contractTable2, LookupText(20224), LookupText(12306), editText, "", "")
                    CallByName(editor, LookupText(17594), CallType.Let, editText)
                    If dr Is Nothing Then e.Cancel = True
                End If

            ' Gated only by this column's own text or stored value. It picks from
            ' _itemCategoryTable keyed on LookupText(414) and cancels the edit when nothing is
            ' chosen.
            Case LookupText(414)
                If CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get) <> "" _
                    OrElse CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, CallByName(sender, LookupText(18924), CallType.Get), LookupText(414)), 0)) Then
                    editor = CallByName(sender, LookupText(12276), CallType.Get)
                    editText = CallByName(editor, LookupText(17594), CallType.Get)
                    dr = _currentExpenseItem.SelectList(Me, sender, _itemCategoryTable, LookupText(20328), LookupText(414), editText)
                    CallByName(editor, LookupText(17594), CallType.Let, editText)
                    If dr Is Nothing Then e.Cancel = True
                End If

            ' Picks from _taskTable through _currentProject, keyed on LookupText(540). The
            ' LookupText(10916) branch uses the same table and key with a different argument.
            Case LookupText(540)
                If CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get) <> "" _
                    OrElse CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, CallByName(sender, LookupText(18924), CallType.Get), LookupText(540)), 0)) Then
                    editor = CallByName(sender, LookupText(12276), CallType.Get)
                    editText = CallByName(editor, LookupText(17594), CallType.Get)
                    dr = _currentProject.SelectList(Me, sender, _taskTable, LookupText(20422), LookupText(540), editText)
                    CallByName(editor, LookupText(17594), CallType.Let, editText)
                    If dr Is Nothing Then e.Cancel = True
                End If

            ' Passes _lookupTable as it stands. Within this method it is filled only by the fee
            ' step of the first branch, so its contents here depend on whether that step has
            ' already run.
            Case LookupText(662)
                If CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get) <> "" _
                    OrElse CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, CallByName(sender, LookupText(18924), CallType.Get), LookupText(662)), 0)) Then
                    editor = CallByName(sender, LookupText(12276), CallType.Get)
                    editText = CallByName(editor, LookupText(17594), CallType.Get)
                    dr = _currentFeeFactor.SelectList(Me, sender, _lookupTable, LookupText(20516), LookupText(662), editText)
                    CallByName(editor, LookupText(17594), CallType.Let, editText)
                    If dr Is Nothing Then e.Cancel = True
                End If

            Case LookupText(930)

            ' The four account branches share _gridTable, which is loaded once and then kept. They
            ' reapply the LookupText(12128) row filter on every edit, so the shared DefaultView is
            ' restricted the same way whichever branch runs. Unlike the catalogue branches, they
            ' have no gate and never cancel, so an edit with no pick stands.
            Case LookupText(10364)
                If _gridTable Is Nothing Then
                    _gridTable = LoadAccountTable(Account, LookupText(12128))
                End If
                _gridTable.DefaultView.RowFilter = LookupText(12128)
                editor = CallByName(sender, LookupText(12276), CallType.Get)
                editText = CallByName(editor, LookupText(17594), CallType.Get)
                ' Each account pick passes AccountKind.Detail and searches by LookupText(10558).
                dr = Account.SelectList(Me, sender, _gridTable, LookupText(19852), LookupText(10558), editText, AccountKind.Detail)
                CallByName(editor, LookupText(17594), CallType.Let, editText)
                If dr IsNot Nothing Then
                    ' The picked LookupText(10558) value replaces the editor's text, while
                    ' LookupText(14338) goes directly into the prefixed LookupText(10572) cell.
                    CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Let, dr(LookupText(10558)).ToString())
                    sender(e.Row, prefix & LookupText(10572)) = dr(LookupText(14338))
                End If

            ' Same as the previous branch except for the LookupText(19914) argument and the
            ' prefixed LookupText(10614) target cell.
            Case LookupText(10384)
                If _gridTable Is Nothing Then
                    _gridTable = LoadAccountTable(Account, LookupText(12128))
                End If
                _gridTable.DefaultView.RowFilter = LookupText(12128)
                editor = CallByName(sender, LookupText(12276), CallType.Get)
                editText = CallByName(editor, LookupText(17594), CallType.Get)
                dr = Account.SelectList(Me, sender, _gridTable, LookupText(19914), LookupText(10558), editText, AccountKind.Detail)
                CallByName(editor, LookupText(17594), CallType.Let, editText)
                If dr IsNot Nothing Then
                    CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Let, dr(LookupText(10558)).ToString())
                    sender(e.Row, prefix & LookupText(10614)) = dr(LookupText(14338))
                End If

            ' Unlike the two branches above, the picked LookupText(10558) value goes directly into
            ' the prefixed cell of this column's name instead of into the editor. It is paired
            ' with LookupText(14338) in the LookupText(10654) cell.
            Case LookupText(10404)
                If _gridTable Is Nothing Then
                    _gridTable = LoadAccountTable(Account, LookupText(12128))
                End If
                _gridTable.DefaultView.RowFilter = LookupText(12128)
                editor = CallByName(sender, LookupText(12276), CallType.Get)
                editText = CallByName(editor, LookupText(17594), CallType.Get)
                dr = Account.SelectList(Me, sender, _gridTable, LookupText(19976), LookupText(10558), editText, AccountKind.Detail)
                CallByName(editor, LookupText(17594), CallType.Let, editText)
                If dr IsNot Nothing Then
                    sender(e.Row, prefix & LookupText(10404)) = dr(LookupText(10558))
                    sender(e.Row, prefix & LookupText(10654)) = dr(LookupText(14338))
                End If

            ' Mirrors the previous branch for the LookupText(10426) column, placing
            ' LookupText(14338) in the prefixed LookupText(10700) cell.
            Case LookupText(10426)
                If _gridTable Is Nothing Then
                    _gridTable = LoadAccountTable(Account, LookupText(12128))
                End If
                _gridTable.DefaultView.RowFilter = LookupText(12128)
                editor = CallByName(sender, LookupText(12276), CallType.Get)
                editText = CallByName(editor, LookupText(17594), CallType.Get)
                dr = Account.SelectList(Me, sender, _gridTable, LookupText(20042), LookupText(10558), editText, AccountKind.Detail)
                CallByName(editor, LookupText(17594), CallType.Let, editText)
                If dr IsNot Nothing Then
                    sender(e.Row, prefix & LookupText(10426)) = dr(LookupText(10558))
                    sender(e.Row, prefix & LookupText(10700)) = dr(LookupText(14338))
                End If

            ' Uses the same ObjectTable and LookupText(146) key as the first branch with the
            ' LookupText(20170) argument, but only validates the pick and copies no fields.
            Case LookupText(10778)
                If CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get) <> "" _
                    OrElse CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, CallByName(sender, LookupText(18924), CallType.Get), LookupText(10778)), 0)) Then
                    editor = CallByName(sender, LookupText(12276), CallType.Get)
                    editText = CallByName(editor, LookupText(17594), CallType.Get)
                    dr = CType(_currentSalesPartner, DoiTuongClass).SelectList(Me, sender, ObjectTable, LookupText(20170), m_BIT_LOAI_DT, LookupText(146), editText, False, "", "")
                    CallByName(editor, LookupText(17594), CallType.Let, editText)
                    If dr Is Nothing Then e.Cancel = True
                End If

            ' A contract pick matching the LookupText(290) branch, but with the LookupText(20274)
            ' argument.
            Case LookupText(10824)
                If CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get) <> "" _
                    OrElse CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, CallByName(sender, LookupText(18924), CallType.Get), LookupText(10824)), 0)) Then
                    editor = CallByName(sender, LookupText(12276), CallType.Get)
                    editText = CallByName(editor, LookupText(17594), CallType.Get)
                    dr = _currentFundingSource.SelectList(Me, sender, eLoaiNguonLuc.HopDong, _contractTable2, LookupText(20274), LookupText(12306), editText, "", "")
                    CallByName(editor, LookupText(17594), CallType.Let, editText)
                    If dr Is Nothing Then e.Cancel = True
                End If

            ' Uses the same item table and LookupText(414) key as the LookupText(414) branch, with
            ' LookupText(20368) as the differing argument.
            Case LookupText(10870)
                If CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get) <> "" _
                    OrElse CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, CallByName(sender, LookupText(18924), CallType.Get), LookupText(10870)), 0)) Then
                    editor = CallByName(sender, LookupText(12276), CallType.Get)
                    editText = CallByName(editor, LookupText(17594), CallType.Get)
                    dr = _currentExpenseItem.SelectList(Me, sender, _itemCategoryTable, LookupText(20368), LookupText(414), editText)
                    CallByName(editor, LookupText(17594), CallType.Let, editText)
                    If dr Is Nothing Then e.Cancel = True
                End If

            ' The same _taskTable pick as the LookupText(540) branch, gated by this column's own
            ' value.
            Case LookupText(10916)
                If CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get) <> "" _
                    OrElse CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, CallByName(sender, LookupText(18924), CallType.Get), LookupText(10916)), 0)) Then
                    editor = CallByName(sender, LookupText(12276), CallType.Get)
                    editText = CallByName(editor, LookupText(17594), CallType.Get)
                    dr = _currentProject.SelectList(Me, sender, _taskTable, LookupText(20462), LookupText(540), editText)
                    CallByName(editor, LookupText(17594), CallType.Let, editText)
                    If dr Is Nothing Then e.Cancel = True
                End If

            Case LookupText(11976)
                ' The lot lookup runs only when the editor text starts with LookupText(19794), and
                ' this branch never cancels the edit.
                If CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get).ToString().StartsWith(LookupText(19794)) Then
                    ' TrimStart removes every leading '=' character before the code is used as the
                    ' search value, e.g. "==L01" gives "L01".
                    Dim lotCode As String = CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get).ToString().TrimStart("="c)
                    Dim lotRow As DataRow = CType(_currentLotBatch, bit2LoHang).SelectList(Me, sender, _lotTable, LookupText(19800), LookupText(11976), lotCode)
                End If

            ' A new KhoClass instance is created on each edit to run the warehouse pick against
            ' _warehouseTable.
            Case LookupText(12112)
                editor = CallByName(sender, LookupText(12276), CallType.Get)
                editText = CallByName(editor, LookupText(17594), CallType.Get)
                dr = New KhoClass().SelectList(Me, sender, _warehouseTable, LookupText(19510), LookupText(12112), editText, 0, True)
                CallByName(editor, LookupText(17594), CallType.Let, editText)
                If dr Is Nothing Then
                    e.Cancel = True
                Else
                    ' On a pick, the grid's LookupText(19618) method is invoked with the current
                    ' row, the LookupText(13128) column key and the picked LookupText(17764)
                    ' value.
                    CallByName(sender, LookupText(19618), CallType.Method, CallByName(sender, LookupText(18924), CallType.Get), LookupText(13128), dr(LookupText(17764)))
                End If

            ' This branch has no gate, so the resource pick runs even for empty text.
            Case LookupText(12306)
                editor = CallByName(sender, LookupText(12276), CallType.Get)
                editText = CallByName(editor, LookupText(17594), CallType.Get)
                dr = _currentFundingSource.SelectList(Me, sender, m_BIT_LOAI_NL, _resourceTable, LookupText(31830), LookupText(12306), editText, "", "")
                CallByName(editor, LookupText(17594), CallType.Let, editText)
                ' Cancelling does not leave the branch: the number below is still computed and
                ' written when no row was picked.
                If dr Is Nothing Then e.Cancel = True

                ' The number comes from the first source that DataHelper.IsEmpty reports as
                ' filled: GetPricingMethod(_voucher), then _lineCounter, then _nextLineNumber,
                ' then the row's own cells, and finally the picked row.
                Dim value As Integer = GetPricingMethod(_voucher)
                If DataHelper.IsEmpty(value) Then value = _lineCounter
                If DataHelper.IsEmpty(value) Then value = _nextLineNumber
                ' With the first three sources empty, the row's LookupText(16288) cell wins when
                ' filled; otherwise its LookupText(13128) cell is used. For example, an empty
                ' LookupText(16288) with LookupText(13128) holding 2 gives 2.
                If DataHelper.IsEmpty(value) Then
                    If IsDataEmpty(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, CallByName(sender, LookupText(18924), CallType.Get), LookupText(16288)), 0)) Then
                        value = CInt(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, CallByName(sender, LookupText(18924), CallType.Get), LookupText(13128)), 0))
                    Else
                        value = CInt(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, CallByName(sender, LookupText(18924), CallType.Get), LookupText(16288)), 0))
                    End If
                End If
                ' The picked row is the last fallback and is consulted only when a row was
                ' actually chosen.
                If DataHelper.IsEmpty(value) AndAlso dr IsNot Nothing Then
                    value = CInt(GetDataValue(dr(LookupText(16332)), 0))
                End If
                ' The result is written even when every source was empty.
                sender(e.Row, prefix & LookupText(16332)) = value
                ' The prefixed LookupText(11886) cell is filled from the picked row's
                ' LookupText(31912) field only when it is empty, so a value already entered is
                ' kept.
                If dr IsNot Nothing AndAlso IsDataEmpty(sender(e.Row, prefix & LookupText(11886))) Then
                    sender(e.Row, prefix & LookupText(11886)) = GetDataValue(dr(LookupText(31912)), 0)
                End If

            ' Mirrors the LookupText(12112) warehouse branch with the LookupText(19540) argument,
            ' sending the picked value to the LookupText(19644) column instead.
            Case LookupText(19184)
                editor = CallByName(sender, LookupText(12276), CallType.Get)
                editText = CallByName(editor, LookupText(17594), CallType.Get)
                dr = New KhoClass().SelectList(Me, sender, _warehouseTable, LookupText(19540), LookupText(12112), editText, 0, True)
                CallByName(editor, LookupText(17594), CallType.Let, editText)
                If dr Is Nothing Then
                    e.Cancel = True
                Else
                    CallByName(sender, LookupText(19618), CallType.Method, CallByName(sender, LookupText(18924), CallType.Get), LookupText(19644), dr(LookupText(17764)))
                End If
        End Select
    End Sub

End Class
