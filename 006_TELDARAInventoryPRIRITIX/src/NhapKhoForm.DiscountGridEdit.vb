' Handles a cell commit in a voucher-entry grid and decides what that edit changes elsewhere on
' the form. The sender is reached only through late-bound calls, and these give the edited
' column's name, the grid's name and a column-name prefix. Most column cases do one of two things:
' they store the cell text and a companion numeric value as form defaults keyed by grid name +
' prefix + column, or they zero that companion when the text is cleared. Some cases also recompute
' account values and drop a cache entry for the row. Three percentage cases recompute an amount
' and then refresh totals through totalPhatSinh.
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib
Imports TELDARA.Extensions

Partial Public Class NhapKhoForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Runs after a row/column change on the grid. Any cell writes below go back into the same
    ''' grid, so later grid events may see the updated values.
    ''' </summary>
    Private Sub OnGridRowColChanged2(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
        ' cellArgs and copyBack are used only by the fallback branch, where they carry row/column
        ' arguments by reference through a late-bound call.
        Dim colName, gridName, prefix As String
        Dim cellArgs As Object()
        Dim copyBack As Boolean()
        Dim value As Object

        ' Leaves at once when this boolean member of the sender is true. In that case no defaults
        ' are stored and no related columns are touched.
        If CBool(LateGetMember(sender, Nothing, LookupText(20752), New Object() {}, Nothing, Nothing, Nothing)) Then Exit Sub

        ' The compared column name comes from three chained lookups that start from the column
        ' object at e.Col, not from the grid's index.
        colName = CStr(LateGetMember(LateGetMember(LateGetMember(sender, Nothing, LookupText(10324), New Object() {e.Col}, Nothing, Nothing, Nothing), Nothing, LookupText(10302), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(18784), New Object() {}, Nothing, Nothing, Nothing))
        gridName = CStr(LateGetMember(sender, Nothing, LookupText(10302), New Object() {}, Nothing, Nothing, Nothing))
        ' GetDataValue turns a missing prefix into an empty string, so with no prefix every case
        ' label below reduces to its bare column name.
        prefix = CStr(GetDataValue(LateGetMember(sender, Nothing, LookupText(10314), New Object() {}, Nothing, Nothing, Nothing), ""))

        ' The case labels are string expressions evaluated at run time in order, and the first
        ' equal one wins. If the prefixed names ever coincide, the earlier case takes the edit.
        Select Case colName
            Case LookupText(11146)
                ' IsDataEmpty guards the CDate conversion. A date later than the voucher date only
                ' raises a notification; the cell keeps its value.
                If Not IsDataEmpty(sender(e.Row, e.Col)) AndAlso CDate(sender(e.Row, e.Col)) > CDate(GetTextBoxValue(GetVoucherDateBox(Me))) Then
                    ShowNotification(LookupText(20574), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                End If

            Case prefix & LookupText(10364)
                ' Empty cell text zeroes the paired numeric column of this row. Otherwise the text
                ' and the pair value are both remembered as form defaults, and a missing pair
                ' value is stored as 0.
                If LateGetMember(sender, Nothing, LookupText(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing) = "" Then
                    sender(e.Row, prefix & LookupText(10572)) = 0
                Else
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(10364), LateGetMember(sender, Nothing, LookupText(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing))
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(10572), GetDataValue(sender(e.Row, prefix & LookupText(10572)), 0))
                End If
                ' Runs on both the cleared path and the filled path. It gets both unprefixed
                ' column names of the pair plus the prefix, so the row is recomputed whichever of
                ' the two columns changed. The cache entry for the row is removed only afterwards.
                SetRowTkaValues(sender, e.Row, _gridTable, LookupText(10364), LookupText(10384), prefix, IsCheckBoxChecked(GetShowAccountCheckBox(Me)), ShowGridLines, ShowTotals, ShowSignature, ShowPageNumbers, ShowDate, ShowCompanyName, ShowTitle)
                RemoveTkaCacheEntry(sender, e.Row, prefix)
                ' Visibility is checked on a column of the Ck grid, but the value is written into
                ' the edited grid's row. TryGet yields String.Empty when the extra-values
                ' dictionary has no such key.
                If IsRowColVisible(GetGridColumn(GetGridColumns(GetCkGrid(Me)), LookupText(22028))) Then
                    sender(e.Row, LookupText(22028)) = CType(GetExtraValues(), IDictionary(Of String, Object)).TryGet(Of String)(LookupText(146), String.Empty)
                End If

            ' Mirrors the previous case for the other column of the pair, with the same
            ' SetRowTkaValues arguments.
            Case prefix & LookupText(10384)
                If LateGetMember(sender, Nothing, LookupText(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing) = "" Then
                    sender(e.Row, prefix & LookupText(10614)) = 0
                Else
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(10384), LateGetMember(sender, Nothing, LookupText(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing))
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(10614), GetDataValue(sender(e.Row, prefix & LookupText(10614)), 0))
                End If
                SetRowTkaValues(sender, e.Row, _gridTable, LookupText(10364), LookupText(10384), prefix, IsCheckBoxChecked(GetShowAccountCheckBox(Me)), ShowGridLines, ShowTotals, ShowSignature, ShowPageNumbers, ShowDate, ShowCompanyName, ShowTitle)
                RemoveTkaCacheEntry(sender, e.Row, prefix)
                If IsRowColVisible(GetGridColumn(GetGridColumns(GetCkGrid(Me)), LookupText(22028))) Then
                    sender(e.Row, LookupText(22028)) = CType(GetExtraValues(), IDictionary(Of String, Object)).TryGet(Of String)(LookupText(146), String.Empty)
                End If

            Case prefix & LookupText(146)
                ' fillDefaultValue fills the row before the empty check below, so the check sees
                ' the cell after any defaults are applied.
                fillDefaultValue(sender, e.Row)
                If IsRowColVisible(GetGridColumn(GetGridColumns(GetCkGrid(Me)), LookupText(22028))) Then
                    sender(e.Row, LookupText(22028)) = CType(GetExtraValues(), IDictionary(Of String, Object)).TryGet(Of String)(LookupText(146), String.Empty)
                End If
                If LateGetMember(sender, Nothing, LookupText(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing) = "" Then
                    sender(e.Row, prefix & LookupText(10764)) = 0
                    ' The extra column is cleared only if the column collection reports a positive
                    ' lookup result for its name. This keeps the write off grids that lack that
                    ' column.
                    If LateGetMember(LateGetMember(sender, Nothing, LookupText(10324), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(10448), New Object() {prefix & LookupText(10748)}, Nothing, Nothing, Nothing) > 0 Then
                        sender(e.Row, prefix & LookupText(10748)) = ""
                    End If
                End If
                ' Unlike the neighbouring cases, these defaults are stored on both paths, so an
                ' emptied cell is remembered as an empty default.
                SetFormDefaultValue(Me, gridName & prefix & LookupText(146), LateGetMember(sender, Nothing, LookupText(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing))
                SetFormDefaultValue(Me, gridName & prefix & LookupText(10764), GetDataValue(sender(e.Row, prefix & LookupText(10764)), 0))

            Case prefix & LookupText(10778)
                ' Same pattern as above: empty text zeroes the paired numeric column, and other
                ' text is remembered together with that numeric value.
                If LateGetMember(sender, Nothing, LookupText(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing) = "" Then
                    sender(e.Row, prefix & LookupText(10794)) = 0
                Else
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(10778), LateGetMember(sender, Nothing, LookupText(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing))
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(10794), GetDataValue(sender(e.Row, prefix & LookupText(10794)), 0))
                End If

            Case prefix & LookupText(290)
                If LateGetMember(sender, Nothing, LookupText(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing) = "" Then
                    sender(e.Row, prefix & LookupText(10810)) = 0
                Else
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(290), LateGetMember(sender, Nothing, LookupText(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing))
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(10810), GetDataValue(sender(e.Row, prefix & LookupText(10810)), 0))
                End If

            Case prefix & LookupText(10824)
                If LateGetMember(sender, Nothing, LookupText(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing) = "" Then
                    sender(e.Row, prefix & LookupText(10840)) = 0
                Else
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(10824), LateGetMember(sender, Nothing, LookupText(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing))
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(10840), GetDataValue(sender(e.Row, prefix & LookupText(10840)), 0))
                End If

            Case prefix & LookupText(414)
                ' When emptied, this case also writes "" back into the edited cell itself and
                ' clears a third column where one exists.
                If LateGetMember(sender, Nothing, LookupText(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing) = "" Then
                    sender(e.Row, prefix & LookupText(10856)) = 0
                    sender(e.Row, prefix & LookupText(414)) = ""
                    If LateGetMember(LateGetMember(sender, Nothing, LookupText(10324), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(10448), New Object() {prefix & LookupText(18838)}, Nothing, Nothing, Nothing) > 0 Then
                        sender(e.Row, prefix & LookupText(18838)) = ""
                    End If
                Else
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(414), LateGetMember(sender, Nothing, LookupText(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing))
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(10856), GetDataValue(sender(e.Row, prefix & LookupText(10856)), 0))
                End If

            Case prefix & LookupText(10870)
                ' Empty text zeroes the pair and also resets the edited cell to "". No third
                ' column is involved here.
                If LateGetMember(sender, Nothing, LookupText(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing) = "" Then
                    sender(e.Row, prefix & LookupText(10886)) = 0
                    sender(e.Row, prefix & LookupText(10870)) = ""
                Else
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(10870), LateGetMember(sender, Nothing, LookupText(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing))
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(10886), GetDataValue(sender(e.Row, prefix & LookupText(10886)), 0))
                End If

            Case prefix & LookupText(540)
                ' Clears the pair, resets the cell and, if present, clears one more related
                ' column, as in the earlier three-column case.
                If LateGetMember(sender, Nothing, LookupText(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing) = "" Then
                    sender(e.Row, prefix & LookupText(10902)) = 0
                    sender(e.Row, prefix & LookupText(540)) = ""
                    If LateGetMember(LateGetMember(sender, Nothing, LookupText(10324), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(10448), New Object() {prefix & LookupText(20736)}, Nothing, Nothing, Nothing) > 0 Then
                        sender(e.Row, prefix & LookupText(20736)) = ""
                    End If
                Else
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(540), LateGetMember(sender, Nothing, LookupText(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing))
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(10902), GetDataValue(sender(e.Row, prefix & LookupText(10902)), 0))
                End If

            Case prefix & LookupText(10916)
                ' Same two-column reset as above, applied to another column pair.
                If LateGetMember(sender, Nothing, LookupText(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing) = "" Then
                    sender(e.Row, prefix & LookupText(10932)) = 0
                    sender(e.Row, prefix & LookupText(10916)) = ""
                Else
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(10916), LateGetMember(sender, Nothing, LookupText(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing))
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(10932), GetDataValue(sender(e.Row, prefix & LookupText(10932)), 0))
                End If

            Case prefix & LookupText(662)
                ' Same two-column reset for the last of the code/value pairs.
                If LateGetMember(sender, Nothing, LookupText(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing) = "" Then
                    sender(e.Row, prefix & LookupText(2828)) = 0
                    sender(e.Row, prefix & LookupText(662)) = ""
                Else
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(662), LateGetMember(sender, Nothing, LookupText(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing))
                    SetFormDefaultValue(Me, gridName & prefix & LookupText(2828), GetDataValue(sender(e.Row, prefix & LookupText(2828)), 0))
                End If

            Case prefix & LookupText(11942)
                ' A zero or empty percentage leaves the target amount unchanged. Otherwise target
                ' = RoundAmount(base × percent / 100), where the base is read from the unprefixed
                ' column and written to the prefixed one. Example: base 2,000,000 and percent 10
                ' gives 200,000 before rounding.
                If GetDataValue(LateGetMember(sender, Nothing, LookupText(11276), New Object() {e.Row}, Nothing, Nothing, Nothing)(e.Col), 0) <> 0 Then
                    LateGetMember(sender, Nothing, LookupText(11276), New Object() {e.Row}, Nothing, Nothing, Nothing)(prefix & LookupText(11912)) = RoundAmount(CDec(GetDataValue(LateGetMember(sender, Nothing, LookupText(11276), New Object() {e.Row}, Nothing, Nothing, Nothing)(LookupText(11912)), 0) * LateGetMember(sender, Nothing, LookupText(11276), New Object() {e.Row}, Nothing, Nothing, Nothing)(prefix & LookupText(11942)) / 100))
                End If
                ' Totals are refreshed even when the percentage was zero and nothing was written.
                totalPhatSinh()

            Case prefix & LookupText(22064)
                ' Writes the same target column as the previous case, so whichever percentage
                ' column was edited last decides the amount.
                If GetDataValue(LateGetMember(sender, Nothing, LookupText(11276), New Object() {e.Row}, Nothing, Nothing, Nothing)(e.Col), 0) <> 0 Then
                    LateGetMember(sender, Nothing, LookupText(11276), New Object() {e.Row}, Nothing, Nothing, Nothing)(prefix & LookupText(11912)) = RoundAmount(CDec(GetDataValue(LateGetMember(sender, Nothing, LookupText(11276), New Object() {e.Row}, Nothing, Nothing, Nothing)(LookupText(11912)), 0) * LateGetMember(sender, Nothing, LookupText(11276), New Object() {e.Row}, Nothing, Nothing, Nothing)(prefix & LookupText(22064)) / 100))
                End If
                ' Recomputes totals so that the footer reflects the new amount.
                totalPhatSinh()

            Case prefix & LookupText(22080)
                ' A third percentage column feeding the same target through the same formula.
                If GetDataValue(LateGetMember(sender, Nothing, LookupText(11276), New Object() {e.Row}, Nothing, Nothing, Nothing)(e.Col), 0) <> 0 Then
                    LateGetMember(sender, Nothing, LookupText(11276), New Object() {e.Row}, Nothing, Nothing, Nothing)(prefix & LookupText(11912)) = RoundAmount(CDec(GetDataValue(LateGetMember(sender, Nothing, LookupText(11276), New Object() {e.Row}, Nothing, Nothing, Nothing)(LookupText(11912)), 0) * LateGetMember(sender, Nothing, LookupText(11276), New Object() {e.Row}, Nothing, Nothing, Nothing)(prefix & LookupText(22080)) / 100))
                End If
                totalPhatSinh()

            Case Else
                ' Any other column is remembered only when the form settings already contain its
                ' composite key, so defaults for unlisted columns are opt-in.
                If HasKey(GetSettingValues(GetFormSettings(Me)), gridName & prefix & colName) Then
                    ' The row and column passed to the text lookup are read from two members of
                    ' the sender, not from e.
                    cellArgs = New Object() {LateGetMember(sender, Nothing, LookupText(22090), New Object() {}, Nothing, Nothing, Nothing), LateGetMember(sender, Nothing, LookupText(22100), New Object() {}, Nothing, Nothing, Nothing)}
                    copyBack = New Boolean() {True, True}
                    ' With copyBack entries set, the late-bound call may hand back changed
                    ' arguments. The two lines that follow write them back into those sender
                    ' members, which gives ByRef behaviour on an Object receiver.
                    value = LateGetMember(sender, Nothing, LookupText(10466), cellArgs, Nothing, Nothing, copyBack)
                    If copyBack(0) Then LateSetComplexMember(sender, Nothing, LookupText(22090), New Object() {cellArgs(0)}, Nothing, Nothing, True, False)
                    If copyBack(1) Then LateSetComplexMember(sender, Nothing, LookupText(22100), New Object() {cellArgs(1)}, Nothing, Nothing, True, False)
                    ' Only non-empty text is stored. An emptied cell leaves any earlier default
                    ' for this column in place.
                    If Not IsDataEmpty(value) Then
                        cellArgs = New Object() {LateGetMember(sender, Nothing, LookupText(22090), New Object() {}, Nothing, Nothing, Nothing), LateGetMember(sender, Nothing, LookupText(22100), New Object() {}, Nothing, Nothing, Nothing)}
                        copyBack = New Boolean() {True, True}
                        ' Repeats the same by-reference read, and the value from this second read
                        ' is the one stored.
                        value = LateGetMember(sender, Nothing, LookupText(10466), cellArgs, Nothing, Nothing, copyBack)
                        If copyBack(0) Then LateSetComplexMember(sender, Nothing, LookupText(22090), New Object() {cellArgs(0)}, Nothing, Nothing, True, False)
                        If copyBack(1) Then LateSetComplexMember(sender, Nothing, LookupText(22100), New Object() {cellArgs(1)}, Nothing, Nothing, True, False)
                        ' The key follows the same grid name + prefix + column pattern that the
                        ' named cases use.
                        SetFormDefaultValue(Me, gridName & prefix & colName, value)
                    End If
                End If
        End Select
    End Sub

End Class
