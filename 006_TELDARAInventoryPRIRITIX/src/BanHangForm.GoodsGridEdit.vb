' Reacts to a finished cell edit in a line-item grid of the sales form. The key of the edited
' column decides which cells of the same row are cleared, recomputed, looked up or remembered. The
' grid is reached mostly by late binding (CallByName), with property and column names fetched
' through GetResourceString, and most column keys carry a per-grid prefix read from the grid
' itself. Code columns paired with id columns are zeroed when blanked and otherwise saved through
' SetDefaultSetting, numeric columns run chains of row helpers in a fixed order, and the item
' column may open a stock selection form and copy the chosen row in. After the dispatch, a
' description cell may be filled, the binding edit is ended and totalPhatSinh runs, and any
' exception is shown as a message.
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Dictionary
Imports TELDARA.Extensions
Imports TELDARA.Report.Common

Partial Public Class BanHangForm
    Inherits FormBase16

    ''' <summary>
    ''' Works on sender only through late binding and its default indexer, so it can be attached to
    ''' any grid that exposes the resource-named properties and a (row, column-key) indexer. It also
    ''' relies on form state such as _voucher, _goodsIssue, _fundSource and _currentRowIndex being
    ''' set up before edits arrive.
    ''' </summary>
    Private Sub HandleGridRowChange(ByVal sender As Object, ByVal e As RowColEventArgs)
        ' The double negation means the handler body runs only when GetActionState(Me) is 21 or
        ' 31. For every other state the edit is ignored.
        If Not (GetActionState(Me) <> 21 And GetActionState(Me) <> 31) Then
            Try
                ' Walks a three-step property chain through CallByName. It starts from the column
                ' object that sender returns for e.Col, and the final string is the key that the
                ' Select Case below dispatches on.
                Dim strSender As String = CStr(CallByName(CallByName(CallByName(sender, GetResourceString(10324), CallType.Get, e.Col), GetResourceString(10302), CallType.Get), GetResourceString(18784), CallType.Get))
                ' The prefix is glued in front of every dependent column key in the cases below,
                ' so the same handler can address prefixed column sets. GetDataValue is called
                ' with an empty-string default.
                Dim strPrefix As String = CStr(GetDataValue(CallByName(sender, GetResourceString(10314), CallType.Get), ""))
                Select Case strSender
                    '------------------------------------------------------------------------------------------
                    Case GetResourceString(146)
                        If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                            sender(e.Row, strPrefix & GetResourceString(10764)) = 0
                            sender(e.Row, strPrefix & GetResourceString(10748)) = ""
                        End If

                    ' A pattern repeated by most code columns below. An empty edited cell zeroes
                    ' the paired id column. Otherwise both the code and its id are stored through
                    ' SetDefaultSetting, under keys made from a grid property plus the prefix plus
                    ' the column key, with the id read through GetDataValue with a default of 0.
                    Case GetResourceString(290)
                        If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                            sender(e.Row, strPrefix & GetResourceString(10810)) = 0
                        Else
                            SetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & strPrefix & GetResourceString(290)), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                            SetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & strPrefix & GetResourceString(10810)), GetDataValue(sender(e.Row, strPrefix & GetResourceString(10810)), 0))
                        End If

                    ' Same pattern, but blanking also clears this column itself and one more text
                    ' column, so the whole code, id and extra-text group is left consistent.
                    Case GetResourceString(414)
                        If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                            sender(e.Row, strPrefix & GetResourceString(10856)) = 0
                            sender(e.Row, strPrefix & GetResourceString(414)) = ""
                            sender(e.Row, strPrefix & GetResourceString(18838)) = ""
                        Else
                            SetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & strPrefix & GetResourceString(414)), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                            SetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & strPrefix & GetResourceString(10856)), GetDataValue(sender(e.Row, strPrefix & GetResourceString(10856)), 0))
                        End If

                    ' Blanking clears the code and zeroes its id. A non-empty code is saved
                    ' together with its id as defaults.
                    Case GetResourceString(540)
                        If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                            sender(e.Row, strPrefix & GetResourceString(10902)) = 0
                            sender(e.Row, strPrefix & GetResourceString(540)) = ""
                        Else
                            SetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & strPrefix & GetResourceString(540)), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                            SetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & strPrefix & GetResourceString(10902)), GetDataValue(sender(e.Row, strPrefix & GetResourceString(10902)), 0))
                        End If

                    ' Same clear-or-remember pattern, paired with a different id column.
                    Case GetResourceString(662)
                        If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                            sender(e.Row, strPrefix & GetResourceString(2828)) = 0
                            sender(e.Row, strPrefix & GetResourceString(662)) = ""
                        Else
                            SetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & strPrefix & GetResourceString(662)), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                            SetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & strPrefix & GetResourceString(2828)), GetDataValue(sender(e.Row, strPrefix & GetResourceString(2828)), 0))
                        End If

                    ' fillDefaultValue runs after either branch, so the row's default-filled cells
                    ' are refreshed whether the code was cleared or set.
                    Case GetResourceString(10364)
                        If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                            sender(e.Row, strPrefix & GetResourceString(10572)) = 0
                        Else
                            SetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & strPrefix & GetResourceString(10364)), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                            SetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & strPrefix & GetResourceString(10572)), GetDataValue(sender(e.Row, strPrefix & GetResourceString(10572)), 0))
                        End If
                        fillDefaultValue(sender, e.Row)

                    ' Same as the previous case, for the other column of this pair, again ending
                    ' with fillDefaultValue.
                    Case GetResourceString(10384)
                        If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                            sender(e.Row, strPrefix & GetResourceString(10614)) = 0
                        Else
                            SetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & strPrefix & GetResourceString(10384)), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                            SetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & strPrefix & GetResourceString(10614)), GetDataValue(sender(e.Row, strPrefix & GetResourceString(10614)), 0))
                        End If
                        fillDefaultValue(sender, e.Row)

                    ' After the code is cleared or saved, SetRowTka is handed both keys of the
                    ' pair (10404 and 10426), not only the edited one. The row is then set up for
                    ' the pair as a whole, then RemoveTkaCache and fillDefaultValue run in that
                    ' order. The same keys, flags and order appear in the next case.
                    Case GetResourceString(10404)
                        If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                            sender(e.Row, strPrefix & GetResourceString(10654)) = 0
                        Else
                            SetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & strPrefix & GetResourceString(10404)), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                            SetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & strPrefix & GetResourceString(10654)), GetDataValue(sender(e.Row, strPrefix & GetResourceString(10654)), 0))
                        End If
                        SetRowTka(sender, e.Row, AccountTable, GetResourceString(10404), GetResourceString(10426), strPrefix, IsCheckBoxChecked(GetShowAccountCheckBox(Me)), _allowAdd, _allowDelete2, _allowDelete, _allowExport2, _allowExport, _allowFilter, _allowRefresh)
                        RemoveTkaCache(sender, e.Row, strPrefix)
                        fillDefaultValue(sender, e.Row)

                    ' Mirror of the previous case for the other key of the pair. The SetRowTka,
                    ' RemoveTkaCache and fillDefaultValue sequence is identical, so editing either
                    ' side leaves the row in the same state.
                    Case GetResourceString(10426)
                        If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                            sender(e.Row, strPrefix & GetResourceString(10700)) = 0
                        Else
                            SetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & strPrefix & GetResourceString(10426)), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                            SetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & strPrefix & GetResourceString(10700)), GetDataValue(sender(e.Row, strPrefix & GetResourceString(10700)), 0))
                        End If
                        SetRowTka(sender, e.Row, AccountTable, GetResourceString(10404), GetResourceString(10426), strPrefix, IsCheckBoxChecked(GetShowAccountCheckBox(Me)), _allowAdd, _allowDelete2, _allowDelete, _allowExport2, _allowExport, _allowFilter, _allowRefresh)
                        RemoveTkaCache(sender, e.Row, strPrefix)
                        fillDefaultValue(sender, e.Row)

                    ' Plain clear-or-remember case. Blanking zeroes only the id column and leaves
                    ' the code text as typed.
                    Case GetResourceString(10778)
                        If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                            sender(e.Row, strPrefix & GetResourceString(10794)) = 0
                        Else
                            SetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & strPrefix & GetResourceString(10778)), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                            SetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & strPrefix & GetResourceString(10794)), GetDataValue(sender(e.Row, strPrefix & GetResourceString(10794)), 0))
                        End If

                    ' Plain clear-or-remember case with its own id column.
                    Case GetResourceString(10824)
                        If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                            sender(e.Row, strPrefix & GetResourceString(10840)) = 0
                        Else
                            SetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & strPrefix & GetResourceString(10824)), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                            SetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & strPrefix & GetResourceString(10840)), GetDataValue(sender(e.Row, strPrefix & GetResourceString(10840)), 0))
                        End If

                    ' Blanking zeroes the id and also writes an empty string back into the code
                    ' column. A non-empty code is saved with its id.
                    Case GetResourceString(10870)
                        If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                            sender(e.Row, strPrefix & GetResourceString(10886)) = 0
                            sender(e.Row, strPrefix & GetResourceString(10870)) = ""
                        Else
                            SetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & strPrefix & GetResourceString(10870)), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                            SetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & strPrefix & GetResourceString(10886)), GetDataValue(sender(e.Row, strPrefix & GetResourceString(10886)), 0))
                        End If

                    ' Same as the previous case, for another code and id pair.
                    Case GetResourceString(10916)
                        If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                            sender(e.Row, strPrefix & GetResourceString(10932)) = 0
                            sender(e.Row, strPrefix & GetResourceString(10916)) = ""
                        Else
                            SetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & strPrefix & GetResourceString(10916)), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                            SetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & strPrefix & GetResourceString(10932)), GetDataValue(sender(e.Row, strPrefix & GetResourceString(10932)), 0))
                        End If

                    ' Editing this column refreshes both pricing chains. The four helpers work on
                    ' the same row in sequence, so each one sees the cells left by the helper
                    ' before it. Reordering them would change which values feed the later steps.
                    Case GetResourceString(11466)
                        GIA_vs_SO_LUONG___TIEN(sender, e.Row)
                        GIA2_vs_SO_LUONG___TIEN2(sender, e.Row)
                        PTR_CK___TIEN_CK(sender, e.Row)
                        TIEN_CK___TIEN2(sender, e.Row)

                    ' A three-step chain run in sequence on the row, each step reading the row as
                    ' the earlier steps left it.
                    Case GetResourceString(11678)
                        TIEN_NT___GIA_NT(sender, e.Row)
                        TIEN_NT___TIEN(sender, e.Row)
                        TIEN___GIA(sender, e.Row)

                    ' Only the second chain is rerun here; the first pricing chain is not touched
                    ' by this column.
                    Case GetResourceString(11822)
                        GIA2_vs_SO_LUONG___TIEN2(sender, e.Row)
                        PTR_CK___TIEN_CK(sender, e.Row)
                        TIEN_CK___TIEN2(sender, e.Row)

                    ' Ends with SubTotal___TIEN_HD, so the per-row total is refreshed after the
                    ' other three helpers have updated the row.
                    Case GetResourceString(11834)
                        GIA2_NT___TIEN2_NT(sender, e.Row)
                        TIEN2_NT___TIEN2(sender, e.Row)
                        TIEN2___GIA2(sender, e.Row)
                        SubTotal___TIEN_HD(sender, e.Row)

                    ' Shorter chain for this column, again finishing with SubTotal___TIEN_HD.
                    Case GetResourceString(11852)
                        TIEN2___GIA2(sender, e.Row)
                        SubTotal___TIEN_HD(sender, e.Row)

                    ' The three helpers run in this order, so SubTotal___TIEN_HD works from the
                    ' values written by the first two.
                    Case GetResourceString(11866)
                        TIEN2_NT___GIA2_NT(sender, e.Row)
                        TIEN2_NT___TIEN2(sender, e.Row)
                        SubTotal___TIEN_HD(sender, e.Row)

                    ' Single recomputation for this column.
                    Case GetResourceString(11886)
                        GIA_vs_SO_LUONG___TIEN(sender, e.Row)

                    ' Two-step chain, where the second helper runs on the row as updated by the
                    ' first.
                    Case GetResourceString(11896)
                        GIA_NT___TIEN_NT(sender, e.Row)
                        TIEN_NT___TIEN(sender, e.Row)

                    ' Single recomputation for this column.
                    Case GetResourceString(11912)
                        TIEN___GIA(sender, e.Row)

                    ' TIEN2___GIA2 runs after TIEN_HD___TIEN2, so it reads the value the first
                    ' call wrote.
                    Case GetResourceString(11924)
                        TIEN_HD___TIEN2(sender, e.Row)
                        TIEN2___GIA2(sender, e.Row)

                    ' Three-step chain started from this column, ending in TIEN2___GIA2.
                    Case GetResourceString(11942)
                        PTR_CK___TIEN_CK(sender, e.Row)
                        TIEN_CK___TIEN2(sender, e.Row)
                        TIEN2___GIA2(sender, e.Row)

                    ' Starts from the opposite direction of the previous case (TIEN_CK___PTR_CK
                    ' instead of PTR_CK___TIEN_CK), then follows the same two steps.
                    Case GetResourceString(11958)
                        TIEN_CK___PTR_CK(sender, e.Row)
                        TIEN_CK___TIEN2(sender, e.Row)
                        TIEN2___GIA2(sender, e.Row)

                    ' Blanking this column zeroes its related id. A non-empty value triggers
                    ' nothing here.
                    Case GetResourceString(11976)
                        If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                            sender(e.Row, strPrefix & GetResourceString(18824)) = 0
                        End If

                    ' Two-step chain, with TIEN2___GIA2 running on the value produced by
                    ' TIEN_PHI___TIEN2.
                    Case GetResourceString(12036)
                        TIEN_PHI___TIEN2(sender, e.Row)
                        TIEN2___GIA2(sender, e.Row)

                    ' Blanking only zeroes the related id. Non-empty values are not remembered.
                    Case GetResourceString(12112)
                        If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                            sender(e.Row, strPrefix & GetResourceString(13128)) = 0
                        End If

                    ' Item column. Blanking zeroes the item id and a second id. Otherwise the row
                    ' may be filled from a stock selection, unit handling and defaults are
                    ' applied, and a follow-up lookup is chosen by the item's type flags.
                    Case GetResourceString(12306)
                        If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                            sender(e.Row, strPrefix & GetResourceString(10130)) = 0
                            sender(e.Row, strPrefix & GetResourceString(18802)) = 0
                        Else
                            ' The item id is read from the grid before any selection, so the unit
                            ' handling further down uses this value even when a selection later
                            ' writes a new id into the row.
                            Dim intItemId As Integer = DbHelper.GetValue(Of Integer)(sender(e.Row, strPrefix & GetResourceString(10130)), 0)
                            ' The stock selection form is used only when
                            ' GetPricingMethod(_voucher) returns 5. Other pricing methods skip
                            ' straight to the unit and default handling.
                            If GetPricingMethod(_voucher) = 5 Then
                                Dim dtmVoucherDate As DateTime = NGAY_CT
                                Dim intStoreId As Integer = DbHelper.GetValue(Of Integer)(sender(e.Row, strPrefix & GetResourceString(13128)), 0)
                                Dim intOption As Integer = 0
                                Dim intResourceType As Integer = BIT_LOAI_NL
                                Dim intRowIndex As Integer = _currentRowIndex
                                ' Passes the voucher date, the row's store id, BIT_LOAI_NL, the
                                ' item id, option 0 and _currentRowIndex. Only the first returned
                                ' row is used.
                                Dim arrRows As DataRow() = ShowStockItemSelectionForm(dtmVoucherDate, intStoreId, intResourceType, intItemId, intOption, intRowIndex, True)
                                If arrRows.Length > 0 Then
                                    Dim rowSelected As DataRow = arrRows(0)
                                    sender(e.Row, strPrefix & GetResourceString(18824)) = DbHelper.GetValue(Of Integer)(rowSelected(GetResourceString(18824)), 0)
                                    sender(e.Row, strPrefix & GetResourceString(11976)) = rowSelected(GetResourceString(11976))
                                    sender(e.Row, strPrefix & GetResourceString(11990)) = rowSelected(GetResourceString(11990))
                                    sender(e.Row, strPrefix & GetResourceString(13128)) = DbHelper.GetValue(Of Integer)(rowSelected(GetResourceString(13128)), 0)
                                    sender(e.Row, strPrefix & GetResourceString(10130)) = DbHelper.GetValue(Of Integer)(rowSelected(GetResourceString(10130)), 0)
                                    sender(e.Row, strPrefix & GetResourceString(12306)) = rowSelected(GetResourceString(12306))
                                    sender(e.Row, strPrefix & GetResourceString(18768)) = rowSelected(GetResourceString(18768))
                                    sender(e.Row, strPrefix & GetResourceString(12566)) = rowSelected(GetResourceString(12566))
                                    sender(e.Row, strPrefix & GetResourceString(11466)) = DbHelper.GetValue(Of Double)(rowSelected(GetResourceString(11466)), 0.0)
                                    ' The selected quantity-like value is copied into 13144 before
                                    ' it can be replaced by 1. The zero is kept there while 11466
                                    ' is forced non-zero for the divisions below.
                                    sender(e.Row, strPrefix & GetResourceString(13144)) = sender(e.Row, strPrefix & GetResourceString(11466))
                                    ' Guards the two divisions that follow. A selected value of 0
                                    ' becomes 1, so 11886 simply equals 11912, for example 1000 /
                                    ' 1 = 1000.
                                    If DbHelper.GetValue(Of Double)(sender(e.Row, strPrefix & GetResourceString(11466)), 0.0) = 0.0 Then
                                        sender(e.Row, strPrefix & GetResourceString(11466)) = 1
                                    End If
                                    sender(e.Row, strPrefix & GetResourceString(11912)) = DbHelper.GetValue(Of Double)(rowSelected(GetResourceString(11912)), 0.0)
                                    sender(e.Row, strPrefix & GetResourceString(11678)) = DbHelper.GetValue(Of Double)(rowSelected(GetResourceString(11678)), 0.0)
                                    ' Unit values are derived by division and then rounded with
                                    ' Math.Round on Decimal, which rounds halves to even. For
                                    ' example, 11912 = 1000 with 11466 = 3 gives 333.33, which
                                    ' becomes 333, and 11678 = 50 gives 16.67, which becomes 17.
                                    sender(e.Row, strPrefix & GetResourceString(11886)) = Math.Round(CDec(sender(e.Row, strPrefix & GetResourceString(11912)) / sender(e.Row, strPrefix & GetResourceString(11466))))
                                    sender(e.Row, strPrefix & GetResourceString(11896)) = Math.Round(CDec(sender(e.Row, strPrefix & GetResourceString(11678)) / sender(e.Row, strPrefix & GetResourceString(11466))))
                                    ' Fills 14010 from GetPsId(_goodsIssue) only when the row has
                                    ' no value there yet, so an existing id is never overwritten.
                                    If DbHelper.GetValue(Of Integer)(sender(e.Row, strPrefix & GetResourceString(14010)), 0) = 0 Then
                                        sender(e.Row, strPrefix & GetResourceString(14010)) = GetPsId(_goodsIssue)
                                    End If
                                    ' Each of the four account pairs is filled from the voucher's
                                    ' defaults only when its tab flag is on and the row's id is
                                    ' still 0. The id and its code are written together so they
                                    ' stay matched.
                                    If GetDk1Tab(_voucher) And DbHelper.GetValue(Of Integer)(sender(e.Row, strPrefix & GetResourceString(10572)), 0) = 0 Then
                                        sender(e.Row, strPrefix & GetResourceString(10572)) = GetDk1IdTkNo(_voucher)
                                        sender(e.Row, strPrefix & GetResourceString(10364)) = GetDk1MaTkNo(_voucher)
                                    End If
                                    If GetDk1Tab(_voucher) And DbHelper.GetValue(Of Integer)(sender(e.Row, strPrefix & GetResourceString(10614)), 0) = 0 Then
                                        sender(e.Row, strPrefix & GetResourceString(10614)) = GetDk1IdTkCo(_voucher)
                                        sender(e.Row, strPrefix & GetResourceString(10384)) = GetDk1MaTkCo(_voucher)
                                    End If
                                    If GetDk2Tab(_voucher) And DbHelper.GetValue(Of Integer)(sender(e.Row, strPrefix & GetResourceString(10654)), 0) = 0 Then
                                        sender(e.Row, strPrefix & GetResourceString(10654)) = GetDk2IdTkNo(_voucher)
                                        sender(e.Row, strPrefix & GetResourceString(10404)) = GetDk2MaTkNo(_voucher)
                                    End If
                                    If GetDk2Tab(_voucher) And DbHelper.GetValue(Of Integer)(sender(e.Row, strPrefix & GetResourceString(10700)), 0) = 0 Then
                                        sender(e.Row, strPrefix & GetResourceString(10700)) = GetDk2IdTkCo(_voucher)
                                        sender(e.Row, strPrefix & GetResourceString(10426)) = GetDk2MaTkCo(_voucher)
                                    End If
                                    ' With the second tab enabled, the second set of columns is
                                    ' seeded from the first: 11912 to 11852, 11886 to 11822 and
                                    ' 11896 to 11834.
                                    If GetDk2Tab(_voucher) Then
                                        sender(e.Row, strPrefix & GetResourceString(11852)) = sender(e.Row, strPrefix & GetResourceString(11912))
                                        sender(e.Row, strPrefix & GetResourceString(11866)) = sender(e.Row, strPrefix & GetResourceString(11866))
                                        sender(e.Row, strPrefix & GetResourceString(11822)) = sender(e.Row, strPrefix & GetResourceString(11886))
                                        sender(e.Row, strPrefix & GetResourceString(11834)) = sender(e.Row, strPrefix & GetResourceString(11896))
                                    End If
                                Else
                                    ' No row was chosen in the selection form, so the lot-like id
                                    ' and its text are cleared rather than left from a previous
                                    ' pick.
                                    sender(e.Row, strPrefix & GetResourceString(18824)) = 0
                                    sender(e.Row, strPrefix & GetResourceString(11976)) = String.Empty
                                End If
                            End If
                            ' In debit mode the unit column is styled by SetUnitStyle first, then
                            ' receives the unit id taken from 12566 (0 if absent), and 12624 is
                            ' set to 1.
                            If _isDebitMode Then
                                Dim intUnitId As Integer = CInt(GetDataValue(sender(e.Row, strPrefix & GetResourceString(12566)), 0))
                                SetUnitStyle(_fundSource, intItemId, intUnitId, CType(sender, C1FlexGrid), e.Row, strPrefix & GetResourceString(13160))
                                sender(e.Row, strPrefix & GetResourceString(13160)) = intUnitId
                                sender(e.Row, strPrefix & GetResourceString(12624)) = 1
                            End If
                            ' Defaults are filled before the item lookup, so both
                            ' Get___GIAVON_TONKHO and setupDichVu see a row that already has its
                            ' defaults.
                            fillDefaultValue(sender, e.Row)
                            ' Fetches the item's data row through a grid property keyed by the row
                            ' and the prefixed item column. The result may be Nothing.
                            Dim rowItem As DataRow = CallByName(sender, GetResourceString(10722), CallType.Get, e.Row, strPrefix & GetResourceString(10130))
                            ' OrElse keeps rowItem from being indexed when it is Nothing. The
                            ' setupDichVu branch is taken only when a row exists and its flag
                            ' value masked with eLoaiNguonLuc.DICH_VU equals exactly 64.
                            If rowItem Is Nothing OrElse CInt(GetDataValue(rowItem(GetResourceString(16846)), 0) And eLoaiNguonLuc.DICH_VU) <> 64 Then
                                Get___GIAVON_TONKHO(e.Row, strSender)
                            Else
                                setupDichVu(e.Row, strSender)
                            End If
                        End If

                    ' Both keys share this handler. The conversion to the base unit runs first, so
                    ' the four recomputations that follow work on the converted values.
                    Case GetResourceString(12582), GetResourceString(13160)
                        ConvertToBaseUnit(_fundSource, sender, e.Row)
                        GIA_QD_vs_SO_LUONG_QD___TIEN2(sender, e.Row)
                        TIEN2___GIA2(sender, e.Row)
                        GIA_vs_SO_LUONG___TIEN(sender, e.Row)
                        TIEN___GIA(sender, e.Row)

                    ' Same recomputation as the previous case, but without ConvertToBaseUnit.
                    Case GetResourceString(12608)
                        GIA_QD_vs_SO_LUONG_QD___TIEN2(sender, e.Row)
                        TIEN2___GIA2(sender, e.Row)
                        GIA_vs_SO_LUONG___TIEN(sender, e.Row)
                        TIEN___GIA(sender, e.Row)

                    ' Any other column is remembered as a default only when IsDataEmpty reports a
                    ' value. Blank edits leave the stored default unchanged.
                    Case Else
                        If Not IsDataEmpty(CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col)) Then
                            SetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & strPrefix & strSender), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                        End If
                End Select

                ' Runs after any case. It applies only when the voucher's CustomConfig entry 18854
                ' is 0 (or missing), the edited column is not column 10948 itself, and the 10948
                ' cell is empty. That cell is on the row given by grid property 18924 rather than
                ' e.Row, and 10948 is used without strPrefix.
                If CType(CType(_voucher, LoaiChungTuClass).CustomConfig, Dictionary(Of String, Object)).TryGet(Of Integer)(GetResourceString(18854), 0) = 0 AndAlso e.Col <> CallByName(CallByName(sender, GetResourceString(10324), CallType.Get, GetResourceString(10948)), GetResourceString(18910), CallType.Get) AndAlso sender(CallByName(sender, GetResourceString(18924), CallType.Get), GetResourceString(10948)).ToString() = "" Then
                    ' Copies the form's description text into the empty cell. If that text is
                    ' empty, the cell is set to an empty string.
                    If GetTextBoxText2(GetDescription(Me)) <> "" And sender(CallByName(sender, GetResourceString(18924), CallType.Get), GetResourceString(10948)).ToString() = "" Then
                        sender(CallByName(sender, GetResourceString(18924), CallType.Get), GetResourceString(10948)) = GetTextBoxText2(GetDescription(Me))
                    Else
                        sender(CallByName(sender, GetResourceString(18924), CallType.Get), GetResourceString(10948)) = ""
                    End If
                End If
                ' Ends the pending edit on GoodsDetailTable's binding before totalPhatSinh runs,
                ' so the row changes made above are pushed to the bound data first.
                Me.BindingContext(GoodsDetailTable).EndCurrentEdit()
                totalPhatSinh()

            Catch ex As Exception
                ' Every exception from the dispatch is shown as an informational message and
                ' swallowed, so the grid event returns normally and no later steps run for this
                ' edit.
                ShowMessage(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            End Try
        End If
    End Sub

End Class
