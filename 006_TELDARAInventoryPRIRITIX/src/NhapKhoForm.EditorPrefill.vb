' Prefills a grid's cell editor when the current cell changes, choosing the source from a value
' read off the current column. Every grid access is late-bound through CallByName, with property
' names supplied by LookupText. The handler reads an identifier from the sender and a value from
' the current column, may force uppercase input, and then fills the editor text only while it is
' still empty. The text comes from other boxes on the form, the form settings table, sums from the
' subtotal grid, or a form default, each keyed by the sender value joined to the column value.
Imports C1.Win.C1FlexGrid

Partial Public Class NhapKhoForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Handles row/column change events. Because each member access is late-bound, a sender without
    ''' one of the looked-up properties fails at run time with a missing-member error instead of at
    ''' compile time.
    ''' </summary>
    Private Sub HandleGridRowColChange(ByVal sender As Object, ByVal e As RowColEventArgs)
        Dim s As String
        Dim v As String
        Dim x As Integer
        Dim y As Integer

        s = CStr(ToStringValue(CallByName(sender, LookupText(10302), CallType.Get)))
        ToStringValue(GetDataValue(CallByName(sender, LookupText(10314), CallType.Get), ""))
        ' v is read from the column at GetEventColumn(e) through two nested properties. It alone
        ' picks the branch below, and it is appended to s to form the key for settings and
        ' defaults.
        v = CStr(ToStringValue(CallByName(CallByName(CallByName(sender, LookupText(10324), CallType.Get, GetEventColumn(e)), LookupText(10302), CallType.Get), LookupText(18784), CallType.Get)))

        ' Casing sits in its own Select so these three column values get uppercase input whether
        ' or not anything is filled. The first of them has no prefill in the next Select.
        Select Case v
            Case LookupText(802), LookupText(11182), LookupText(11164)
                SetTextBoxCharacterCasing(CType(CallByName(sender, LookupText(12276), CallType.Get), TextBox), CharacterCasing.Upper)
        End Select

        Select Case v
            Case LookupText(802)

            ' Each branch tests the editor text for emptiness first, so text already in the editor
            ' is kept.
            Case LookupText(10970)
                If CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get) = "" Then
                    CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Let, GetTextBoxText(GetDienGiaiBox(Me)))
                End If

            Case LookupText(10948)
                If CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get) = "" Then
                    CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Let, GetTextBoxText(GetDienGiaiBox(Me)))
                End If

            ' These two column values take their text from the GetMaDtBox box instead.
            Case LookupText(146), LookupText(11198)
                If CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get) = "" Then
                    CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Let, GetTextBoxText(GetMaDtBox(Me)))
                End If

            ' The emptiness test reads one editor property, while the fill writes the value box's
            ' content into a different one, LookupText(17036).
            Case LookupText(11146)
                If CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get) = "" Then
                    CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17036), CallType.Let, GetTextBoxValue(GetValueBox(Me)))
                End If

            ' Only a key s & v present in the settings table, together with an existing editor,
            ' copies the stored item's string form in. A missing key leaves the editor as it is,
            ' with no default.
            Case LookupText(10384)
                If HasKey(GetSettingValues(GetFormSettings(Me)), s & v) Then
                    If CallByName(sender, LookupText(12276), CallType.Get) IsNot Nothing Then
                        If IsDataEmpty(CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get)) Then
                            CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Let, GetHashtableItem(GetSettingValues(GetFormSettings(Me)), s & v).ToString())
                        End If
                    End If
                End If

            Case LookupText(10364)
                If HasKey(GetSettingValues(GetFormSettings(Me)), s & v) Then
                    If CallByName(sender, LookupText(12276), CallType.Get) IsNot Nothing Then
                        If IsDataEmpty(CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get)) Then
                            CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Let, GetHashtableItem(GetSettingValues(GetFormSettings(Me)), s & v).ToString())
                        End If
                    End If
                End If

            Case LookupText(11120)
                If IsDataEmpty(CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get)) Then
                    ' x is the count returned for the subtotal grid's fixed rows, used directly as
                    ' the row index to read.
                    x = GetGridFixedRowCount(GetGridRows(GetSubtotalEdit(Me)))
                    ' Fills first plus second minus third column of that row, with 0 passed to
                    ' GetDataValue as the fallback. For cells 100, 20 and 5 the editor receives
                    ' 115.
                    CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Let, GetDataValue(GetGridCell(GetSubtotalEdit(Me), x, LookupText(11912)), 0) + GetDataValue(GetGridCell(GetSubtotalEdit(Me), x, LookupText(12668)), 0) - GetDataValue(GetGridCell(GetSubtotalEdit(Me), x, LookupText(11958)), 0))
                End If

            Case LookupText(12754)
                If IsDataEmpty(CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get)) Then
                    y = GetGridFixedRowCount(GetGridRows(GetSubtotalEdit(Me)))
                    ' Same sum on three other subtotal columns, using the same row index.
                    CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Let, GetDataValue(GetGridCell(GetSubtotalEdit(Me), y, LookupText(11678)), 0) + GetDataValue(GetGridCell(GetSubtotalEdit(Me), y, LookupText(12686)), 0) - GetDataValue(GetGridCell(GetSubtotalEdit(Me), y, LookupText(12710)), 0))
                End If

            Case Else
                If CallByName(sender, LookupText(12276), CallType.Get) IsNot Nothing Then
                    If IsDataEmpty(CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Get)) Then
                        ' Any other column value falls back to GetFormDefaultValue with key s & v
                        ' and an empty-string fallback, again only for an existing, empty editor.
                        CallByName(CallByName(sender, LookupText(12276), CallType.Get), LookupText(17594), CallType.Let, GetFormDefaultValue(Me, s & v, ""))
                    End If
                End If
        End Select
    End Sub
End Class
