' Reacts to a C1FlexGrid row/column event by finding the name of the column at e.Col and, for each
' of a fixed set of columns, either saving the cell's text and a paired numeric column as form
' defaults or, when the cell is empty, zeroing that paired column. Every column name is the grid's
' prefix joined to a LookupText value. Default keys join grid name, prefix and column name; for
' example grid "g1", prefix "p_" and column "X" give "g1p_X". This keeps the same column in two
' grids apart. The sender is reached only through late binding (CallByName and its default
' indexer), so this code needs Option Strict Off. Three cases also refresh the row through
' fillDefaultValue, SetRowTkaValues and RemoveTkaCacheEntry, in that order. Any other column saves
' a default only if the form's settings already hold its key.
Partial Class NhapKhoForm
    Inherits TELDARA.CoreLib.FormBase16

    Private Sub OnGridRowColChanged3(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs)

        Dim colName As String, gridName As String, prefix As String

        ' When the boolean property read from sender is True, the handler returns before reading
        ' any column, so no defaults are saved and no values are cleared.
        If CBool(CallByName(sender, LookupText(20752), CallType.Get)) Then Exit Sub

        ' Three property reads are chained: the first takes e.Col, and the last yields the name
        ' that the Select Case below compares.
        colName = CStr(CallByName(CallByName(CallByName(sender, LookupText(10324), CallType.Get, e.Col), LookupText(10302), CallType.Get), LookupText(18784), CallType.Get))
        gridName = CStr(CallByName(sender, LookupText(10302), CallType.Get))
        ' The prefix is joined to every case label and every default key. GetDataValue gets an
        ' empty-string fallback so the concatenations below still build a string.
        prefix = CStr(GetDataValue(CallByName(sender, LookupText(10314), CallType.Get), ""))

        Select Case colName

            ' This case saves no form default. It runs the two recalculation routines first and
            ' then refreshes the row. SetRowTkaValues receives the same two LookupText column
            ' texts that label the next two cases.
            Case prefix & LookupText(11912)

                totalPhatSinh()
                CalculateCP()
                fillDefaultValue(sender, e.Row)
                SetRowTkaValues(sender, e.Row, _gridTable, LookupText(10364), LookupText(10384), prefix, IsCheckBoxChecked(GetShowAccountCheckBox(Me)), ShowGridLines, ShowTotals, ShowSignature, ShowPageNumbers, ShowDate, ShowCompanyName, ShowTitle)
                RemoveTkaCacheEntry(sender, e.Row, prefix)

            Case prefix & LookupText(10364)

                ' An empty cell resets only the paired column to 0 and saves nothing. A non-empty
                ' cell saves two defaults: its own text, and the paired column's value, which
                ' falls back to 0 through GetDataValue.
                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, prefix & LookupText(10572)) = 0
                Else
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(10364), CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(10572), GetDataValue(sender(e.Row, prefix & LookupText(10572)), 0))
                End If
                ' After either branch, the row is refreshed the same way as in the first case, so
                ' a cleared or changed cell also updates the row values and drops its cache entry.
                fillDefaultValue(sender, e.Row)
                SetRowTkaValues(sender, e.Row, _gridTable, LookupText(10364), LookupText(10384), prefix, IsCheckBoxChecked(GetShowAccountCheckBox(Me)), ShowGridLines, ShowTotals, ShowSignature, ShowPageNumbers, ShowDate, ShowCompanyName, ShowTitle)
                RemoveTkaCacheEntry(sender, e.Row, prefix)

            ' This case mirrors the one above but uses a different paired numeric column.
            Case prefix & LookupText(10384)

                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, prefix & LookupText(10614)) = 0
                Else
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(10384), CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(10614), GetDataValue(sender(e.Row, prefix & LookupText(10614)), 0))
                End If
                fillDefaultValue(sender, e.Row)
                SetRowTkaValues(sender, e.Row, _gridTable, LookupText(10364), LookupText(10384), prefix, IsCheckBoxChecked(GetShowAccountCheckBox(Me)), ShowGridLines, ShowTotals, ShowSignature, ShowPageNumbers, ShowDate, ShowCompanyName, ShowTitle)
                RemoveTkaCacheEntry(sender, e.Row, prefix)

            ' From here on the cases only save or clear values. They do not call fillDefaultValue,
            ' SetRowTkaValues or RemoveTkaCacheEntry.
            Case prefix & LookupText(146)

                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, prefix & LookupText(10764)) = 0
                    ' The extra column is blanked only when this lookup, made with the prefixed
                    ' column name, returns a number above 0. Otherwise only the paired value is
                    ' zeroed.
                    If CallByName(CallByName(sender, LookupText(10324), CallType.Get), LookupText(10448), CallType.Get, prefix & LookupText(10748)) > 0 Then
                        sender(e.Row, prefix & LookupText(10748)) = ""
                    End If
                Else
                    ' The cell's value is saved as the default only when it is not empty, like the
                    ' other columns.
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(146), CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(10764), GetDataValue(sender(e.Row, prefix & LookupText(10764)), 0))
                End If

            ' Same save-or-zero pattern as above, with its own paired column and no extra
            ' clearing.
            Case prefix & LookupText(10778)

                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, prefix & LookupText(10794)) = 0
                Else
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(10778), CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(10794), GetDataValue(sender(e.Row, prefix & LookupText(10794)), 0))
                End If

            ' Same save-or-zero pattern as above, with its own paired column.
            Case prefix & LookupText(290)

                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, prefix & LookupText(10810)) = 0
                Else
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(290), CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(10810), GetDataValue(sender(e.Row, prefix & LookupText(10810)), 0))
                End If

            Case prefix & LookupText(10824)

                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, prefix & LookupText(10840)) = 0
                Else
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(10824), CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(10840), GetDataValue(sender(e.Row, prefix & LookupText(10840)), 0))
                End If

            Case prefix & LookupText(414)

                ' Unlike the earlier cases, the empty branch also writes "" back into the edited
                ' cell itself, besides zeroing its paired column.
                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, prefix & LookupText(10856)) = 0
                    sender(e.Row, prefix & LookupText(414)) = ""
                    ' As in the case above, a further column is blanked only when the lookup on
                    ' the columns object returns a value above 0.
                    If CallByName(CallByName(sender, LookupText(10324), CallType.Get), LookupText(10448), CallType.Get, prefix & LookupText(18838)) > 0 Then
                        sender(e.Row, prefix & LookupText(18838)) = ""
                    End If
                Else
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(414), CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(10856), GetDataValue(sender(e.Row, prefix & LookupText(10856)), 0))
                End If

            ' Clears both the paired column and the cell itself when empty; it has no extra
            ' conditional column.
            Case prefix & LookupText(10870)

                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, prefix & LookupText(10886)) = 0
                    sender(e.Row, prefix & LookupText(10870)) = ""
                Else
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(10870), CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(10886), GetDataValue(sender(e.Row, prefix & LookupText(10886)), 0))
                End If

            ' Follows the same three-step clearing as the case above, with a conditional extra
            ' column.
            Case prefix & LookupText(540)

                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, prefix & LookupText(10902)) = 0
                    sender(e.Row, prefix & LookupText(540)) = ""
                    If CallByName(CallByName(sender, LookupText(10324), CallType.Get), LookupText(10448), CallType.Get, prefix & LookupText(20736)) > 0 Then
                        sender(e.Row, prefix & LookupText(20736)) = ""
                    End If
                Else
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(540), CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(10902), GetDataValue(sender(e.Row, prefix & LookupText(10902)), 0))
                End If

            ' Same as the case above but with no conditional extra column.
            Case prefix & LookupText(10916)

                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, prefix & LookupText(10932)) = 0
                    sender(e.Row, prefix & LookupText(10916)) = ""
                Else
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(10916), CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(10932), GetDataValue(sender(e.Row, prefix & LookupText(10932)), 0))
                End If

            ' The last listed column follows the same clear-or-save pattern. Any column not
            ' matched above falls through to Case Else.
            Case prefix & LookupText(662)

                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, prefix & LookupText(2828)) = 0
                    sender(e.Row, prefix & LookupText(662)) = ""
                Else
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(662), CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(2828), GetDataValue(sender(e.Row, prefix & LookupText(2828)), 0))
                End If

            Case Else

                ' Any other column gets a default only if the key "grid name + column name"
                ' already exists in the form's setting values, so new keys are never added here.
                ' The cell read uses row and column values taken from two sender properties, not
                ' e.Row and e.Col. Empty data is skipped, so an earlier default stays in place.
                If HasKey(GetSettingValues(GetFormSettings(Me)), gridName & colName) Then
                    If Not IsDataEmpty(CallByName(sender, LookupText(10466), CallType.Get, CallByName(sender, LookupText(22090), CallType.Get), CallByName(sender, LookupText(22100), CallType.Get))) Then
                        SetFormDefaultValue(Me, gridName & colName, CallByName(sender, LookupText(10466), CallType.Get, CallByName(sender, LookupText(22090), CallType.Get), CallByName(sender, LookupText(22100), CallType.Get)))
                    End If
                End If

        End Select

    End Sub
End Class
