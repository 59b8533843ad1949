' Checks an edit in a grid cell before the grid commits it. The check depends on the key of the
' edited column, and the typed value goes to one of several SelectList helpers. OnGridValidateEdit
' reads the column key and a prefix from the grid through late-bound property calls, so one
' handler serves any grid whose prefixed keys match. Each lookup gets a filter string built with
' that prefix, and a Nothing result cancels the edit. Several columns come in pairs: the first
' column of a pair is also checked when its partner's row flag is set.
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib

Partial Public Class NhapKhoForm
    Inherits FormBase16

#Region "Public Events"

    ''' <summary>
    ''' Handles ValidateEdit for the grid passed as sender. All access to the grid goes through
    ''' CallByName with names from LookupText, so the code compiles against Object and a missing
    ''' member only shows up at run time, in the Catch below.
    ''' </summary>
    Private Sub OnGridValidateEdit(ByVal sender As Object, ByVal e As ValidateEditEventArgs)
        Dim lvEditor As Object
        Dim lvText As Object
        Dim lvGoodsText As String
        Dim lvRow As DataRow
        Try
            ' The column key comes from three chained property reads: the first is indexed by
            ' e.Col on the grid, and the next two are plain reads on each result. CStr turns the
            ' result into the string that the Select Case compares.
            Dim lvCode1 As String = CStr(CallByName(CallByName(CallByName(sender, LookupText(10324), CallType.Get, e.Col), LookupText(10302), CallType.Get), LookupText(18784), CallType.Get))
            ' GetDataValue gives "" when the grid's prefix value is missing, so the case labels
            ' then compare against the bare lookup texts.
            Dim lvPrefix As String = CStr(GetDataValue(CallByName(sender, LookupText(10314), CallType.Get), ""))

            ' Each case label is the prefix followed by a fixed text, so a column matches only
            ' when it carries this grid's prefix. Columns that match no label pass without any
            ' check.
            Select Case lvCode1
                ' Account columns are looked up even when the editor is empty, unlike the guarded
                ' cases further down.
                Case lvPrefix & LookupText(10364)
                    lvEditor = CallByName(sender, LookupText(12276), CallType.Get)
                    lvText = CallByName(lvEditor, LookupText(17594), CallType.Get)
                    ' The filter argument puts the prefix in twice between fixed texts, so it
                    ' names the prefixed columns of the current grid. Both account cases pass
                    ' AccountKind.Detail.
                    lvRow = Account.SelectList(Me, sender, _gridTable,
                                               LookupText(21156) & lvPrefix & LookupText(21172) & lvPrefix & LookupText(10572),
                                               LookupText(10558), lvText, AccountKind.Detail)
                    ' The value is written back to the editor after the lookup, so if the helper
                    ' changed it, the changed value is what the grid commits.
                    CallByName(lvEditor, LookupText(17594), CallType.Let, lvText)

                    ' A Nothing row means no match was chosen. Setting e.Cancel rejects the edit
                    ' instead of storing an unmatched code.
                    If lvRow Is Nothing Then
                        e.Cancel = True
                    End If

                ' Same as the case above with a different filter tail. Both cases pass
                ' LookupText(10558) as the key argument.
                Case lvPrefix & LookupText(10384)
                    lvEditor = CallByName(sender, LookupText(12276), CallType.Get)
                    lvText = CallByName(lvEditor, LookupText(17594), CallType.Get)
                    lvRow = Account.SelectList(Me, sender, _gridTable,
                                               LookupText(21156) & lvPrefix & LookupText(21402) & lvPrefix & LookupText(10614),
                                               LookupText(10558), lvText, AccountKind.Detail)
                    CallByName(lvEditor, LookupText(17594), CallType.Let, lvText)

                    If lvRow Is Nothing Then
                        e.Cancel = True
                    End If

                ' This column has an empty case, so its edits are accepted without any lookup.
                Case lvPrefix & LookupText(32418)

                ' Goods columns are looked up only when the editor holds text; an empty value is
                ' accepted as is.
                Case lvPrefix & LookupText(32432)
                    ' The editor is read here only for the emptiness test, and it is read again
                    ' below before the lookup.
                    If CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get) <> "" Then
                        lvEditor = CallByName(sender, LookupText(12276), CallType.Get)
                        lvGoodsText = CStr(CallByName(lvEditor, LookupText(17594), CallType.Get))
                        ' The lookup runs against _assetTable through
                        ' GoodsTransaction.SelectListMDSD. Here the text is held as a String via
                        ' CStr rather than as Object.
                        lvRow = GoodsTransaction.SelectListMDSD(Me, sender, _assetTable,
                                                                LookupText(32468) & lvPrefix & LookupText(32488) & lvPrefix & LookupText(32450),
                                                                LookupText(32432), lvGoodsText)
                        CallByName(lvEditor, LookupText(17594), CallType.Let, lvGoodsText)

                        If lvRow Is Nothing Then
                            e.Cancel = True
                        End If
                    End If

                ' First column of a pair. The lookup also runs on an empty editor when the row
                ' flag for this column or for its partner column (LookupText(10778)) is set, so
                ' clearing this cell is refused while either flag is set.
                Case lvPrefix & LookupText(146)
                    ' Each flag is read through a two-argument grid property, indexed by another
                    ' grid property and the prefixed column key. GetDataValue turns a missing
                    ' value into 0, which CBool turns into False. Example: empty text with both
                    ' flags at 0 skips the lookup and the edit stands. Empty text with the partner
                    ' flag at 1 runs the lookup and cancels the edit if the lookup returns
                    ' Nothing.
                    If CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get) <> "" OrElse
                       CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, CallByName(sender, LookupText(18924), CallType.Get), lvPrefix & LookupText(146)), 0)) OrElse
                       CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, CallByName(sender, LookupText(18924), CallType.Get), lvPrefix & LookupText(10778)), 0)) Then
                        lvEditor = CallByName(sender, LookupText(12276), CallType.Get)
                        lvText = CallByName(lvEditor, LookupText(17594), CallType.Get)
                        ' Partner lookups go to _currentSalesPartner with ObjectTable,
                        ' m_BIT_LOAI_DT cast to eLoaiDoiTuong, and LookupText(146) as the key
                        ' argument. The partner column below passes the same key argument.
                        lvRow = _currentSalesPartner.SelectList(Me, sender, ObjectTable,
                                                                LookupText(21436) & lvPrefix & LookupText(21452) & lvPrefix & LookupText(10764),
                                                                CType(m_BIT_LOAI_DT, eLoaiDoiTuong), LookupText(146), lvText, False, "", "")
                        CallByName(lvEditor, LookupText(17594), CallType.Let, lvText)

                        If lvRow Is Nothing Then
                            e.Cancel = True
                        End If
                    End If

                ' The partner column checks only its own flag, so the link runs one way: this
                ' column's flag forces a check on the first column, not the reverse.
                Case lvPrefix & LookupText(10778)
                    If CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get) <> "" OrElse
                       CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, CallByName(sender, LookupText(18924), CallType.Get), lvPrefix & LookupText(10778)), 0)) Then
                        lvEditor = CallByName(sender, LookupText(12276), CallType.Get)
                        lvText = CallByName(lvEditor, LookupText(17594), CallType.Get)
                        lvRow = _currentSalesPartner.SelectList(Me, sender, ObjectTable,
                                                                LookupText(21436) & lvPrefix & LookupText(21480) & lvPrefix & LookupText(10794),
                                                                CType(m_BIT_LOAI_DT, eLoaiDoiTuong), LookupText(146), lvText, False, "", "")
                        CallByName(lvEditor, LookupText(17594), CallType.Let, lvText)

                        If lvRow Is Nothing Then
                            e.Cancel = True
                        End If
                    End If

                ' Same paired pattern for a funding source column and its partner
                ' (LookupText(10824)). Both pass eLoaiNguonLuc.HopDong and _contractTable2.
                Case lvPrefix & LookupText(290)
                    If CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get) <> "" OrElse
                       CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, CallByName(sender, LookupText(18924), CallType.Get), lvPrefix & LookupText(290)), 0)) OrElse
                       CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, CallByName(sender, LookupText(18924), CallType.Get), lvPrefix & LookupText(10824)), 0)) Then
                        lvEditor = CallByName(sender, LookupText(12276), CallType.Get)
                        lvText = CallByName(lvEditor, LookupText(17594), CallType.Get)
                        lvRow = _currentFundingSource.SelectList(Me, sender, eLoaiNguonLuc.HopDong, _contractTable2,
                                                                 LookupText(21510) & lvPrefix & LookupText(21526) & lvPrefix & LookupText(10810),
                                                                 LookupText(12306), lvText, "", "")
                        CallByName(lvEditor, LookupText(17594), CallType.Let, lvText)

                        If lvRow Is Nothing Then
                            e.Cancel = True
                        End If
                    End If

                ' Partner of the case above: only its own flag or non-empty text triggers the
                ' lookup.
                Case lvPrefix & LookupText(10824)
                    If CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get) <> "" OrElse
                       CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, CallByName(sender, LookupText(18924), CallType.Get), lvPrefix & LookupText(10824)), 0)) Then
                        lvEditor = CallByName(sender, LookupText(12276), CallType.Get)
                        lvText = CallByName(lvEditor, LookupText(17594), CallType.Get)
                        lvRow = _currentFundingSource.SelectList(Me, sender, eLoaiNguonLuc.HopDong, _contractTable2,
                                                                 LookupText(21510) & lvPrefix & LookupText(21554) & lvPrefix & LookupText(10840),
                                                                 LookupText(12306), lvText, "", "")
                        CallByName(lvEditor, LookupText(17594), CallType.Let, lvText)

                        If lvRow Is Nothing Then
                            e.Cancel = True
                        End If
                    End If

                ' Expense item pair: both columns look up in _itemCategoryTable with
                ' LookupText(414) as the key argument and differ only in the filter tail.
                Case lvPrefix & LookupText(414)
                    If CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get) <> "" OrElse
                       CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, CallByName(sender, LookupText(18924), CallType.Get), lvPrefix & LookupText(414)), 0)) OrElse
                       CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, CallByName(sender, LookupText(18924), CallType.Get), lvPrefix & LookupText(10870)), 0)) Then
                        lvEditor = CallByName(sender, LookupText(12276), CallType.Get)
                        lvText = CallByName(lvEditor, LookupText(17594), CallType.Get)
                        lvRow = _currentExpenseItem.SelectList(Me, sender, _itemCategoryTable,
                                                               LookupText(21584) & lvPrefix & LookupText(21600) & lvPrefix & LookupText(10856),
                                                               LookupText(414), lvText)
                        CallByName(lvEditor, LookupText(17594), CallType.Let, lvText)

                        If lvRow Is Nothing Then
                            e.Cancel = True
                        End If
                    End If

                ' This column checks only its own flag, like the earlier partner columns.
                Case lvPrefix & LookupText(10870)
                    If CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get) <> "" OrElse
                       CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, CallByName(sender, LookupText(18924), CallType.Get), lvPrefix & LookupText(10870)), 0)) Then
                        lvEditor = CallByName(sender, LookupText(12276), CallType.Get)
                        lvText = CallByName(lvEditor, LookupText(17594), CallType.Get)
                        lvRow = _currentExpenseItem.SelectList(Me, sender, _itemCategoryTable,
                                                               LookupText(21584) & lvPrefix & LookupText(21628) & lvPrefix & LookupText(10886),
                                                               LookupText(414), lvText)
                        CallByName(lvEditor, LookupText(17594), CallType.Let, lvText)

                        If lvRow Is Nothing Then
                            e.Cancel = True
                        End If
                    End If

                ' Project pair: both columns look up in _taskTable through _currentProject with
                ' LookupText(540) as the key argument.
                Case lvPrefix & LookupText(540)
                    If CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get) <> "" OrElse
                       CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, CallByName(sender, LookupText(18924), CallType.Get), lvPrefix & LookupText(540)), 0)) OrElse
                       CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, CallByName(sender, LookupText(18924), CallType.Get), lvPrefix & LookupText(10916)), 0)) Then
                        lvEditor = CallByName(sender, LookupText(12276), CallType.Get)
                        lvText = CallByName(lvEditor, LookupText(17594), CallType.Get)
                        lvRow = _currentProject.SelectList(Me, sender, _taskTable,
                                                           LookupText(21658) & lvPrefix & LookupText(21674) & lvPrefix & LookupText(10902),
                                                           LookupText(540), lvText)
                        CallByName(lvEditor, LookupText(17594), CallType.Let, lvText)

                        If lvRow Is Nothing Then
                            e.Cancel = True
                        End If
                    End If

                ' Last partner column. Like the others, it skips the lookup when the editor is
                ' empty and the flag is not set.
                Case lvPrefix & LookupText(10916)
                    If CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get) <> "" OrElse
                       CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, CallByName(sender, LookupText(18924), CallType.Get), lvPrefix & LookupText(10916)), 0)) Then
                        lvEditor = CallByName(sender, LookupText(12276), CallType.Get)
                        lvText = CallByName(lvEditor, LookupText(17594), CallType.Get)
                        lvRow = _currentProject.SelectList(Me, sender, _taskTable,
                                                           LookupText(21658) & lvPrefix & LookupText(21702) & lvPrefix & LookupText(10932),
                                                           LookupText(540), lvText)
                        CallByName(lvEditor, LookupText(17594), CallType.Let, lvText)

                        If lvRow Is Nothing Then
                            e.Cancel = True
                        End If
                    End If
            End Select

        Catch ex As Exception
            ' Any exception, including a failed late-bound call, is shown as a notification.
            ' e.Cancel is not set here, so the handler does not reject an edit that reaches this
            ' point.
            ShowNotification(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub

#End Region
End Class
