' Validates an edited cell in the grid that raised the event: it works out which column was edited
' and, for the columns it recognises, runs a lookup picker on the editor's text. Each column name
' is a per-grid prefix joined to a looked-up suffix. A matching case reads the editor text and
' passes it to the SelectList of Account, _currentSalesPartner, _currentFundingSource,
' _currentExpenseItem or _currentProject, together with a form-level table and a filter built
' around the prefix. It then writes the text back and cancels the edit when no row comes back. The
' form's tables, helper objects and m_BIT_ fields must be set before validation fires, because the
' cases read them directly.
Imports C1.Win.C1FlexGrid
Imports TELDARA.Dictionary
Imports TELDARA.CoreLib

Partial Public Class NhapKhoForm
    Inherits FormBase16

    ''' <summary>
    ''' sender is reached only through CallByName, so every property and method access here is
    ''' late-bound and resolved by name at run time. A misspelt or missing member raises an
    ''' exception, which is handled by the Catch at the end.
    ''' </summary>
    Private Sub ValidateReceiptCell(ByVal sender As Object, ByVal e As ValidateEditEventArgs)
        Dim strPrefix As String
        Dim strColName As String
        Dim objEditor As Object
        Dim objText As Object
        Dim drSelect As DataRow
        Try
            ' The prefix is read from the grid and passed through GetDataValue with "" as the
            ' fallback. Every column name and filter string below is built by joining this prefix
            ' to a looked-up fragment.
            strPrefix = CStr(GetDataValue(CallByName(sender, LookupText(10314), CallType.Get), ""))
            ' Three nested property reads starting from the column at e.Col produce the name that
            ' the Select Case compares. A column that matches no case falls through, and its edit
            ' is accepted unchanged.
            strColName = CStr(CallByName(CallByName(CallByName(sender, LookupText(10324), CallType.Get, e.Col), LookupText(10302), CallType.Get), LookupText(18784), CallType.Get))
            Select Case strColName
                Case strPrefix & LookupText(10364)
                    ' The editor object is fetched again in each case instead of once above, so a
                    ' column with no case never touches it.
                    objEditor = CallByName(sender, LookupText(12276), CallType.Get)
                    objText = CallByName(objEditor, LookupText(17594), CallType.Get)
                    ' The filter string is the prefix inserted between looked-up fragments, and
                    ' AccountKind.Detail is passed as the account kind. The picker always runs for
                    ' this column, even when the editor text is empty.
                    drSelect = Account.SelectList(Me, sender, _gridTable, LookupText(21156) & strPrefix & LookupText(21172) & strPrefix & LookupText(10572), LookupText(10558), objText, AccountKind.Detail)
                    ' objText is written back to the editor after the picker returns, so the
                    ' editor ends up holding whatever objText contains at that point.
                    CallByName(objEditor, LookupText(17594), CallType.Let, objText)
                    ' When no row is returned, e.Cancel rejects the edit. When a row is returned,
                    ' the edit goes ahead.
                    If drSelect Is Nothing Then e.Cancel = True

                ' Same flow as the previous case, with a different pair of filter fragments.
                Case strPrefix & LookupText(10384)
                    objEditor = CallByName(sender, LookupText(12276), CallType.Get)
                    objText = CallByName(objEditor, LookupText(17594), CallType.Get)
                    drSelect = Account.SelectList(Me, sender, _gridTable, LookupText(21156) & strPrefix & LookupText(21402) & strPrefix & LookupText(10614), LookupText(10558), objText, AccountKind.Detail)
                    CallByName(objEditor, LookupText(17594), CallType.Let, objText)
                    If drSelect Is Nothing Then e.Cancel = True

                Case strPrefix & LookupText(146)
                    ' With late binding, editor text that is Nothing compares equal to "", so
                    ' Nothing counts as empty. OrElse stops at the first true test, which means
                    ' the two grid reads happen only when the text is empty. Those reads call a
                    ' method on the grid with a row taken from another grid property and a column
                    ' name. Each result goes through GetDataValue with 0 as its fallback and then
                    ' through CBool. For example, with empty text, 0 in this column and 1 in the
                    ' paired column, the result is CBool(1) = True, so the picker opens. With 0 in
                    ' both columns, nothing happens.
                    If CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get) <> "" _
                        OrElse CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Method, CallByName(sender, LookupText(18924), CallType.Get), strPrefix & LookupText(146)), 0)) _
                        OrElse CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Method, CallByName(sender, LookupText(18924), CallType.Get), strPrefix & LookupText(10778)), 0)) Then
                        objEditor = CallByName(sender, LookupText(12276), CallType.Get)
                        objText = CallByName(objEditor, LookupText(17594), CallType.Get)
                        ' _currentSalesPartner is cast to DoiTuongClass, so it must hold that type
                        ' or the cast throws. m_BIT_LOAI_DT is converted to eLoaiDoiTuong to pick
                        ' the object kind.
                        drSelect = CType(_currentSalesPartner, DoiTuongClass).SelectList(Me, sender, ObjectTable, LookupText(21436) & strPrefix & LookupText(21452) & strPrefix & LookupText(10764), CType(m_BIT_LOAI_DT, eLoaiDoiTuong), LookupText(146), objText, False, "", "")
                        CallByName(objEditor, LookupText(17594), CallType.Let, objText)
                        If drSelect Is Nothing Then e.Cancel = True
                    End If

                ' This is the second column of the pair above. Its guard checks only its own
                ' value, not the first column's.
                Case strPrefix & LookupText(10778)
                    If CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get) <> "" _
                        OrElse CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Method, CallByName(sender, LookupText(18924), CallType.Get), strPrefix & LookupText(10778)), 0)) Then
                        objEditor = CallByName(sender, LookupText(12276), CallType.Get)
                        objText = CallByName(objEditor, LookupText(17594), CallType.Get)
                        drSelect = CType(_currentSalesPartner, DoiTuongClass).SelectList(Me, sender, ObjectTable, LookupText(21436) & strPrefix & LookupText(21480) & strPrefix & LookupText(10794), CType(m_BIT_LOAI_DT, eLoaiDoiTuong), LookupText(146), objText, False, "", "")
                        CallByName(objEditor, LookupText(17594), CallType.Let, objText)
                        If drSelect Is Nothing Then e.Cancel = True
                    End If

                ' The funding-source column has no guard, so the picker runs on every edit. Its
                ' filter inserts the prefix three times, and m_BIT_LOAI_NL supplies the resource
                ' kind.
                Case strPrefix & LookupText(12306)
                    objEditor = CallByName(sender, LookupText(12276), CallType.Get)
                    objText = CallByName(objEditor, LookupText(17594), CallType.Get)
                    drSelect = _currentFundingSource.SelectList(Me, sender, CType(m_BIT_LOAI_NL, eLoaiNguonLuc), _resourceTable, LookupText(22110) & strPrefix & LookupText(22128) & strPrefix & LookupText(22158) & strPrefix & LookupText(10130), LookupText(12306), objText, "", "")
                    CallByName(objEditor, LookupText(17594), CallType.Let, objText)
                    If drSelect Is Nothing Then e.Cancel = True

                ' The guard follows the same pairing pattern as the partner columns. The picker
                ' here uses _contractTable2 and a fixed kind of 540, and it passes the same key
                ' column text as the funding-source case.
                Case strPrefix & LookupText(290)
                    If CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get) <> "" _
                        OrElse CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Method, CallByName(sender, LookupText(18924), CallType.Get), strPrefix & LookupText(290)), 0)) _
                        OrElse CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Method, CallByName(sender, LookupText(18924), CallType.Get), strPrefix & LookupText(10824)), 0)) Then
                        objEditor = CallByName(sender, LookupText(12276), CallType.Get)
                        objText = CallByName(objEditor, LookupText(17594), CallType.Get)
                        drSelect = _currentFundingSource.SelectList(Me, sender, CType(540, eLoaiNguonLuc), _contractTable2, LookupText(21510) & strPrefix & LookupText(21526) & strPrefix & LookupText(10810), LookupText(12306), objText, "", "")
                        CallByName(objEditor, LookupText(17594), CallType.Let, objText)
                        If drSelect Is Nothing Then e.Cancel = True
                    End If

                ' This is the second column of the contract pair. It checks only its own value
                ' before opening the picker.
                Case strPrefix & LookupText(10824)
                    If CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get) <> "" _
                        OrElse CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Method, CallByName(sender, LookupText(18924), CallType.Get), strPrefix & LookupText(10824)), 0)) Then
                        objEditor = CallByName(sender, LookupText(12276), CallType.Get)
                        objText = CallByName(objEditor, LookupText(17594), CallType.Get)
                        drSelect = _currentFundingSource.SelectList(Me, sender, CType(540, eLoaiNguonLuc), _contractTable2, LookupText(21510) & strPrefix & LookupText(21554) & strPrefix & LookupText(10840), LookupText(12306), objText, "", "")
                        CallByName(objEditor, LookupText(17594), CallType.Let, objText)
                        If drSelect Is Nothing Then e.Cancel = True
                    End If

                ' The first column of the expense-item pair opens the picker when the editor text
                ' is non-empty or when either column in the current row reads as true.
                Case strPrefix & LookupText(414)
                    If CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get) <> "" _
                        OrElse CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Method, CallByName(sender, LookupText(18924), CallType.Get), strPrefix & LookupText(414)), 0)) _
                        OrElse CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Method, CallByName(sender, LookupText(18924), CallType.Get), strPrefix & LookupText(10870)), 0)) Then
                        objEditor = CallByName(sender, LookupText(12276), CallType.Get)
                        objText = CallByName(objEditor, LookupText(17594), CallType.Get)
                        drSelect = _currentExpenseItem.SelectList(Me, sender, _itemCategoryTable, LookupText(21584) & strPrefix & LookupText(21600) & strPrefix & LookupText(10856), LookupText(414), objText)
                        CallByName(objEditor, LookupText(17594), CallType.Let, objText)
                        If drSelect Is Nothing Then e.Cancel = True
                    End If

                ' The second column of the expense-item pair checks only itself. Both columns
                ' share _itemCategoryTable and the same key column text.
                Case strPrefix & LookupText(10870)
                    If CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get) <> "" _
                        OrElse CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Method, CallByName(sender, LookupText(18924), CallType.Get), strPrefix & LookupText(10870)), 0)) Then
                        objEditor = CallByName(sender, LookupText(12276), CallType.Get)
                        objText = CallByName(objEditor, LookupText(17594), CallType.Get)
                        drSelect = _currentExpenseItem.SelectList(Me, sender, _itemCategoryTable, LookupText(21584) & strPrefix & LookupText(21628) & strPrefix & LookupText(10886), LookupText(414), objText)
                        CallByName(objEditor, LookupText(17594), CallType.Let, objText)
                        If drSelect Is Nothing Then e.Cancel = True
                    End If

                ' The first column of the project pair opens the picker when the editor text is
                ' non-empty or when either column in the current row reads as true. It uses
                ' _taskTable as its source.
                Case strPrefix & LookupText(540)
                    If CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get) <> "" _
                        OrElse CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Method, CallByName(sender, LookupText(18924), CallType.Get), strPrefix & LookupText(540)), 0)) _
                        OrElse CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Method, CallByName(sender, LookupText(18924), CallType.Get), strPrefix & LookupText(10916)), 0)) Then
                        objEditor = CallByName(sender, LookupText(12276), CallType.Get)
                        objText = CallByName(objEditor, LookupText(17594), CallType.Get)
                        drSelect = _currentProject.SelectList(Me, sender, _taskTable, LookupText(21658) & strPrefix & LookupText(21674) & strPrefix & LookupText(10902), LookupText(540), objText)
                        CallByName(objEditor, LookupText(17594), CallType.Let, objText)
                        If drSelect Is Nothing Then e.Cancel = True
                    End If

                ' The second column of the project pair checks only itself. Its filter fragments
                ' differ from the first column's, but its table and key column are the same.
                Case strPrefix & LookupText(10916)
                    If CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get) <> "" _
                        OrElse CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Method, CallByName(sender, LookupText(18924), CallType.Get), strPrefix & LookupText(10916)), 0)) Then
                        objEditor = CallByName(sender, LookupText(12276), CallType.Get)
                        objText = CallByName(objEditor, LookupText(17594), CallType.Get)
                        drSelect = _currentProject.SelectList(Me, sender, _taskTable, LookupText(21658) & strPrefix & LookupText(21702) & strPrefix & LookupText(10932), LookupText(540), objText)
                        CallByName(objEditor, LookupText(17594), CallType.Let, objText)
                        If drSelect Is Nothing Then e.Cancel = True
                    End If
            End Select
        Catch ex As Exception
            ' Any failure, including a late-bound member that is missing or a value that CBool
            ' cannot convert, is shown as a notification. e.Cancel keeps whatever value it already
            ' had, so the failure by itself does not reject the edit.
            ShowNotification(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub

End Class
