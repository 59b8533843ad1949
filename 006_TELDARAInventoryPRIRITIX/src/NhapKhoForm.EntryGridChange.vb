' Reacts to a committed cell edit in the entry grid. It resolves the edited column's name, the
' grid's name and a column prefix from the sender through late-bound CallByName lookups, then
' branches on the column name. Lookup-code columns either zero a companion cell when blanked or
' store the entered value and its companion as form defaults, and several then refresh the row and
' drop a cache entry. Amount and quantity columns instead run chains of per-row recalculation
' routines, which are called in a fixed order. After any branch, totals are recomputed and the
' current cell's value may be saved as a default under the bare column name.
Imports C1.Win.C1FlexGrid

Partial Public Class NhapKhoForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' The sender is used late-bound throughout, so it must expose the properties named by the
    ''' LookupText keys and a default indexer that takes a row and a column name; e.Row and e.Col
    ''' locate the edited cell.
    ''' </summary>
    Private Sub OnGridRowColChanged(ByVal sender As Object, ByVal e As RowColEventArgs)
        Dim columnName As String
        Dim gridName As String
        Dim prefix As String
        ' unitFrom and unitTo are only assigned in the LookupText(12306) branch, and only when
        ' _hasAccessRightL is set.
        Dim unitFrom As Integer
        Dim unitTo As Integer

        ' Three chained property reads: first the column at index e.Col, then a property of that
        ' column, then a property of the result. The string they return is the value that every
        ' Case below is compared against.
        columnName = CStr(CallByName(CallByName(CallByName(sender, LookupText(10324), CallType.Get, e.Col), LookupText(10302), CallType.Get), LookupText(18784), CallType.Get))
        gridName = CStr(CallByName(sender, LookupText(10302), CallType.Get))
        ' The prefix is prepended to many cell names and default keys below; an empty string is
        ' passed as the second argument to GetDataValue.
        prefix = CStr(GetDataValue(CallByName(sender, LookupText(10314), CallType.Get), ""))

        ' Case expressions are evaluated from top to bottom at run time and the first equal one
        ' wins; a column that matches none goes straight to the totals step.
        Select Case columnName
            Case LookupText(10364)
                ' A blank lookup cell zeroes its companion cell. Otherwise the entered text and
                ' the companion's value (read with GetDataValue and 0) are stored as form
                ' defaults, each only if its key is present in the form settings. For gridName "G"
                ' and prefix "X", the key is "G" & "X" & LookupText(10364).
                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, prefix & LookupText(10572)) = 0
                Else
                    If HasKey(GetSettingValues(GetFormSettings(Me)), LookupText(10364)) Then
                        SetFormDefaultValue(Me, gridName & prefix & LookupText(10364), CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                    End If
                    If HasKey(GetSettingValues(GetFormSettings(Me)), LookupText(10572)) Then
                        SetFormDefaultValue(Me, gridName & prefix & LookupText(10572), GetDataValue(sender(e.Row, prefix & LookupText(10572)), 0))
                    End If
                End If
                ' The row refresh runs on both the blank and the non-blank path. Here
                ' fillDefaultValue comes before SetRowValues, and RemoveTkaCacheEntry comes last.
                fillDefaultValue(sender, e.Row)
                SetRowValues(sender, e.Row, _gridTable, LookupText(10364), LookupText(10384), LookupText(10404), LookupText(10426), prefix, IsCheckBoxChecked(GetShowAccountCheckBox(Me)), ShowGridLines, ShowTotals, ShowSignature, ShowPageNumbers, ShowDate, ShowCompanyName, ShowTitle)
                RemoveTkaCacheEntry(sender, e.Row, prefix)

            Case LookupText(10384)
                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, prefix & LookupText(10614)) = 0
                Else
                    If HasKey(GetSettingValues(GetFormSettings(Me)), LookupText(10384)) Then
                        SetFormDefaultValue(Me, gridName & prefix & LookupText(10384), CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                    End If
                    If HasKey(GetSettingValues(GetFormSettings(Me)), LookupText(10614)) Then
                        SetFormDefaultValue(Me, gridName & prefix & LookupText(10614), GetDataValue(sender(e.Row, prefix & LookupText(10614)), 0))
                    End If
                End If
                fillDefaultValue(sender, e.Row)
                SetRowValues(sender, e.Row, _gridTable, LookupText(10364), LookupText(10384), LookupText(10404), LookupText(10426), prefix, IsCheckBoxChecked(GetShowAccountCheckBox(Me)), ShowGridLines, ShowTotals, ShowSignature, ShowPageNumbers, ShowDate, ShowCompanyName, ShowTitle)
                RemoveTkaCacheEntry(sender, e.Row, prefix)

            Case LookupText(10404)
                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, prefix & LookupText(10654)) = 0
                Else
                    ' Unlike the two cases above, both defaults are stored without checking the
                    ' settings for the key, and the grid name is read again from the sender
                    ' instead of using gridName.
                    SetFormDefaultValue(Me, CStr(CallByName(sender, LookupText(10302), CallType.Get) & prefix & LookupText(10404)), CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                    SetFormDefaultValue(Me, CStr(CallByName(sender, LookupText(10302), CallType.Get) & prefix & LookupText(10654)), GetDataValue(sender(e.Row, prefix & LookupText(10654)), 0))
                End If
                ' Here SetRowValues and RemoveTkaCacheEntry run before fillDefaultValue, the
                ' reverse of the order in the first two cases.
                SetRowValues(sender, e.Row, _gridTable, LookupText(10364), LookupText(10384), LookupText(10404), LookupText(10426), prefix, IsCheckBoxChecked(GetShowAccountCheckBox(Me)), ShowGridLines, ShowTotals, ShowSignature, ShowPageNumbers, ShowDate, ShowCompanyName, ShowTitle)
                RemoveTkaCacheEntry(sender, e.Row, prefix)
                fillDefaultValue(sender, e.Row)

            Case LookupText(10426)
                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, prefix & LookupText(10700)) = 0
                Else
                    SetFormDefaultValue(Me, CStr(CallByName(sender, LookupText(10302), CallType.Get) & prefix & LookupText(10426)), CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                    SetFormDefaultValue(Me, CStr(CallByName(sender, LookupText(10302), CallType.Get) & prefix & LookupText(10700)), GetDataValue(sender(e.Row, prefix & LookupText(10700)), 0))
                End If
                SetRowValues(sender, e.Row, _gridTable, LookupText(10364), LookupText(10384), LookupText(10404), LookupText(10426), prefix, IsCheckBoxChecked(GetShowAccountCheckBox(Me)), ShowGridLines, ShowTotals, ShowSignature, ShowPageNumbers, ShowDate, ShowCompanyName, ShowTitle)
                RemoveTkaCacheEntry(sender, e.Row, prefix)
                fillDefaultValue(sender, e.Row)

            Case LookupText(146)
                ' Only the companion cell is cleared; no default is stored and the row is not
                ' refreshed.
                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, prefix & LookupText(10764)) = 0
                End If

            ' This case and the next two build their cell names and default keys without the
            ' prefix, so each key is the grid name plus the column text only.
            Case LookupText(10778)
                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, LookupText(10794)) = 0
                Else
                    SetFormDefaultValue(Me, CStr(CallByName(sender, LookupText(10302), CallType.Get) & LookupText(10778)), CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                    SetFormDefaultValue(Me, CStr(CallByName(sender, LookupText(10302), CallType.Get) & LookupText(10794)), GetDataValue(sender(e.Row, LookupText(10794)), 0))
                End If

            Case LookupText(290)
                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, LookupText(10810)) = 0
                Else
                    SetFormDefaultValue(Me, CStr(CallByName(sender, LookupText(10302), CallType.Get) & LookupText(290)), CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                    SetFormDefaultValue(Me, CStr(CallByName(sender, LookupText(10302), CallType.Get) & LookupText(10810)), GetDataValue(sender(e.Row, LookupText(10810)), 0))
                End If

            Case LookupText(10824)
                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, LookupText(10840)) = 0
                Else
                    SetFormDefaultValue(Me, CStr(CallByName(sender, LookupText(10302), CallType.Get) & LookupText(10824)), CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                    SetFormDefaultValue(Me, CStr(CallByName(sender, LookupText(10302), CallType.Get) & LookupText(10840)), GetDataValue(sender(e.Row, LookupText(10840)), 0))
                End If

            Case LookupText(414)
                ' Blanking this column also clears the code cell itself and one more text cell,
                ' not just the numeric companion.
                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, LookupText(10856)) = 0
                    sender(e.Row, LookupText(414)) = ""
                    sender(e.Row, LookupText(18838)) = ""
                Else
                    SetFormDefaultValue(Me, CStr(CallByName(sender, LookupText(10302), CallType.Get) & LookupText(414)), CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                    SetFormDefaultValue(Me, CStr(CallByName(sender, LookupText(10302), CallType.Get) & LookupText(10856)), GetDataValue(sender(e.Row, LookupText(10856)), 0))
                End If

            Case LookupText(10870)
                ' In this case and the next three, blanking resets the companion to 0 and the code
                ' cell to "", and LookupText(540) also clears a third cell.
                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, LookupText(10886)) = 0
                    sender(e.Row, LookupText(10870)) = ""
                Else
                    SetFormDefaultValue(Me, CStr(CallByName(sender, LookupText(10302), CallType.Get) & LookupText(10870)), CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                    SetFormDefaultValue(Me, CStr(CallByName(sender, LookupText(10302), CallType.Get) & LookupText(10886)), GetDataValue(sender(e.Row, LookupText(10886)), 0))
                End If

            Case LookupText(540)
                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, LookupText(10902)) = 0
                    sender(e.Row, LookupText(540)) = ""
                    sender(e.Row, LookupText(20736)) = ""
                Else
                    SetFormDefaultValue(Me, CStr(CallByName(sender, LookupText(10302), CallType.Get) & LookupText(540)), CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                    SetFormDefaultValue(Me, CStr(CallByName(sender, LookupText(10302), CallType.Get) & LookupText(10902)), GetDataValue(sender(e.Row, LookupText(10902)), 0))
                End If

            Case LookupText(10916)
                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, LookupText(10932)) = 0
                    sender(e.Row, LookupText(10916)) = ""
                Else
                    SetFormDefaultValue(Me, CStr(CallByName(sender, LookupText(10302), CallType.Get) & LookupText(10916)), CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                    SetFormDefaultValue(Me, CStr(CallByName(sender, LookupText(10302), CallType.Get) & LookupText(10932)), GetDataValue(sender(e.Row, LookupText(10932)), 0))
                End If

            Case LookupText(662)
                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, LookupText(2828)) = 0
                    sender(e.Row, LookupText(662)) = ""
                Else
                    SetFormDefaultValue(Me, CStr(CallByName(sender, LookupText(10302), CallType.Get) & LookupText(662)), CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                    SetFormDefaultValue(Me, CStr(CallByName(sender, LookupText(10302), CallType.Get) & LookupText(2828)), GetDataValue(sender(e.Row, LookupText(2828)), 0))
                End If

            ' From here on, the branches call recalculation routines that each work on the whole
            ' row e.Row; the order of calls within each branch is fixed.
            Case LookupText(11466)
                GIA_vs_SO_LUONG___TIEN(sender, e.Row)

            Case LookupText(11678)
                TIEN_NT___GIA_NT(sender, e.Row)

            Case LookupText(11822)
                GIA2_vs_SO_LUONG___TIEN2(sender, e.Row)

            Case LookupText(11852)
                TIEN2___GIA2(sender, e.Row)
                SubTotal___TIEN_HD(sender, e.Row)

            ' Runs the same routine as the LookupText(11466) branch.
            Case LookupText(11886)
                GIA_vs_SO_LUONG___TIEN(sender, e.Row)

            Case LookupText(11896)
                GIA_NT___TIEN_NT(sender, e.Row)
                TIEN_NT___TIEN(sender, e.Row)

            Case LookupText(11912)
                ' TIEN___GIA runs both before and after SubTotal___TIEN_HD, so the row is
                ' recomputed once more after the subtotal step.
                TIEN___GIA(sender, e.Row)
                SubTotal___TIEN_HD(sender, e.Row)
                TIEN___GIA(sender, e.Row)

            Case LookupText(11924)
                TIEN_HD___TIEN(sender, e.Row)
                TIEN___GIA(sender, e.Row)

            Case LookupText(11942)
                ' PTR_CK___TIEN_CK feeds TIEN_CK___TIEN, then TIEN___GIA; the next case runs the
                ' same chain but starts from TIEN_CK___PTR_CK.
                PTR_CK___TIEN_CK(sender, e.Row)
                TIEN_CK___TIEN(sender, e.Row)
                TIEN___GIA(sender, e.Row)

            Case LookupText(11958)
                TIEN_CK___PTR_CK(sender, e.Row)
                TIEN_CK___TIEN(sender, e.Row)
                TIEN___GIA(sender, e.Row)

            Case LookupText(11976)
                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, prefix & LookupText(18824)) = 0
                End If

            Case LookupText(12036)
                TIEN_PHI___TIEN(sender, e.Row)
                TIEN___GIA(sender, e.Row)

            Case LookupText(12112)
                ' As with LookupText(11976) and LookupText(19184), a blank cell only zeroes a
                ' prefixed companion cell and stores no default.
                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, prefix & LookupText(13128)) = 0
                End If

            Case LookupText(12306)
                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, prefix & LookupText(10130)) = 0
                Else
                    If _hasAccessRightL Then
                        ' CInt throws if the value is not numeric or is out of Integer range, and
                        ' it rounds fractions to the nearest even number. For example, cells
                        ' holding 2 and 5 give unitFrom 2 and unitTo 5.
                        unitFrom = CInt(GetDataValue(sender(e.Row, prefix & LookupText(10130)), 0))
                        unitTo = CInt(GetDataValue(sender(e.Row, prefix & LookupText(12566)), 0))
                        ApplyUnitStyle(_currentFundingSource, unitFrom, unitTo, CType(sender, C1FlexGrid), e.Row, prefix & LookupText(13160))
                        sender(e.Row, prefix & LookupText(13160)) = unitTo
                        sender(e.Row, prefix & LookupText(12624)) = 1
                    End If
                    fillDefaultValue(sender, e.Row)
                    ' The refresh uses SetRowTkaValues, which is passed only two of the four
                    ' lookup column names that SetRowValues receives elsewhere.
                    SetRowTkaValues(sender, e.Row, _gridTable, LookupText(10364), LookupText(10384), prefix, IsCheckBoxChecked(GetShowAccountCheckBox(Me)), ShowGridLines, ShowTotals, ShowSignature, ShowPageNumbers, ShowDate, ShowCompanyName, ShowTitle)
                    RemoveTkaCacheEntry(sender, e.Row, prefix)
                    ' When _lotNumber is positive, an empty LookupText(11976) cell, addressed here
                    ' without the prefix, is filled with the text of the box returned by
                    ' GetSoCtBox.
                    If _lotNumber > 0 Then
                        If CallByName(sender, LookupText(10466), CallType.Get, e.Row, LookupText(11976)) = "" Then
                            sender(e.Row, LookupText(11976)) = GetTextBoxText(GetSoCtBox(Me))
                        End If
                    End If
                End If

            Case LookupText(12582), LookupText(13160)
                ' Both column names share this chain, and the LookupText(12608) case runs the same
                ' chain without the ConvertToBaseUnit step.
                ConvertToBaseUnit(_currentFundingSource, sender, e.Row)
                GIA_QD_vs_SO_LUONG_QD___TIEN(sender, e.Row)
                TIEN___GIA(sender, e.Row)

            Case LookupText(12608)
                GIA_QD_vs_SO_LUONG_QD___TIEN(sender, e.Row)
                TIEN___GIA(sender, e.Row)

            Case LookupText(19184)
                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, prefix & LookupText(16288)) = 0
                End If
        End Select

        ' Runs after every branch, including edits to columns that matched no Case.
        totalPhatSinh()

        ' Reads the cell at the position given by the sender's LookupText(22090) and
        ' LookupText(22100) properties, not e.Row and e.Col. If that cell is not empty and the
        ' settings contain columnName, the value is stored under columnName alone, without the
        ' grid name or prefix used for the keys in the branches.
        If Not IsDataEmpty(CallByName(sender, LookupText(10466), CallType.Get, CallByName(sender, LookupText(22090), CallType.Get), CallByName(sender, LookupText(22100), CallType.Get))) Then
            If HasKey(GetSettingValues(GetFormSettings(Me)), columnName) Then
                SetFormDefaultValue(Me, columnName, CallByName(sender, LookupText(10466), CallType.Get, CallByName(sender, LookupText(22090), CallType.Get), CallByName(sender, LookupText(22100), CallType.Get)))
            End If
        End If
    End Sub

End Class
