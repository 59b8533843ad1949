' Handles events on the grid that lists the goods lines of a sales document. The handlers react to
' row changes, row selection, Shift+F8 and Ctrl+Insert on that grid. Grid and column members are
' reached late-bound through CallByName, with their names taken from resource strings. The
' Shift+F8 path works on the bound _detailTable rows, checks the lock on _goodsIssue and ends by
' recalculating totals through totalPhatSinh. Ctrl+Insert opens a DoiTuongClass selection list
' over _objectTable.
Imports TELDARA.Dictionary
Imports TELDARA.Extensions
Imports C1.Win.C1Command
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Transaction
Imports TELDARA.Inventory
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1List

Partial Public Class BanHangForm
    Inherits FormBase16

#Region "Lưới danh sách hàng hóa phát sinh"

    Private Sub HandleGridRowChange(ByVal sender As Object, ByVal e As RangeEventArgs)
        ' The handler stops when the flag property read from the grid is true, or when the form's
        ' action state is anything other than 21 or 31.
        If CallByName(sender, GetResourceString(20752), CallType.Get) Or (Not (GetActionState(Me) = 21) And Not (GetActionState(Me) = 31)) Then Exit Sub

        ' A negative top row means no row is selected, so there is nothing to act on.
        If e.NewRange.TopRow < 0 Then Exit Sub

        If e.NewRange.TopRow <> e.OldRange.TopRow Then
            ' The grid method runs only when the row actually changes and the new row's keyed cell
            ' is an empty string. Clicking again within the same row does nothing.
            If CallByName(sender, GetResourceString(10466), CallType.Get, e.NewRange.TopRow, GetResourceString(802)) = "" Then
                CallByName(sender, GetResourceString(19142), CallType.Method, e.NewRange.TopRow)
            End If
        End If
    End Sub

    Private Sub HandleGridSelectionAction(ByVal sender As Object, ByVal e As RangeEventArgs)
        Dim rowIndex As Integer
        Dim allowed As Boolean

        If CBool(CallByName(sender, GetResourceString(20752), CallType.Get)) Then Exit Sub
        If Not IsFormEditable(Me) Then Exit Sub

        ' Works on the row being left, taken from OldRange, not the row now selected.
        rowIndex = e.OldRange.TopRow

        ' Rows outside the range bounded by two properties of the row collection are ignored. The
        ' lower bound is inclusive and the upper bound is exclusive.
        If rowIndex < CallByName(CallByName(sender, GetResourceString(11276), CallType.Get), GetResourceString(10336), CallType.Get) Or rowIndex >= CallByName(CallByName(sender, GetResourceString(11276), CallType.Get), GetResourceString(10350), CallType.Get) Then Exit Sub

        ' A row whose per-row flag is true is skipped, so the column states stay as they are.
        If CBool(CallByName(CallByName(sender, GetResourceString(11276), CallType.Get, rowIndex), GetResourceString(20768), CallType.Get)) Then Exit Sub

        ' This column's state is always set to True before the row is checked, because it is the
        ' first half of the next pair test.
        CallByName(CallByName(sender, GetResourceString(10324), CallType.Get, GetResourceString(146)), GetResourceString(20782), CallType.Let, True)

        ' Each test reads row values with 0 passed as the fallback. A column becomes enabled only
        ' when every value in its test converts to True.
        allowed = CBool(GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, rowIndex, GetResourceString(146)), 0)) And CBool(GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, rowIndex, GetResourceString(10778)), 0))
        If allowed Then
            ' This property is only ever set to True here and is never reset. When a test fails,
            ' for example when the row value is 0, only the property on the next line changes to
            ' False.
            CallByName(CallByName(sender, GetResourceString(10324), CallType.Get, GetResourceString(10778)), GetResourceString(160), CallType.Let, allowed)
        End If
        CallByName(CallByName(sender, GetResourceString(10324), CallType.Get, GetResourceString(10778)), GetResourceString(20782), CallType.Let, allowed)

        allowed = CBool(GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, rowIndex, GetResourceString(290)), 0)) And CBool(GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, rowIndex, GetResourceString(10824)), 0))
        If allowed Then
            CallByName(CallByName(sender, GetResourceString(10324), CallType.Get, GetResourceString(10824)), GetResourceString(160), CallType.Let, allowed)
        End If
        CallByName(CallByName(sender, GetResourceString(10324), CallType.Get, GetResourceString(10824)), GetResourceString(20782), CallType.Let, allowed)

        allowed = CBool(GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, rowIndex, GetResourceString(414)), 0))
        If allowed Then
            CallByName(CallByName(sender, GetResourceString(10324), CallType.Get, GetResourceString(414)), GetResourceString(160), CallType.Let, allowed)
        End If
        CallByName(CallByName(sender, GetResourceString(10324), CallType.Get, GetResourceString(414)), GetResourceString(20782), CallType.Let, allowed)

        allowed = CBool(GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, rowIndex, GetResourceString(540)), 0))
        If allowed Then
            CallByName(CallByName(sender, GetResourceString(10324), CallType.Get, GetResourceString(540)), GetResourceString(160), CallType.Let, allowed)
        End If
        CallByName(CallByName(sender, GetResourceString(10324), CallType.Get, GetResourceString(540)), GetResourceString(20782), CallType.Let, allowed)

        allowed = CBool(GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, rowIndex, GetResourceString(662)), 0))
        If allowed Then
            CallByName(CallByName(sender, GetResourceString(10324), CallType.Get, GetResourceString(662)), GetResourceString(160), CallType.Let, allowed)
        End If
        CallByName(CallByName(sender, GetResourceString(10324), CallType.Get, GetResourceString(662)), GetResourceString(20782), CallType.Let, allowed)
    End Sub

    Private Sub HandleKeyDownAction(ByVal sender As Object, ByVal e As KeyEventArgs)
        Dim message As String

        ' A negative current-row index means no row is active, so the key is ignored.
        If CallByName(sender, GetResourceString(18924), CallType.Get) < 0 Then Exit Sub
        If Not IsFormEditable(Me) Then Exit Sub
        If Not e.Shift Then Exit Sub
        If e.KeyCode <> Keys.F8 Then Exit Sub

        ' The grid method runs before the row's value is read, so the checks below see any change
        ' it makes.
        CallByName(sender, GetResourceString(20810), CallType.Method)

        ' The lock check applies only when the row's field is nonzero.
        If GetDataValue(sender(CallByName(sender, GetResourceString(18924), CallType.Get), GetResourceString(14042)), 0) <> 0 Then
            message = String.Empty
            If TransactionHelper.IsLocked(GetPsId(_goodsIssue), 32, message) Then
                message = CStr(ConcatThreeStrings(FormatTextPair(GetResourceString(20840), GetDocumentNumber(_goodsIssue)), GetResourceString(19024), message))
                ' If the document is locked, the message joins the document number with the lock
                ' reason. The handler then exits without recalculating totals.
                ShowMessage(message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                Exit Sub
            End If
        End If

        ' The confirmation defaults to No through Button2, so a stray Enter does not apply the
        ' change.
        If ShowMessage(GetResourceString(20928), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = DialogResult.Yes Then
            sender(CallByName(sender, GetResourceString(18924), CallType.Get), GetResourceString(13882)) = -1
            ' Setting the field to -1 is committed to _detailTable before the grid method runs, so
            ' that method sees the stored value.
            Me.BindingContext(_detailTable).EndCurrentEdit()
            CallByName(sender, GetResourceString(19142), CallType.Method)
        End If

        ' Totals are recalculated whether the user answered Yes or No.
        totalPhatSinh()
    End Sub

    Private Sub HandleKeyEditInsert(ByVal sender As Object, ByVal e As KeyEditEventArgs)
        Dim column As Object

        If Not e.Control Then Exit Sub
        If e.KeyCode <> Keys.Insert Then Exit Sub

        ' Finds the column object at the grid's current column index.
        column = CallByName(sender, GetResourceString(10324), CallType.Get, CallByName(sender, GetResourceString(21032), CallType.Get))

        ' Only a column whose inner property equals this resource string opens the selection list.
        If CallByName(CallByName(column, GetResourceString(10302), CallType.Get), GetResourceString(18784), CallType.Get) = GetResourceString(11198) Then
            Dim doiTuong As New DoiTuongClass
            Dim editor As Object = CallByName(sender, GetResourceString(12276), CallType.Get)
            Dim editorText As Object = CallByName(editor, GetResourceString(17594), CallType.Get)
            doiTuong.SelectList(Me, sender, _objectTable, CStr(GetResourceString(21042)), CType(m_BIT_LOAI_DT, eLoaiDoiTuong), CStr(GetResourceString(146)), editorText, False, "", "")
            ' Whatever editorText holds after SelectList is written back into the active editor.
            CallByName(editor, GetResourceString(17594), CallType.Let, editorText)
        End If
    End Sub
#End Region

End Class
