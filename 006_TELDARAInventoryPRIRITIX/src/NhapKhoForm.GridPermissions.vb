' Grid event handlers for the stock-receipt form that react to top-row changes, enable or lock
' columns per row, and handle the Shift+F8 and Ctrl+Insert key combinations. Every grid member is
' reached through CallByName with a name from LookupText, so a wrong lookup entry fails only at
' run time. The handlers share no fields. They depend on GetActionState, IsFormEditable and
' GetDataValue from the form base, and on ItemTable and ObjectTable for data.
Imports TELDARA.Transaction
Imports TELDARA.Extensions
Imports TELDARA.Dictionary
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid

Partial Public Class NhapKhoForm
    Inherits FormBase16


#Region "Khai bao bien"

#End Region

    ''' <summary>
    ''' Invokes a looked-up method on the grid for the new top row, but only when that row's
    ''' looked-up cell is an empty string.
    ''' </summary>
    Private Sub OnGridTopRowChanged(sender As Object, e As RangeEventArgs)
        ' VB Or does not short-circuit, so both operands are evaluated. The handler exits when the
        ' grid flag is set or when the action state is neither 21 nor 31.
        If CallByName(sender, LookupText(20752), CallType.Get) Or (Not (GetActionState(Me) = 21) And Not (GetActionState(Me) = 31)) Then Exit Sub

        ' A negative top row means there is no row to act on.
        If e.NewRange.TopRow < 0 Then Exit Sub

        ' Skips events that do not actually move the top row.
        If e.NewRange.TopRow = e.OldRange.TopRow Then Exit Sub

        If CallByName(sender, LookupText(10466), CallType.Get, e.NewRange.TopRow, LookupText(802)) = "" Then
            CallByName(sender, LookupText(19142), CallType.Method, e.NewRange.TopRow)
        End If
    End Sub


    ''' <summary>
    ''' Sets column access from the data of the row being left (OldRange), not the one being
    ''' entered.
    ''' </summary>
    Private Sub ApplyRowPermissions(sender As Object, e As RangeEventArgs)
        Dim allowed As Boolean

        If CallByName(sender, LookupText(20752), CallType.Get) Then Exit Sub
        If Not IsFormEditable(Me) Then Exit Sub

        Dim row As Integer = e.OldRange.TopRow

        ' Row bounds come from two properties of the same looked-up row collection. The lower
        ' bound is inclusive and the upper bound exclusive.
        If row < CallByName(CallByName(sender, LookupText(11276), CallType.Get), LookupText(10336), CallType.Get) Or row >= CallByName(CallByName(sender, LookupText(11276), CallType.Get), LookupText(10350), CallType.Get) Then Exit Sub
        ' Rows whose looked-up flag is true keep their current column settings.
        If CallByName(CallByName(sender, LookupText(11276), CallType.Get, row), LookupText(20768), CallType.Get) Then Exit Sub

        ' The key column always has this property set to True before the per-column checks run.
        CallByName(CallByName(sender, LookupText(10324), CallType.Get, LookupText(146)), LookupText(20782), CallType.Let, True)

        ' Missing values default to 0, so a null cell makes a column not allowed. When allowed,
        ' both properties are set to True. Otherwise only the looked-up 20782 property is set to
        ' False and property 160 keeps its previous value.
        allowed = CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, row, LookupText(146)), 0)) And CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, row, LookupText(10778)), 0))
        If allowed Then
            CallByName(CallByName(sender, LookupText(10324), CallType.Get, LookupText(10778)), LookupText(160), CallType.Let, allowed)
            CallByName(CallByName(sender, LookupText(10324), CallType.Get, LookupText(10778)), LookupText(20782), CallType.Let, allowed)
        Else
            CallByName(CallByName(sender, LookupText(10324), CallType.Get, LookupText(10778)), LookupText(20782), CallType.Let, allowed)
        End If

        ' Column 290 opens when either flag is set. With 290 = 1 and 10824 = 0 it opens, but the
        ' next check closes column 10824.
        allowed = CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, row, LookupText(290)), 0)) Or CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, row, LookupText(10824)), 0))
        If allowed Then
            CallByName(CallByName(sender, LookupText(10324), CallType.Get, LookupText(290)), LookupText(160), CallType.Let, allowed)
            CallByName(CallByName(sender, LookupText(10324), CallType.Get, LookupText(290)), LookupText(20782), CallType.Let, allowed)
        Else
            CallByName(CallByName(sender, LookupText(10324), CallType.Get, LookupText(290)), LookupText(20782), CallType.Let, allowed)
        End If

        ' Column 10824 needs both the 290 and 10824 flags.
        allowed = CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, row, LookupText(290)), 0)) And CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, row, LookupText(10824)), 0))
        If allowed Then
            CallByName(CallByName(sender, LookupText(10324), CallType.Get, LookupText(10824)), LookupText(160), CallType.Let, allowed)
            CallByName(CallByName(sender, LookupText(10324), CallType.Get, LookupText(10824)), LookupText(20782), CallType.Let, allowed)
        Else
            CallByName(CallByName(sender, LookupText(10324), CallType.Get, LookupText(10824)), LookupText(20782), CallType.Let, allowed)
        End If

        ' The remaining three columns each depend only on their own row value.
        allowed = CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, row, LookupText(414)), 0))
        If allowed Then
            CallByName(CallByName(sender, LookupText(10324), CallType.Get, LookupText(414)), LookupText(160), CallType.Let, allowed)
            CallByName(CallByName(sender, LookupText(10324), CallType.Get, LookupText(414)), LookupText(20782), CallType.Let, allowed)
        Else
            CallByName(CallByName(sender, LookupText(10324), CallType.Get, LookupText(414)), LookupText(20782), CallType.Let, allowed)
        End If

        allowed = CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, row, LookupText(540)), 0))
        If allowed Then
            CallByName(CallByName(sender, LookupText(10324), CallType.Get, LookupText(540)), LookupText(160), CallType.Let, allowed)
            CallByName(CallByName(sender, LookupText(10324), CallType.Get, LookupText(540)), LookupText(20782), CallType.Let, allowed)
        Else
            CallByName(CallByName(sender, LookupText(10324), CallType.Get, LookupText(540)), LookupText(20782), CallType.Let, allowed)
        End If

        allowed = CBool(GetDataValue(CallByName(sender, LookupText(10722), CallType.Get, row, LookupText(662)), 0))
        If allowed Then
            CallByName(CallByName(sender, LookupText(10324), CallType.Get, LookupText(662)), LookupText(160), CallType.Let, allowed)
            CallByName(CallByName(sender, LookupText(10324), CallType.Get, LookupText(662)), LookupText(20782), CallType.Let, allowed)
        Else
            CallByName(CallByName(sender, LookupText(10324), CallType.Get, LookupText(662)), LookupText(20782), CallType.Let, allowed)
        End If
    End Sub

    ''' <summary>
    ''' Handles Shift+F8 on an editable form when the grid's looked-up index is not negative.
    ''' </summary>
    Private Sub OnGridKeyDown(sender As Object, e As KeyEventArgs)

        If CallByName(sender, LookupText(18924), CallType.Get) < 0 Then Exit Sub
        If Not IsFormEditable(Me) Then Exit Sub
        If Not e.Shift Then Exit Sub
        If e.KeyCode <> Keys.F8 Then Exit Sub

        ' This grid method runs before the prompt, whatever the answer.
        CallByName(sender, LookupText(20810), CallType.Method)

        ' Button2 is the default, so pressing Enter means No.
        If ShowNotification(LookupText(20928), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = DialogResult.Yes Then
            ' Writes -1 into the looked-up column of that row. Ending the edit then commits it to
            ' ItemTable's current binding before the next grid method runs.
            sender(CallByName(sender, LookupText(18924), CallType.Get), LookupText(13882)) = -1
            Me.BindingContext(ItemTable).EndCurrentEdit()
            CallByName(sender, LookupText(19142), CallType.Method)
        End If

        ' Runs whether or not the user confirmed.
        totalPhatSinh()
    End Sub


    ''' <summary>
    ''' Ctrl+Insert opens a selection list, but only for a column whose looked-up property matches
    ''' the looked-up text.
    ''' </summary>
    Private Sub OnGridKeyEdit(sender As Object, e As KeyEditEventArgs)

        If Not e.Control Then Exit Sub
        If e.KeyCode <> Keys.Insert Then Exit Sub

        ' The column is found by the index held in a looked-up grid property.
        Dim col As Object = CallByName(sender, LookupText(10324), CallType.Get, CallByName(sender, LookupText(21032), CallType.Get))

        If CallByName(CallByName(col, LookupText(10302), CallType.Get), LookupText(18784), CallType.Get) = LookupText(11198) Then
            Dim ncc As New DoiTuongClass
            Dim editor As Object = CallByName(sender, LookupText(12276), CallType.Get)
            Dim editorText As Object = CallByName(editor, LookupText(17594), CallType.Get)
            ' Opens the list from ObjectTable, filtered by m_BIT_LOAI_DT, starting from the
            ' editor's current text.
            ncc.SelectList(Me, sender, ObjectTable, LookupText(21042), m_BIT_LOAI_DT, LookupText(146), editorText, False, "", "")
            ' The editor text is written back after the list closes.
            CallByName(editor, LookupText(17594), CallType.Let, editorText)
        End If

    End Sub

End Class
