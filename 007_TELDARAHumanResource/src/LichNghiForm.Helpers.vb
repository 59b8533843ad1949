' Shared helpers that each take loosely typed Object arguments, cast them with DirectCast to a
' concrete WinForms, ComponentOne grid or input, data or bit1LichNghi type, and then do a single
' property access, call or conversion on them. A wrong runtime type throws InvalidCastException at
' the cast. Nothing passes through the cast, and the member access that follows then throws
' NullReferenceException. The only shared state touched is DefaultCache. The record setters, such
' as SetMaLichNghi, write into one bit1LichNghi instance, which InsertLichNghi or UpdateLichNghi
' then hands to that record's own Insert or Update.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.Extensions

Partial Public Class LichNghiForm
    Inherits FormBase16

    Friend Shared Sub SelectControl(target As Object)
        DirectCast(target, Control).Select()
    End Sub

    Friend Shared Sub GridOnSelect(grid As Object, isSelect As Boolean, row As Integer, col As Integer, refresh As Boolean)
        Fx.C1Grid_OnSelect(DirectCast(grid, C1FlexGrid), isSelect, row, col, refresh)
    End Sub

    Friend Shared Function GetGridRow(rows As Object, index As Integer) As Object
        Return DirectCast(rows, RowCollection)(index)
    End Function

    Friend Shared Sub SetRowSelected(row As Object, selected As Boolean)
        DirectCast(row, Row).Selected = selected
    End Sub

    Friend Shared Sub SetTextBoxText(textBox As Object, text As Object)
        DirectCast(textBox, TextBox).Text = DirectCast(text, String)
    End Sub

    Friend Shared Sub SetCheckBoxChecked(checkBox As Object, value As Boolean)
        DirectCast(checkBox, CheckBox).Checked = value
    End Sub

    ''' <summary>
    ''' Date.Today carries a time of midnight, so it compares equal to dates that hold no time part.
    ''' </summary>
    Friend Shared Function GetToday() As Date
        Return Date.Today
    End Function

    Friend Shared Function GetTextBoxText(textBox As Object) As Object
        Return DirectCast(textBox, TextBox).Text
    End Function

    Friend Shared Function CompareText(left As Object, right As Object, textCompare As Boolean) As Integer
        ' StrComp returns -1, 0 or 1 and treats Nothing as an empty string. With textCompare it
        ' compares case-insensitively by culture, so "abc" against "ABC" gives 0, while Binary
        ' compares character codes, so "a" (97) against "A" (65) gives 1.
        Return StrComp(DirectCast(left, String), DirectCast(right, String), If(textCompare, CompareMethod.Text, CompareMethod.Binary))
    End Function

    Friend Shared Function ShowThongBao(message As Object, buttons As MessageBoxButtons, icon As MessageBoxIcon, alignment As ContentAlignment, caption As Object, defaultButton As eDefaultButton) As DialogResult
        Return Fx.ThongBao(DirectCast(message, String), buttons, icon, alignment, DirectCast(caption, String), defaultButton)
    End Function

    Friend Shared Function GetInputValue(textBox As Object) As Object
        Return DirectCast(textBox, C1TextBox).Value
    End Function

    Friend Shared Function GetNumericText(numericEdit As Object) As Object
        Return DirectCast(numericEdit, C1NumericEdit).Text
    End Function

    Friend Shared Function OrValues(left As Object, right As Object) As Object
        ' This is a late-bound Or, so its meaning follows the runtime types. For two Booleans it
        ' is a logical Or, and for two integers it is bitwise, for example 5 Or 3 = 7.
        Return left Or right
    End Function

    Friend Shared Function ToBooleanValue(value As Object) As Boolean
        ' CBool maps any nonzero number to True and Nothing to False. A string must read as
        ' "True", "False" or a number, or an InvalidCastException is thrown.
        Return CBool(value)
    End Function

    Friend Shared Sub SetMaLichNghi(record As Object, value As Object)
        DirectCast(record, bit1LichNghi).MA_LICHNGHI = DirectCast(value, String)
    End Sub

    Friend Shared Sub SetTenLichNghi(record As Object, value As Object)
        DirectCast(record, bit1LichNghi).TEN_LICHNGHI = DirectCast(value, String)
    End Sub

    Friend Shared Function ToDateValue(value As Object) As Date
        ' CDate parses strings using the current culture, and Nothing converts to the default Date
        ' rather than throwing.
        Return CDate(value)
    End Function

    Friend Shared Sub SetNgayNghi(record As Object, Value As Date)
        DirectCast(record, bit1LichNghi).NGAY_NGHI = Value
    End Sub

    Friend Shared Function ToDecimalValue(value As Object) As Decimal
        ' CDec also parses strings by the current culture, so the decimal separator depends on it,
        ' and Nothing becomes 0.
        Return CDec(value)
    End Function

    Friend Shared Sub SetHeSoCong(record As Object, Value As Decimal)
        DirectCast(record, bit1LichNghi).HESO_CONG = Value
    End Sub

    Friend Shared Sub SetDienGiai(record As Object, value As Object)
        DirectCast(record, bit1LichNghi).DIEN_GIAI = DirectCast(value, String)
    End Sub

    Friend Shared Function GetBackColor(control As Object) As Color
        Return DirectCast(control, Control).BackColor
    End Function

    Friend Shared Function ConcatStrings(values As Object) As Object
        ' String.Concat treats null elements as empty, so {"a", Nothing, "b"} gives "ab".
        Return String.Concat(DirectCast(values, String()))
    End Function

    Friend Shared Sub SetRgbColor(record As Object, value As Object)
        DirectCast(record, bit1LichNghi).RGB_COLOR = DirectCast(value, String)
    End Sub

    Friend Shared Function GetCheckBoxChecked(checkBox As Object) As Boolean
        Return DirectCast(checkBox, CheckBox).Checked
    End Function

    Friend Shared Sub SetLapThu(record As Object, Value As Boolean)
        DirectCast(record, bit1LichNghi).LAP_THU = Value
    End Sub

    Friend Shared Sub SetLapNgay(record As Object, Value As Boolean)
        DirectCast(record, bit1LichNghi).LAP_NGAY = Value
    End Sub

    Friend Shared Sub SetLapThang(record As Object, Value As Boolean)
        DirectCast(record, bit1LichNghi).LAP_THANG = Value
    End Sub

    Friend Shared Sub SetLapNam(record As Object, Value As Boolean)
        DirectCast(record, bit1LichNghi).LAP_NAM = Value
    End Sub

    Friend Shared Sub SetApDung(record As Object, Value As Boolean)
        DirectCast(record, bit1LichNghi).AP_DUNG = Value
    End Sub

    Friend Shared Function GetGridRowIndex(grid As Object) As Integer
        Return DirectCast(grid, C1FlexGridBase).Row
    End Function

    Friend Shared Function GetGridCell(grid As Object, row As Integer, colName As Object) As Object
        ' Reads the cell value by row index and column name, not by column position.
        Return DirectCast(grid, C1FlexGridBase)(row, DirectCast(colName, String))
    End Function

    Friend Shared Function ToIntegerValue(value As Object) As Integer
        ' CInt rounds halves to the nearest even number, so 2.5 becomes 2 and 3.5 becomes 4.
        Return CInt(value)
    End Function

    Friend Shared Sub SetIdLichNghi(record As Object, Value As Integer)
        DirectCast(record, bit1LichNghi).ID_LICHNGHI = Value
    End Sub

    Friend Shared Function GetIdLichNghi(record As Object) As Integer
        Return DirectCast(record, bit1LichNghi).ID_LICHNGHI
    End Function

    Friend Shared Sub AlertMessage(message As Object, interval As Integer, icon As MessageBoxIcon, alignment As ContentAlignment)
        Fx.Alert(DirectCast(message, String), interval, icon, alignment)
    End Sub

    Friend Shared Function GetMemberName(member As Object) As Object
        Return DirectCast(member, System.Reflection.MemberInfo).Name
    End Function

    Friend Shared Function ConcatTwo(first As Object, second As Object) As Object
        Return String.Concat(DirectCast(first, String), DirectCast(second, String))
    End Function

    Friend Shared Sub SetCacheValue(key As Object, value As Object)
        ' Writes into the shared DefaultCache, so a later write with the same key replaces the
        ' value seen by every reader of that key.
        DefaultCache.SetCache(DirectCast(key, String), value)
    End Sub

    Friend Shared Function GetTableRows(table As Object) As Object
        Return DirectCast(table, DataTable).Rows
    End Function

    Friend Shared Function GetDataRowCount(rows As Object) As Integer
        ' DataRowCollection.Count also includes rows marked Deleted until AcceptChanges runs.
        Return DirectCast(rows, DataRowCollection).Count
    End Function

    Friend Shared Function ToStringValue(value As Object) As Object
        Return CStr(value)
    End Function

    Friend Shared Function GetMaLichNghi(record As Object) As Object
        Return DirectCast(record, bit1LichNghi).MA_LICHNGHI
    End Function

    Friend Shared Function ConcatThree(first As Object, second As Object, third As Object) As Object
        Return String.Concat(DirectCast(first, String), DirectCast(second, String), DirectCast(third, String))
    End Function

    Friend Shared Sub RemoveGridItem(grid As Object)
        DirectCast(grid, C1FlexGridBase).RemoveItem()
    End Sub

    Friend Shared Function GetOwnerForm(form As Object) As Object
        Return DirectCast(form, Form).Owner
    End Function

    Friend Shared Sub SetFormReloadState(form As Object, reload As Boolean)
        Fx.SetReloadState(form, reload)
    End Sub

    Friend Shared Function GetBindingContext(container As Object) As Object
        Return DirectCast(container, ContainerControl).BindingContext
    End Function

    Friend Shared Function GetBindingManager(context As Object, dataSource As Object) As Object
        ' The BindingContext indexer returns the binding manager for this data source and creates
        ' one on first request, so repeated calls with the same source yield the same manager.
        Return DirectCast(context, BindingContext)(dataSource)
    End Function

    Friend Shared Sub EndBindingEdit(manager As Object)
        ' EndCurrentEdit pushes values that are still pending in bound controls into the data
        ' source, so a value typed into a control is not lost when the record is read.
        DirectCast(manager, BindingManagerBase).EndCurrentEdit()
    End Sub

    Friend Shared Function FinishGridEditing(grid As Object) As Boolean
        ' Commits the active cell editor, and returns False when the edit cannot be finished, for
        ' example when validation rejects the value.
        Return DirectCast(grid, C1FlexGridBase).FinishEditing()
    End Function

    Friend Shared Function InsertLichNghi(record As Object) As Integer
        Return DirectCast(record, bit1LichNghi).Insert()
    End Function

    Friend Shared Function UpdateLichNghi(record As Object) As Integer
        Return DirectCast(record, bit1LichNghi).Update()
    End Function

    Friend Shared Sub CloseForm(form As Object)
        DirectCast(form, Form).Close()
    End Sub

    Friend Shared Function GetGridDataSource(grid As Object) As Object
        Return DirectCast(grid, GridControl).DataSource
    End Function

    Friend Shared Function GetNewRange(args As Object) As CellRange
        ' NewRange is the selection after a grid range change, and GetOldRange below gives the
        ' range before it. Comparing the two tells whether the row or the column changed.
        Return DirectCast(args, RangeEventArgs).NewRange
    End Function

    Friend Shared Function GetGridRowCount(rows As Object) As Integer
        Return DirectCast(rows, RowCollection).Count
    End Function

    Friend Shared Function GetFixedRowCount(rows As Object) As Integer
        ' Fixed counts the header rows, which sit at the start of Rows, so data rows begin at that
        ' index. With Fixed = 1 and Count = 6, the data rows are indices 1 to 5.
        Return DirectCast(rows, RowCollection).Fixed
    End Function

    Friend Shared Function GetGridColIndex(grid As Object) As Integer
        Return DirectCast(grid, C1FlexGridBase).Col
    End Function

    Friend Shared Function GridIsCellFixed(grid As Object, row As Integer, col As Integer) As Boolean
        ' Returns True for header cells, letting callers skip fixed rows and columns when they
        ' react to a click or selection.
        Return DirectCast(grid, C1FlexGridBase).IsCellFixed(row, col)
    End Function

    Friend Shared Function GetOldRange(args As Object) As CellRange
        Return DirectCast(args, RangeEventArgs).OldRange
    End Function

    Friend Shared Function GetDataValue(source As Object, key As Object) As Object
        Return DataHelper.GetValue(source, key)
    End Function

    Friend Shared Function SplitText(text As Object, separators As Object) As Object
        ' Splits on any of the given characters, so "10,20,30" with {","c} yields three parts.
        ' Adjacent separators produce empty strings.
        Return DirectCast(text, String).Split(DirectCast(separators, Char()))
    End Function

    Friend Shared Function TextToInteger(text As Object) As Integer
        ' An empty or non-numeric string throws InvalidCastException, and "2.5" rounds to 2 by the
        ' same banker's rounding as ToIntegerValue.
        Return CInt(DirectCast(text, String))
    End Function

    Friend Shared Function ColorFromArgb(alpha As Integer, red As Integer, green As Integer, blue As Integer) As Color
        ' Each component must lie between 0 and 255, otherwise Color.FromArgb throws
        ' ArgumentException.
        Return Color.FromArgb(alpha, red, green, blue)
    End Function

    Friend Shared Function ColorFromRgb(red As Integer, green As Integer, blue As Integer) As Color
        ' The three-argument overload sets alpha to 255, so the result is always fully opaque.
        Return Color.FromArgb(red, green, blue)
    End Function

    Friend Shared Function ShowCommonDialog(dialog As Object) As DialogResult
        ' The result is OK when the user confirms and Cancel when the user dismisses the dialog,
        ' so GetDialogColor is only meaningful after OK.
        Return DirectCast(dialog, CommonDialog).ShowDialog()
    End Function

    Friend Shared Function GetDialogColor(dialog As Object) As Color
        Return DirectCast(dialog, ColorDialog).Color
    End Function

End Class
