' Handles a cell change in a C1FlexGrid on NhapKhoForm by reading the changed column's name into w
' and running the branch for that column. Numeric columns are recomputed from one another by
' percentage or by the value in the GetNhapTyGiaEdit box, and then totalPhatSinh is called. Code
' columns either zero a paired numeric column when their text is cleared, or store the text and
' the paired value as form defaults. Several branches, and a last check on the row, call
' fillDefaultValue, SetRowTkaValues and RemoveTkaCacheEntry, always in that order.
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib

Partial Public Class NhapKhoForm
    Inherits FormBase16

    ''' <summary>
    ''' Column keys in the later cases are built by putting v in front of a looked-up name, and
    ''' default keys by putting s and v in front. The six cases before them compare w with the bare
    ''' name, and Case Else keys its default by s and w only. An Exit Sub in either exchange-value
    ''' check skips both totalPhatSinh and the row check at the end.
    ''' </summary>
    Private Sub HandleGridRowColChanged(sender As Object, e As RowColEventArgs)
        Dim s As String = CStr(CallByName(sender, LookupText(10302), CallType.Get))
        ' A missing value here becomes "", so the prefixed column names then equal the bare names.
        Dim v As String = CStr(GetDataValue(CallByName(sender, LookupText(10314), CallType.Get), ""))
        ' The value is read through a chain of late-bound properties: the grid collection is
        ' indexed by e.Col, and then two nested properties are read from it. Select Case compares
        ' it with each case in turn, and only the first match runs.
        Dim w As String = CStr(CallByName(CallByName(CallByName(sender, LookupText(10324), CallType.Get, e.Col), LookupText(10302), CallType.Get), LookupText(18784), CallType.Get))

        Select Case w
            Case LookupText(11146)
                ' An empty cell is skipped. Otherwise both sides go through CDate, so the cell
                ' and the document date must hold convertible dates. The warning only notifies
                ' and does not change the cell.
                If Not IsDataEmpty(sender(e.Row, e.Col)) AndAlso CDate(sender(e.Row, e.Col)) > CDate(GetTextBoxValue(GetDocumentDateEdit(Me))) Then
                    ShowNotification(LookupText(20574), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                End If

            ' When the cell text is cleared, the second column is zeroed only if the lookup on the
            ' grid collection gives more than zero. This is the same guard the later clearing
            ' branches use before they touch an optional column.
            Case LookupText(10990)
                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, v & LookupText(10990)) = "" Then
                    If CallByName(CallByName(sender, LookupText(10324), CallType.Get), LookupText(10448), CallType.Get, v & LookupText(11016)) > 0 Then
                        sender(e.Row, v & LookupText(11016)) = 0
                    End If
                Else
                    ' A non-empty code is looked up with GetDbRowInfo. A rate found there is
                    ' copied into the row only when the row's own rate is still zero, so a rate
                    ' the user typed is kept.
                    Dim y As DataRow = CType(GetDbRowInfo(LookupText(11042), LookupText(10990), sender(e.Row, v & LookupText(10990)).ToString(), "", _dataConnection), DataRow)
                    If y IsNot Nothing AndAlso GetDataValue(sender(e.Row, v & LookupText(11068)), 0D) = 0 Then
                        sender(e.Row, v & LookupText(11068)) = GetDataValue(y(LookupText(11086)), 0D)
                    End If
                    ' This runs whether or not the lookup found a row, with empty values read as
                    ' 0. For example, 250000 and a rate of 10 give RoundAmount(250000 * 10 / 100)
                    ' = 25000.
                    sender(e.Row, v & LookupText(11100)) = RoundAmount(CDec(GetDataValue(sender(e.Row, v & LookupText(11120)), 0) * GetDataValue(sender(e.Row, v & LookupText(11068)), 0) / 100))
                End If

            Case LookupText(11120)
                If Not IsDataEmpty(sender(e.Row, v & LookupText(11120))) Then
                    fillDefaultValue(sender, e.Row)
                    ' Both branches that handle the base amount end with the same three calls in
                    ' the same order as the row check at the end of the method.
                    SetRowTkaValues(sender, e.Row, _gridTable, LookupText(10364), LookupText(10384), v, IsCheckBoxChecked(GetShowAccountCheckBox(Me)), ShowGridLines, ShowTotals, ShowSignature, ShowPageNumbers, ShowDate, ShowCompanyName, ShowTitle)
                    RemoveTkaCacheEntry(sender, e.Row, v)
                End If

            Case LookupText(11068)
                ' When the rate is above zero, it drives both derived columns. When the rate is
                ' DBNull or not positive, the else branch zeroes them both.
                If Not IsDBNull(sender(e.Row, v & LookupText(11068))) AndAlso sender(e.Row, v & LookupText(11068)) > 0 Then
                    ' And does not short-circuit, so the edit box is read even when the first test
                    ' is false. This check stops the rate branch when there is a foreign value but
                    ' no usable exchange value.
                    If (Not IsDBNull(sender(e.Row, v & LookupText(12754))) AndAlso sender(e.Row, v & LookupText(12754)) > 0) And (IsTextValueNull(GetNhapTyGiaEdit(Me)) OrElse GetTextBoxValue(GetNhapTyGiaEdit(Me)) = 0) Then
                        sender(e.Row, v & LookupText(11100)) = 0
                        ShowAlert(LookupText(20686), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                        FocusControl(GetNhapTyGiaEdit(Me))
                        Exit Sub
                    End If
                    ' Nulls are replaced with 0 before the arithmetic below, so the comparisons
                    ' and products work on numbers.
                    If IsDBNull(sender(e.Row, v & LookupText(12754))) Then
                        sender(e.Row, v & LookupText(12754)) = 0
                    End If
                    If IsDBNull(sender(e.Row, v & LookupText(11120))) Then
                        sender(e.Row, v & LookupText(11120)) = 0
                    End If
                    If sender(e.Row, v & LookupText(12754)) <> 0 Then
                        sender(e.Row, v & LookupText(12786)) = sender(e.Row, v & LookupText(12754)) * sender(e.Row, v & LookupText(11068)) / 100
                    End If
                    If sender(e.Row, v & LookupText(11120)) <> 0 Then
                        ' The amount is recomputed only when the base is non-zero. With a zero
                        ' base, any earlier amount stays in the cell.
                        sender(e.Row, v & LookupText(11100)) = RoundAmount(CDec(sender(e.Row, v & LookupText(11120)) * sender(e.Row, v & LookupText(11068)) / 100))
                    End If
                Else
                    sender(e.Row, v & LookupText(12786)) = 0
                    sender(e.Row, v & LookupText(11100)) = 0
                End If
                totalPhatSinh()

            Case LookupText(11100)
                ' A cleared amount is stored as 0 so that totalPhatSinh adds a number.
                If IsDBNull(sender(e.Row, v & LookupText(11100))) Then
                    sender(e.Row, v & LookupText(11100)) = 0
                End If
                totalPhatSinh()

            Case LookupText(12786)
                If IsDBNull(sender(e.Row, v & LookupText(12786))) Then
                    sender(e.Row, v & LookupText(12786)) = 0
                End If
                ' This test uses <= 0, where the rate branch tests only = 0. Either way, the
                ' amount is zeroed and focus moves to the edit box before the method returns.
                If IsTextValueNull(GetNhapTyGiaEdit(Me)) OrElse GetTextBoxValue(GetNhapTyGiaEdit(Me)) <= 0 Then
                    sender(e.Row, v & LookupText(11100)) = 0
                    ShowAlert(LookupText(20686), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                    FocusControl(GetNhapTyGiaEdit(Me))
                    Exit Sub
                End If
                ' The amount is derived only while it is still zero, so a non-zero amount the user
                ' typed survives. For example, 100 with an edit-box value of 24000 gives
                ' RoundAmount(2400000).
                If sender(e.Row, v & LookupText(11100)) = 0 Then
                    sender(e.Row, v & LookupText(11100)) = RoundAmount(CDec(sender(e.Row, v & LookupText(12786)) * GetTextBoxValue(GetNhapTyGiaEdit(Me))))
                End If
                totalPhatSinh()

            ' The cell's text is read through a late-bound property, not the raw cell value. Empty
            ' text zeroes the paired column. Otherwise the text and the paired number, with 0 for
            ' empty, are saved as form defaults under keys prefixed by s and v.
            Case v & LookupText(10364)
                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, v & LookupText(10572)) = 0
                Else
                    SetFormDefaultValue(Me, s & v & LookupText(10364), CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                    SetFormDefaultValue(Me, s & v & LookupText(10572), GetDataValue(sender(e.Row, v & LookupText(10572)), 0))
                End If
                fillDefaultValue(sender, e.Row)
                ' For these two columns the three calls run whether the text was cleared or set.
                SetRowTkaValues(sender, e.Row, _gridTable, LookupText(10364), LookupText(10384), v, IsCheckBoxChecked(GetShowAccountCheckBox(Me)), ShowGridLines, ShowTotals, ShowSignature, ShowPageNumbers, ShowDate, ShowCompanyName, ShowTitle)
                RemoveTkaCacheEntry(sender, e.Row, v)

            Case v & LookupText(10384)
                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, v & LookupText(10614)) = 0
                Else
                    SetFormDefaultValue(Me, s & v & LookupText(10384), CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                    SetFormDefaultValue(Me, s & v & LookupText(10614), GetDataValue(sender(e.Row, v & LookupText(10614)), 0))
                End If
                fillDefaultValue(sender, e.Row)
                SetRowTkaValues(sender, e.Row, _gridTable, LookupText(10364), LookupText(10384), v, IsCheckBoxChecked(GetShowAccountCheckBox(Me)), ShowGridLines, ShowTotals, ShowSignature, ShowPageNumbers, ShowDate, ShowCompanyName, ShowTitle)
                RemoveTkaCacheEntry(sender, e.Row, v)

            ' This branch only clears: it zeroes the paired column and, if the guarded column is
            ' there, blanks it. Nothing is saved as a default.
            Case v & LookupText(146)
                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, v & LookupText(10764)) = 0
                    If CallByName(CallByName(sender, LookupText(10324), CallType.Get), LookupText(10448), CallType.Get, v & LookupText(10748)) > 0 Then
                        sender(e.Row, v & LookupText(10748)) = ""
                    End If
                End If

            Case v & LookupText(10778)
                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, v & LookupText(10794)) = 0
                Else
                    SetFormDefaultValue(Me, s & v & LookupText(10778), CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                    SetFormDefaultValue(Me, s & v & LookupText(10794), GetDataValue(sender(e.Row, v & LookupText(10794)), 0))
                End If

            Case v & LookupText(290)
                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, v & LookupText(10810)) = 0
                Else
                    SetFormDefaultValue(Me, s & v & LookupText(290), CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                    SetFormDefaultValue(Me, s & v & LookupText(10810), GetDataValue(sender(e.Row, v & LookupText(10810)), 0))
                End If

            Case v & LookupText(10824)
                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, v & LookupText(10840)) = 0
                Else
                    SetFormDefaultValue(Me, s & v & LookupText(10824), CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                    SetFormDefaultValue(Me, s & v & LookupText(10840), GetDataValue(sender(e.Row, v & LookupText(10840)), 0))
                End If

            Case v & LookupText(414)
                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, v & LookupText(10856)) = 0
                    sender(e.Row, v & LookupText(414)) = ""
                    If CallByName(CallByName(sender, LookupText(10324), CallType.Get), LookupText(10448), CallType.Get, v & LookupText(18838)) > 0 Then
                        sender(e.Row, v & LookupText(18838)) = ""
                    End If
                Else
                    SetFormDefaultValue(Me, s & v & LookupText(414), CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                    SetFormDefaultValue(Me, s & v & LookupText(10856), GetDataValue(sender(e.Row, v & LookupText(10856)), 0))
                End If

            Case v & LookupText(10870)
                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, v & LookupText(10886)) = 0
                    sender(e.Row, v & LookupText(10870)) = ""
                Else
                    SetFormDefaultValue(Me, s & v & LookupText(10870), CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                    SetFormDefaultValue(Me, s & v & LookupText(10886), GetDataValue(sender(e.Row, v & LookupText(10886)), 0))
                End If

            Case v & LookupText(540)
                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, v & LookupText(10902)) = 0
                    sender(e.Row, v & LookupText(540)) = ""
                    If CallByName(CallByName(sender, LookupText(10324), CallType.Get), LookupText(10448), CallType.Get, v & LookupText(20736)) > 0 Then
                        sender(e.Row, v & LookupText(20736)) = ""
                    End If
                Else
                    SetFormDefaultValue(Me, s & v & LookupText(540), CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                    SetFormDefaultValue(Me, s & v & LookupText(10902), GetDataValue(sender(e.Row, v & LookupText(10902)), 0))
                End If

            Case v & LookupText(10916)
                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, v & LookupText(10932)) = 0
                    sender(e.Row, v & LookupText(10916)) = ""
                Else
                    SetFormDefaultValue(Me, s & v & LookupText(10916), CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                    SetFormDefaultValue(Me, s & v & LookupText(10932), GetDataValue(sender(e.Row, v & LookupText(10932)), 0))
                End If

            Case v & LookupText(662)
                If CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, v & LookupText(2828)) = 0
                    sender(e.Row, v & LookupText(662)) = ""
                Else
                    SetFormDefaultValue(Me, s & v & LookupText(662), CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                    SetFormDefaultValue(Me, s & v & LookupText(2828), GetDataValue(sender(e.Row, v & LookupText(2828)), 0))
                End If

            Case Else
                ' Any other column saves its non-empty text as a form default under s and w, with
                ' no v prefix.
                If Not IsDataEmpty(CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col)) Then
                    SetFormDefaultValue(Me, s & w, CallByName(sender, LookupText(10466), CallType.Get, e.Row, e.Col))
                End If
        End Select

        ' This runs after every branch that did not exit early. When the late-bound property of
        ' row e.Row is empty, the row is refilled, even if the branch above already made the same
        ' three calls.
        If IsDataEmpty(CallByName(CallByName(sender, LookupText(11276), CallType.Get, e.Row), LookupText(11288), CallType.Get)) Then
            fillDefaultValue(sender, e.Row)
            SetRowTkaValues(sender, e.Row, _gridTable, LookupText(10364), LookupText(10384), v, IsCheckBoxChecked(GetShowAccountCheckBox(Me)), ShowGridLines, ShowTotals, ShowSignature, ShowPageNumbers, ShowDate, ShowCompanyName, ShowTitle)
            RemoveTkaCacheEntry(sender, e.Row, v)
        End If
    End Sub
End Class
