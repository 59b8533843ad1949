' Handles a cell edit in a grid by reading the edited column's name through late-bound CallByName
' calls on the sender and branching on it. Some branches derive an amount cell in the same row,
' from a rate times either another cell or the form's unit price, rounded with RoundAmount, and
' then call totalPhatSinh. Code-like columns zero a paired companion cell when cleared, and when
' filled they store both values through SetDefaultSetting under a key of grid name, prefix and
' column name. Several branches, and a final check on the row, run fillDefaultValue, SetRowTka and
' RemoveTkaCache in that order. No column name is a literal: each comes from GetResourceString.
Imports TELDARA.CoreLib

Partial Public Class BanHangForm

    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' sender is typed Object, so every cell read and write goes through its default indexer or
    ''' CallByName and is resolved only at run time; a sender without those members fails when the
    ''' edit fires.
    ''' </summary>
    Private Sub ValidateGridCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)

        Dim gridName As String
        Dim colPrefix As String
        Dim columnName As String
        Dim dr As DataRow

        ' Read once here and used as the first part of every SetDefaultSetting key below.
        gridName = CStr(CallByName(sender, GetResourceString(10302), CallType.Get))
        ' GetDataValue turns a missing prefix into an empty string, so the concatenations below
        ' then use the bare column names.
        colPrefix = CStr(GetDataValue(CallByName(sender, GetResourceString(10314), CallType.Get), ""))
        ' Three chained late-bound gets: a member of sender indexed by e.Col, then two properties
        ' on the result, ending in the text that the Case labels are compared against.
        columnName = CStr(CallByName(CallByName(CallByName(sender, GetResourceString(10324), CallType.Get, e.Col), GetResourceString(10302), CallType.Get), GetResourceString(18784), CallType.Get))

        ' Labels are evaluated at run time, and only the first matching Case runs. The first six
        ' labels use bare names while their bodies address cells with colPrefix prepended; the two
        ' agree when colPrefix is empty.
        Select Case columnName
            Case GetResourceString(11146)
                ' This only warns. The edited date is kept even when it is later than the voucher
                ' date. An empty cell is skipped; otherwise both values must convert with CDate.
                If Not IsDataEmpty(sender(e.Row, e.Col)) AndAlso CDate(sender(e.Row, e.Col)) > CDate(GetTextValue(GetVoucherDate(Me))) Then
                    ' Only an OK button is offered and the result is not read, so the edit always
                    ' continues.
                    ShowMessage(GetResourceString(20574), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                End If

            Case GetResourceString(10990)
                ' The emptiness test uses a late-bound getter taking the row and a column name,
                ' and its result is compared as a string.
                If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, colPrefix & GetResourceString(10990)) = "" Then
                    ' The companion cell is reset only when this column lookup returns more than
                    ' zero.
                    If CallByName(CallByName(sender, GetResourceString(10324), CallType.Get), GetResourceString(10448), CallType.Get, colPrefix & GetResourceString(11016)) > 0 Then
                        sender(e.Row, colPrefix & GetResourceString(11016)) = 0
                    End If
                Else
                    ' Looks up the entered code in m_dtNVAT. If no row is found, the rate cell
                    ' keeps its previous value, but the amount below is still recomputed from it.
                    dr = GetDbRowInfo(GetResourceString(11042), GetResourceString(10990), sender(e.Row, colPrefix & GetResourceString(10990)).ToString(), "", m_dtNVAT)
                    If dr IsNot Nothing Then
                        sender(e.Row, colPrefix & GetResourceString(11068)) = GetDataValue(dr(GetResourceString(11086)), Decimal.Zero)
                    End If
                    ' Null cells count as 0. Example: 2,000,000 in the base cell with a rate of 10
                    ' gives 2,000,000 * 10 / 100 = 200,000 before RoundAmount.
                    sender(e.Row, colPrefix & GetResourceString(11100)) = RoundAmount(CDec((GetDataValue(sender(e.Row, colPrefix & GetResourceString(11120)), 0) * GetDataValue(sender(e.Row, colPrefix & GetResourceString(11068)), 0)) / 100))
                End If

            Case GetResourceString(11120)
                If Not IsDataEmpty(sender(e.Row, colPrefix & GetResourceString(11120))) Then
                    ' fillDefaultValue runs before SetRowTka, and RemoveTkaCache runs last; the
                    ' same order is repeated in the later branches and at the end of the method.
                    fillDefaultValue(sender, e.Row)
                    SetRowTka(sender, e.Row, AccountTable, GetResourceString(10364), GetResourceString(10384), colPrefix, IsCheckBoxChecked(GetShowAccountCheckBox(Me)), _allowAdd, _allowDelete2, _allowDelete, _allowExport2, _allowExport, _allowFilter, _allowRefresh)
                    RemoveTkaCache(sender, e.Row, colPrefix)
                End If

            Case GetResourceString(11068)
                ' The rate must be non-null and positive; otherwise the Else branch zeroes both
                ' derived cells.
                If Not IsDBNull(sender(e.Row, colPrefix & GetResourceString(11068))) AndAlso sender(e.Row, colPrefix & GetResourceString(11068)) > 0 Then
                    ' And does not short-circuit, so both sides are evaluated. When that cell is
                    ' positive but the form has no non-zero unit price, the amount is zeroed and
                    ' focus moves to the price. Exit Sub also skips totalPhatSinh and the row
                    ' check at the end of the method.
                    If (Not IsDBNull(sender(e.Row, colPrefix & GetResourceString(12754))) AndAlso sender(e.Row, colPrefix & GetResourceString(12754)) > 0) And (IsTextValueNull(GetUnitPrice(Me)) OrElse GetTextValue(GetUnitPrice(Me)) = 0) Then
                        sender(e.Row, colPrefix & GetResourceString(11100)) = 0
                        ShowAlert(GetResourceString(20686), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                        FocusControl(GetUnitPrice(Me))
                        Exit Sub
                    End If

                    ' Nulls are written as 0 so that the <> 0 comparisons below never operate on
                    ' DBNull.
                    If IsDBNull(sender(e.Row, colPrefix & GetResourceString(12754))) Then
                        sender(e.Row, colPrefix & GetResourceString(12754)) = 0
                    End If
                    If IsDBNull(sender(e.Row, colPrefix & GetResourceString(11120))) Then
                        sender(e.Row, colPrefix & GetResourceString(11120)) = 0
                    End If

                    ' This cell takes priority over the base cell. Example: 5 with a rate of 10
                    ' stores 0.5, and with a unit price of 400,000 the amount becomes 200,000. If
                    ' both cells are 0, the amount is left unchanged.
                    If sender(e.Row, colPrefix & GetResourceString(12754)) <> 0 Then
                        sender(e.Row, colPrefix & GetResourceString(12786)) = (sender(e.Row, colPrefix & GetResourceString(12754)) * sender(e.Row, colPrefix & GetResourceString(11068))) / 100
                        sender(e.Row, colPrefix & GetResourceString(11100)) = RoundAmount(CDec(sender(e.Row, colPrefix & GetResourceString(12786)) * GetTextValue(GetUnitPrice(Me))))
                    ElseIf sender(e.Row, colPrefix & GetResourceString(11120)) <> 0 Then
                        ' Example: a base of 1,000,000 with a rate of 8 gives 80,000 after
                        ' rounding.
                        sender(e.Row, colPrefix & GetResourceString(11100)) = RoundAmount(CDec((sender(e.Row, colPrefix & GetResourceString(11120)) * sender(e.Row, colPrefix & GetResourceString(11068))) / 100))
                    End If
                Else
                    sender(e.Row, colPrefix & GetResourceString(12786)) = 0
                    sender(e.Row, colPrefix & GetResourceString(11100)) = 0
                End If
                ' Totals are refreshed in both arms, including after the amounts are zeroed.
                totalPhatSinh()

            Case GetResourceString(11100)
                ' A cleared amount is stored as 0 rather than DBNull before the totals are
                ' recomputed.
                If IsDBNull(sender(e.Row, colPrefix & GetResourceString(11100))) Then
                    sender(e.Row, colPrefix & GetResourceString(11100)) = 0
                End If
                totalPhatSinh()

            Case GetResourceString(12786)
                If IsDBNull(sender(e.Row, colPrefix & GetResourceString(12786))) Then
                    sender(e.Row, colPrefix & GetResourceString(12786)) = 0
                End If
                ' Here the unit price must be strictly positive, whereas the guard in the rate
                ' branch rejects only an empty or zero price.
                If IsTextValueNull(GetUnitPrice(Me)) OrElse GetTextValue(GetUnitPrice(Me)) <= 0 Then
                    sender(e.Row, colPrefix & GetResourceString(11100)) = 0
                    ShowAlert(GetResourceString(20686), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                    FocusControl(GetUnitPrice(Me))
                    Exit Sub
                End If
                ' Example: 2.5 times a unit price of 40,000 gives 100,000, then RoundAmount is
                ' applied.
                sender(e.Row, colPrefix & GetResourceString(11100)) = RoundAmount(CDec(sender(e.Row, colPrefix & GetResourceString(12786)) * GetTextValue(GetUnitPrice(Me))))
                totalPhatSinh()

            Case colPrefix & GetResourceString(10364)
                ' A cleared code zeroes its companion cell. A non-empty code is remembered
                ' together with the companion's current value, with null stored as 0.
                If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, colPrefix & GetResourceString(10572)) = 0
                Else
                    SetDefaultSetting(Me, gridName & colPrefix & GetResourceString(10364), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                    SetDefaultSetting(Me, gridName & colPrefix & GetResourceString(10572), GetDataValue(sender(e.Row, colPrefix & GetResourceString(10572)), 0))
                End If
                ' Runs whether or not the code was cleared, so the row is refreshed in both cases.
                SetRowTka(sender, e.Row, AccountTable, GetResourceString(10364), GetResourceString(10384), colPrefix, IsCheckBoxChecked(GetShowAccountCheckBox(Me)), _allowAdd, _allowDelete2, _allowDelete, _allowExport2, _allowExport, _allowFilter, _allowRefresh)
                RemoveTkaCache(sender, e.Row, colPrefix)

            Case colPrefix & GetResourceString(10384)
                If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, colPrefix & GetResourceString(10614)) = 0
                Else
                    SetDefaultSetting(Me, gridName & colPrefix & GetResourceString(10384), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                    SetDefaultSetting(Me, gridName & colPrefix & GetResourceString(10614), GetDataValue(sender(e.Row, colPrefix & GetResourceString(10614)), 0))
                End If
                ' Unlike the sibling branch above, this one also runs fillDefaultValue before
                ' SetRowTka.
                fillDefaultValue(sender, e.Row)
                SetRowTka(sender, e.Row, AccountTable, GetResourceString(10364), GetResourceString(10384), colPrefix, IsCheckBoxChecked(GetShowAccountCheckBox(Me)), _allowAdd, _allowDelete2, _allowDelete, _allowExport2, _allowExport, _allowFilter, _allowRefresh)
                RemoveTkaCache(sender, e.Row, colPrefix)

            Case colPrefix & GetResourceString(146)
                ' This branch only reacts to clearing; a non-empty value is not passed to
                ' SetDefaultSetting.
                If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, colPrefix & GetResourceString(10764)) = 0
                    ' The extra cell is blanked only when the column lookup returns more than
                    ' zero.
                    If CallByName(CallByName(sender, GetResourceString(10324), CallType.Get), GetResourceString(10448), CallType.Get, colPrefix & GetResourceString(10748)) > 0 Then
                        sender(e.Row, colPrefix & GetResourceString(10748)) = ""
                    End If
                End If

            Case colPrefix & GetResourceString(10778)
                If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                    ' Same pattern as the other code columns: zero the companion on clear,
                    ' otherwise remember both values.
                    sender(e.Row, colPrefix & GetResourceString(10794)) = 0
                Else
                    SetDefaultSetting(Me, gridName & colPrefix & GetResourceString(10778), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                    SetDefaultSetting(Me, gridName & colPrefix & GetResourceString(10794), GetDataValue(sender(e.Row, colPrefix & GetResourceString(10794)), 0))
                End If

            Case colPrefix & GetResourceString(290)
                If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, colPrefix & GetResourceString(10810)) = 0
                Else
                    ' The grid name is read again through CallByName instead of gridName; it is
                    ' the same call, so the key has the same form as in the other branches.
                    SetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & colPrefix & GetResourceString(290)), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                    SetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & colPrefix & GetResourceString(10810)), GetDataValue(sender(e.Row, colPrefix & GetResourceString(10810)), 0))
                End If

            Case colPrefix & GetResourceString(10824)
                If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, colPrefix & GetResourceString(10840)) = 0
                Else
                    SetDefaultSetting(Me, gridName & colPrefix & GetResourceString(10824), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                    SetDefaultSetting(Me, gridName & colPrefix & GetResourceString(10840), GetDataValue(sender(e.Row, colPrefix & GetResourceString(10840)), 0))
                End If

            Case colPrefix & GetResourceString(414)
                If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, colPrefix & GetResourceString(10856)) = 0
                    ' Clearing also writes an explicit empty string back into the edited cell.
                    sender(e.Row, colPrefix & GetResourceString(414)) = ""
                    ' The extra cell is blanked only when the column lookup returns more than
                    ' zero.
                    If CallByName(CallByName(sender, GetResourceString(10324), CallType.Get), GetResourceString(10448), CallType.Get, colPrefix & GetResourceString(18838)) > 0 Then
                        sender(e.Row, colPrefix & GetResourceString(18838)) = ""
                    End If
                Else
                    SetDefaultSetting(Me, gridName & colPrefix & GetResourceString(414), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                    SetDefaultSetting(Me, gridName & colPrefix & GetResourceString(10856), GetDataValue(sender(e.Row, colPrefix & GetResourceString(10856)), 0))
                End If

            Case colPrefix & GetResourceString(10870)
                If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, colPrefix & GetResourceString(10886)) = 0
                    ' The edited cell itself is normalised to an empty string along with its
                    ' zeroed companion.
                    sender(e.Row, colPrefix & GetResourceString(10870)) = ""
                Else
                    SetDefaultSetting(Me, gridName & colPrefix & GetResourceString(10870), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                    SetDefaultSetting(Me, gridName & colPrefix & GetResourceString(10886), GetDataValue(sender(e.Row, colPrefix & GetResourceString(10886)), 0))
                End If

            Case colPrefix & GetResourceString(540)
                If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, colPrefix & GetResourceString(10902)) = 0
                    ' Same clear pattern, with one more cell blanked when the lookup below returns
                    ' more than zero.
                    sender(e.Row, colPrefix & GetResourceString(540)) = ""
                    If CallByName(CallByName(sender, GetResourceString(10324), CallType.Get), GetResourceString(10448), CallType.Get, colPrefix & GetResourceString(20736)) > 0 Then
                        sender(e.Row, colPrefix & GetResourceString(20736)) = ""
                    End If
                Else
                    SetDefaultSetting(Me, gridName & colPrefix & GetResourceString(540), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                    SetDefaultSetting(Me, gridName & colPrefix & GetResourceString(10902), GetDataValue(sender(e.Row, colPrefix & GetResourceString(10902)), 0))
                End If

            Case colPrefix & GetResourceString(10916)
                If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, colPrefix & GetResourceString(10932)) = 0
                    ' Companion zeroed and edited cell set to an empty string, as in the
                    ' neighbouring branches.
                    sender(e.Row, colPrefix & GetResourceString(10916)) = ""
                Else
                    SetDefaultSetting(Me, gridName & colPrefix & GetResourceString(10916), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                    SetDefaultSetting(Me, gridName & colPrefix & GetResourceString(10932), GetDataValue(sender(e.Row, colPrefix & GetResourceString(10932)), 0))
                End If

            Case colPrefix & GetResourceString(662)
                If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                    ' Companion zeroed and edited cell set to an empty string; a non-empty value
                    ' is remembered with its companion.
                    sender(e.Row, colPrefix & GetResourceString(2828)) = 0
                    sender(e.Row, colPrefix & GetResourceString(662)) = ""
                Else
                    SetDefaultSetting(Me, gridName & colPrefix & GetResourceString(662), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                    SetDefaultSetting(Me, gridName & colPrefix & GetResourceString(2828), GetDataValue(sender(e.Row, colPrefix & GetResourceString(2828)), 0))
                End If

            Case Else
                ' Any other column remembers its non-empty value under the grid name plus the full
                ' column name; empty edits store nothing.
                If Not IsDataEmpty(CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col)) Then
                    SetDefaultSetting(Me, gridName & columnName, CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                End If
        End Select

        ' Runs after every branch that did not Exit Sub. When the row-level property read here is
        ' empty, the row is refilled, so a branch that already ran the same sequence runs it
        ' again.
        If IsDataEmpty(CallByName(CallByName(sender, GetResourceString(11276), CallType.Get, e.Row), GetResourceString(11288), CallType.Get)) Then
            fillDefaultValue(sender, e.Row)
            SetRowTka(sender, e.Row, AccountTable, GetResourceString(10364), GetResourceString(10384), colPrefix, IsCheckBoxChecked(GetShowAccountCheckBox(Me)), _allowAdd, _allowDelete2, _allowDelete, _allowExport2, _allowExport, _allowFilter, _allowRefresh)
            RemoveTkaCache(sender, e.Row, colPrefix)
        End If

    End Sub

End Class
