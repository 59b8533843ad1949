''' <summary>
''' The one-line helpers that the voucher forms call in place of Visual Basic's own late binding,
''' operators and conversions, and of plain grid, table and row members. Each does the one thing
''' its call sites use it for; the form-specific ones (GetDebitGrid(Me) …) live with their forms.
''' Targets are Object and reached late-bound where the forms pass grids, grid rows or data rows
''' alike (Option Strict is off).
''' </summary>
Friend Module InventoryHelpers

#Region "Late binding (Microsoft.VisualBasic.CompilerServices.NewLateBinding)"

    Friend Function LateGetMember(ByVal instance As Object, ByVal type As Object, ByVal memberName As Object, ByVal arguments As Object(), ByVal argumentNames As String(), ByVal typeArguments As Type(), ByVal copyBack As Boolean()) As Object
        Return Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(instance, DirectCast(type, Type), CStr(memberName), arguments, argumentNames, typeArguments, copyBack)
    End Function

    Friend Sub LateSetMember(ByVal instance As Object, ByVal type As Object, ByVal memberName As Object, ByVal arguments As Object(), ByVal argumentNames As String(), ByVal typeArguments As Type())
        Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateSet(instance, DirectCast(type, Type), CStr(memberName), arguments, argumentNames, typeArguments)
    End Sub

    Friend Sub LateSetValue(ByVal instance As Object, ByVal type As Object, ByVal memberName As Object, ByVal arguments As Object(), ByVal argumentNames As String(), ByVal typeArguments As Type())
        Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateSet(instance, DirectCast(type, Type), CStr(memberName), arguments, argumentNames, typeArguments)
    End Sub

    Friend Sub LateSetComplexMember(ByVal instance As Object, ByVal type As Object, ByVal memberName As Object, ByVal arguments As Object(), ByVal argumentNames As String(), ByVal typeArguments As Type(), ByVal optimisticSet As Boolean, ByVal rValueBase As Boolean)
        Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateSetComplex(instance, DirectCast(type, Type), CStr(memberName), arguments, argumentNames, typeArguments, optimisticSet, rValueBase)
    End Sub

    Friend Sub LateSetComplexValue(ByVal instance As Object, ByVal type As Object, ByVal memberName As Object, ByVal arguments As Object(), ByVal argumentNames As String(), ByVal typeArguments As Type(), ByVal optimisticSet As Boolean, ByVal rValueBase As Boolean)
        Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateSetComplex(instance, DirectCast(type, Type), CStr(memberName), arguments, argumentNames, typeArguments, optimisticSet, rValueBase)
    End Sub

    Friend Function LateIndexGetValue(ByVal instance As Object, ByVal arguments As Object(), ByVal argumentNames As String()) As Object
        Return Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateIndexGet(instance, arguments, argumentNames)
    End Function

    Friend Sub LateIndexSetValue(ByVal instance As Object, ByVal arguments As Object(), ByVal argumentNames As String())
        Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateIndexSet(instance, arguments, argumentNames)
    End Sub

#End Region

#Region "Operators and comparisons (Microsoft.VisualBasic.CompilerServices.Operators)"

    Friend Function IsEqualValue(ByVal left As Object, ByVal right As Object, ByVal textCompare As Boolean) As Boolean
        Return Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectEqual(left, right, textCompare)
    End Function

    Friend Function IsEqualCondition(ByVal left As Object, ByVal right As Object, ByVal textCompare As Boolean) As Boolean
        Return Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectEqual(left, right, textCompare)
    End Function

    Friend Function CompareValuesEqual(ByVal left As Object, ByVal right As Object, ByVal textCompare As Boolean) As Boolean
        Return Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectEqual(left, right, textCompare)
    End Function

    Friend Function IsNotEqualValue(ByVal left As Object, ByVal right As Object, ByVal textCompare As Boolean) As Boolean
        Return Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectNotEqual(left, right, textCompare)
    End Function

    Friend Function CompareValuesGreaterEqual(ByVal left As Object, ByVal right As Object, ByVal textCompare As Boolean) As Boolean
        Return Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectGreaterEqual(left, right, textCompare)
    End Function

    ''' <summary>Below 0, 0 or above 0 as left sorts before, with or after right.</summary>
    Friend Function CompareStrings(ByVal left As String, ByVal right As String, ByVal textCompare As Boolean) As Integer
        Return Microsoft.VisualBasic.CompilerServices.Operators.CompareString(left, right, textCompare)
    End Function

    Friend Function CompareDecimal(ByVal left As Decimal, ByVal right As Decimal) As Integer
        Return Decimal.Compare(left, right)
    End Function

    Friend Function CompareDecimals(ByVal left As Decimal, ByVal right As Decimal) As Integer
        Return Decimal.Compare(left, right)
    End Function

    Friend Function ConcatStrings(ByVal first As String, ByVal second As String) As String
        Return String.Concat(first, second)
    End Function

    Friend Function ConcatThreeStrings(ByVal first As String, ByVal second As String, ByVal third As String) As String
        Return String.Concat(first, second, third)
    End Function

    Friend Function ConcatenateValues(ByVal left As Object, ByVal right As Object) As Object
        Return Microsoft.VisualBasic.CompilerServices.Operators.ConcatenateObject(left, right)
    End Function

    Friend Function AddValues(ByVal left As Object, ByVal right As Object) As Object
        Return Microsoft.VisualBasic.CompilerServices.Operators.AddObject(left, right)
    End Function

    Friend Function SubtractValues(ByVal left As Object, ByVal right As Object) As Object
        Return Microsoft.VisualBasic.CompilerServices.Operators.SubtractObject(left, right)
    End Function

    Friend Function MultiplyValues(ByVal left As Object, ByVal right As Object) As Object
        Return Microsoft.VisualBasic.CompilerServices.Operators.MultiplyObject(left, right)
    End Function

    Friend Function DivideValues(ByVal left As Object, ByVal right As Object) As Object
        Return Microsoft.VisualBasic.CompilerServices.Operators.DivideObject(left, right)
    End Function

    Friend Function AndValues(ByVal left As Object, ByVal right As Object) As Object
        Return Microsoft.VisualBasic.CompilerServices.Operators.AndObject(left, right)
    End Function

    Friend Function OrValues(ByVal left As Object, ByVal right As Object) As Object
        Return Microsoft.VisualBasic.CompilerServices.Operators.OrObject(left, right)
    End Function

    Friend Function IIfValue(ByVal expression As Boolean, ByVal truePart As Object, ByVal falsePart As Object) As Object
        Return Microsoft.VisualBasic.Interaction.IIf(expression, truePart, falsePart)
    End Function

#End Region

#Region "Conversions and tests of values"

    ''' <summary>A boxed value type is copied, as Visual Basic does when it passes an Object on.</summary>
    Friend Function ToObjectValue(ByVal value As Object) As Object
        Return System.Runtime.CompilerServices.RuntimeHelpers.GetObjectValue(value)
    End Function

    Friend Function GetRawValue(ByVal value As Object) As Object
        Return System.Runtime.CompilerServices.RuntimeHelpers.GetObjectValue(value)
    End Function

    ''' <summary>The value, or defaultValue when it is Nothing or DBNull.</summary>
    Friend Function GetDataValue(ByVal value As Object, ByVal defaultValue As Object) As Object
        Return TELDARA.Extensions.DataHelper.GetValue(value, defaultValue)
    End Function

    Friend Function ToDecimalValue(ByVal value As Object) As Decimal
        Return Microsoft.VisualBasic.CompilerServices.Conversions.ToDecimal(value)
    End Function

    Friend Function ToIntegerValue(ByVal value As Object) As Integer
        Return Microsoft.VisualBasic.CompilerServices.Conversions.ToInteger(value)
    End Function

    Friend Function ToIntValue(ByVal value As Object) As Integer
        Return Microsoft.VisualBasic.CompilerServices.Conversions.ToInteger(value)
    End Function

    Friend Function ToInt(ByVal value As Object) As Integer
        Return Microsoft.VisualBasic.CompilerServices.Conversions.ToInteger(value)
    End Function

    Friend Function ToBoolValue(ByVal value As Object) As Boolean
        Return Microsoft.VisualBasic.CompilerServices.Conversions.ToBoolean(value)
    End Function

    Friend Function ToBooleanValue(ByVal value As Object) As Boolean
        Return Microsoft.VisualBasic.CompilerServices.Conversions.ToBoolean(value)
    End Function

    Friend Function ToStringValue(ByVal value As Object) As String
        Return Microsoft.VisualBasic.CompilerServices.Conversions.ToString(value)
    End Function

    Friend Function ToDateValue(ByVal value As Object) As Date
        Return Microsoft.VisualBasic.CompilerServices.Conversions.ToDate(value)
    End Function

    ''' <summary>The first character of a text (a voucher-number separator, for example).</summary>
    Friend Function ToCharValue(ByVal value As Object) As Char
        Return Microsoft.VisualBasic.CompilerServices.Conversions.ToChar(value)
    End Function

    Friend Function IntToText(ByVal value As Integer) As String
        Return Microsoft.VisualBasic.CompilerServices.Conversions.ToString(value)
    End Function

    Friend Function IsDbNullValue(ByVal value As Object) As Boolean
        Return Convert.IsDBNull(value)
    End Function

    Friend Function IsNothingValue(ByVal value As Object) As Boolean
        Return value Is Nothing
    End Function

    Friend Function IsNumericValue(ByVal value As Object) As Boolean
        Return Microsoft.VisualBasic.Information.IsNumeric(value)
    End Function

    ''' <summary>Nothing, DBNull, an empty text or a zero, as DataHelper.IsEmpty counts them.</summary>
    Friend Function IsDataEmpty(ByVal value As Object) As Boolean
        Return TELDARA.Extensions.DataHelper.IsEmpty(value)
    End Function

    Friend Function IsEmptyValue(ByVal value As String) As Boolean
        Return String.IsNullOrEmpty(value)
    End Function

    Friend Function IsNullOrEmptyValue(ByVal value As String) As Boolean
        Return String.IsNullOrEmpty(value)
    End Function

    Friend Function IsEmptyString(ByVal value As String) As Boolean
        Return String.IsNullOrEmpty(value)
    End Function

    Friend Function IsNullOrEmptyString(ByVal value As String) As Boolean
        Return String.IsNullOrEmpty(value)
    End Function

#End Region

#Region "Grids, tables and rows"

    ''' <summary>The row collection of a grid or of a table.</summary>
    Friend Function GetGridRows(ByVal grid As Object) As Object
        Return grid.Rows
    End Function

    Friend Function GetFlexGridRows(ByVal grid As Object) As Object
        Return grid.Rows
    End Function

    Friend Function GetTableRows(ByVal table As Object) As Object
        Return table.Rows
    End Function

    Friend Function GetRows(ByVal table As Object) As Object
        Return table.Rows
    End Function

    ''' <summary>The column collection of a grid.</summary>
    Friend Function GetGridCols(ByVal grid As Object) As Object
        Return grid.Cols
    End Function

    Friend Function GetGridColumns(ByVal grid As Object) As Object
        Return grid.Cols
    End Function

    ''' <summary>Item index of a row collection (grid rows or table rows).</summary>
    Friend Function GetRowAt(ByVal rows As Object, ByVal index As Integer) As Object
        Return rows(index)
    End Function

    Friend Function GetRowAt2(ByVal rows As Object, ByVal index As Integer) As Object
        Return rows(index)
    End Function

    Friend Function GetRowByIndex(ByVal rows As Object, ByVal index As Integer) As Object
        Return rows(index)
    End Function

    Friend Function GetRowCount(ByVal rows As Object) As Integer
        Return rows.Count
    End Function

    Friend Function GetRowCount2(ByVal rows As Object) As Integer
        Return rows.Count
    End Function

    ''' <summary>How many fixed (header) rows a grid's row collection has.</summary>
    Friend Function GetFixedRowCount(ByVal rows As Object) As Integer
        Return rows.Fixed
    End Function

    Friend Function GetGridFixedRowCount(ByVal rows As Object) As Integer
        Return rows.Fixed
    End Function

    ''' <summary>The column of that name in a grid's column collection.</summary>
    Friend Function GetColumnByName(ByVal cols As Object, ByVal name As String) As Object
        Return cols(name)
    End Function

    Friend Function GetGridColumn(ByVal cols As Object, ByVal name As String) As Object
        Return cols(name)
    End Function

    ''' <summary>
    ''' With a name: the index of that column in the collection, -1 when absent. Without: the
    ''' index of the column given.
    ''' </summary>
    Friend Function GetColumnIndex(ByVal target As Object, Optional ByVal name As String = Nothing) As Integer
        If name Is Nothing Then Return target.Index
        Return target.IndexOf(name)
    End Function

    ''' <summary>A field of a data row or a grid row, by column name or index.</summary>
    Friend Function GetRowField(ByVal row As Object, ByVal column As Object) As Object
        Return row(column)
    End Function

    Friend Function GetRowValue(ByVal row As Object, ByVal column As Object) As Object
        Return row(column)
    End Function

    Friend Sub SetRowField(ByVal row As Object, ByVal column As Object, ByVal value As Object)
        row(column) = value
    End Sub

    Friend Sub SetRowValue(ByVal row As Object, ByVal column As Object, ByVal value As Object)
        row(column) = value
    End Sub

    Friend Sub SetDataRowValue(ByVal row As Object, ByVal column As Object, ByVal value As Object)
        row(column) = value
    End Sub

    ''' <summary>A grid cell, by row index and column name or index.</summary>
    Friend Function GetGridCellValue(ByVal grid As Object, ByVal row As Integer, ByVal column As Object) As Object
        Return grid(row, column)
    End Function

    Friend Function GetGridCell(ByVal grid As Object, ByVal row As Integer, ByVal column As Object) As Object
        Return grid(row, column)
    End Function

    Friend Function GetCellValue(ByVal grid As Object, ByVal row As Integer, ByVal column As Object) As Object
        Return grid(row, column)
    End Function

    Friend Sub SetGridCell(ByVal grid As Object, ByVal row As Integer, ByVal column As Object, ByVal value As Object)
        grid(row, column) = value
    End Sub

    Friend Sub SetGridCellValue(ByVal grid As Object, ByVal row As Integer, ByVal column As Object, ByVal value As Object)
        grid(row, column) = value
    End Sub

    ''' <summary>Shows or hides a grid row or column.</summary>
    Friend Sub SetRowColVisible(ByVal rowOrColumn As Object, ByVal visible As Boolean)
        rowOrColumn.Visible = visible
    End Sub

    Friend Sub SetCellAllowEditing(ByVal column As Object, ByVal allowEditing As Boolean)
        column.AllowEditing = allowEditing
    End Sub

#End Region

#Region "Controls"

    Friend Function IsCheckBoxChecked(ByVal checkBox As Object) As Boolean
        Return DirectCast(checkBox, CheckBox).Checked
    End Function

#End Region

#Region "More late binding"

    Friend Sub InvokeLateBoundMethod(ByVal instance As Object, ByVal type As Object, ByVal memberName As Object, ByVal arguments As Object(), ByVal argumentNames As String(), ByVal typeArguments As Type(), ByVal copyBack As Boolean(), ByVal ignoreReturn As Boolean)
        Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateCall(instance, DirectCast(type, Type), CStr(memberName), arguments, argumentNames, typeArguments, copyBack, ignoreReturn)
    End Sub

    Friend Sub SetLateIndexComplex(ByVal instance As Object, ByVal arguments As Object(), ByVal argumentNames As String(), ByVal optimisticSet As Boolean, ByVal rValueBase As Boolean)
        Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateIndexSetComplex(instance, arguments, argumentNames, optimisticSet, rValueBase)
    End Sub

    Friend Function IsGreaterOrEqual(ByVal left As Object, ByVal right As Object, ByVal textCompare As Boolean) As Boolean
        Return Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectGreaterEqual(left, right, textCompare)
    End Function

    Friend Function IsLessEqual(ByVal left As Object, ByVal right As Object, ByVal textCompare As Boolean) As Boolean
        Return Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectLessEqual(left, right, textCompare)
    End Function

    Friend Function SelectValue(ByVal expression As Boolean, ByVal truePart As Object, ByVal falsePart As Object) As Object
        Return Microsoft.VisualBasic.Interaction.IIf(expression, truePart, falsePart)
    End Function

    Friend Function IsNullValue(ByVal value As Object) As Boolean
        Return value Is Nothing OrElse Convert.IsDBNull(value)
    End Function

    Friend Function IsTextEmpty(ByVal value As String) As Boolean
        Return String.IsNullOrEmpty(value)
    End Function

    Friend Function IsEmptyText(ByVal value As String) As Boolean
        Return String.IsNullOrEmpty(value)
    End Function

    Friend Function IsNullOrEmptyText(ByVal value As String) As Boolean
        Return String.IsNullOrEmpty(value)
    End Function

    Friend Function BoolToText(ByVal value As Boolean) As String
        Return Microsoft.VisualBasic.CompilerServices.Conversions.ToString(value)
    End Function

#End Region

#Region "Texts"

    Friend Function TrimString(ByVal value As String) As String
        Return Microsoft.VisualBasic.Strings.Trim(value)
    End Function

    Friend Function ToUpperText(ByVal value As String) As String
        Return Microsoft.VisualBasic.Strings.UCase(value)
    End Function

    Friend Function ReplaceText(ByVal value As String, ByVal find As String, ByVal replacement As String) As String
        Return Microsoft.VisualBasic.Strings.Replace(value, find, replacement)
    End Function

    Friend Function EndsWithText(ByVal value As String, ByVal suffix As String) As Boolean
        Return value.EndsWith(suffix)
    End Function

    Friend Function GetTextLength(ByVal value As String) As Integer
        Return Microsoft.VisualBasic.Strings.Len(value)
    End Function

    Friend Function GetCharAt(ByVal value As String, ByVal index As Integer) As Char
        Return value.Chars(index)
    End Function

    Friend Function FormatString(ByVal format As String, ByVal ParamArray args As Object()) As String
        Return String.Format(format, args)
    End Function

    Friend Function FormatText(ByVal format As String, ByVal ParamArray args As Object()) As String
        Return String.Format(format, args)
    End Function

    Friend Function FormatStringWithArgs(ByVal format As String, ByVal ParamArray args As Object()) As String
        Return String.Format(format, args)
    End Function

    Friend Function FormatTextPair(ByVal format As String, ByVal ParamArray args As Object()) As String
        Return String.Format(format, args)
    End Function

    Friend Function GetIgnoreCaseComparer() As Object
        Return StringComparer.OrdinalIgnoreCase
    End Function

    Friend Function GetCaseInsensitiveComparer() As Object
        Return StringComparer.OrdinalIgnoreCase
    End Function

#End Region

#Region "More grids, tables and rows"

    Friend Function GetCurrentRow(ByVal grid As Object) As Integer
        Return grid.Row
    End Function

    Friend Function GetGridRow(ByVal grid As Object) As Integer
        Return grid.Row
    End Function

    Friend Sub SetActiveCol(ByVal grid As Object, ByVal col As Integer)
        grid.Col = col
    End Sub

    Friend Sub SetGridCol(ByVal grid As Object, ByVal col As Integer)
        grid.Col = col
    End Sub

    Friend Function GetFixedCount(ByVal cols As Object) As Integer
        Return cols.Fixed
    End Function

    Friend Function GetFixedColumnCount(ByVal cols As Object) As Integer
        Return cols.Fixed
    End Function

    Friend Function GetFlexGridColumns(ByVal grid As Object) As Object
        Return grid.Cols
    End Function

    Friend Function GetFlexColumnByName(ByVal cols As Object, ByVal name As String) As Object
        Return cols(name)
    End Function

    Friend Function GetFlexRowAt(ByVal rows As Object, ByVal index As Integer) As Object
        Return rows(index)
    End Function

    Friend Function GetFlexRowCount(ByVal rows As Object) As Integer
        Return rows.Count
    End Function

    Friend Function AddFlexRow(ByVal rows As Object) As Object
        Return rows.Add()
    End Function

    Friend Sub RemoveFlexRow(ByVal rows As Object, ByVal index As Integer)
        rows.Remove(index)
    End Sub

    Friend Function IsCellVisible(ByVal rowOrColumn As Object) As Boolean
        Return rowOrColumn.Visible
    End Function

    Friend Function IsRowColVisible(ByVal rowOrColumn As Object) As Boolean
        Return rowOrColumn.Visible
    End Function

    Friend Sub SetRowColFormat(ByVal rowOrColumn As Object, ByVal format As String)
        rowOrColumn.Format = format
    End Sub

    ''' <summary>A grid row not yet committed to its data source (the new-row line).</summary>
    Friend Function IsNewRow(ByVal row As Object) As Boolean
        Return row.IsNew
    End Function

    Friend Function IsRowNew(ByVal row As Object) As Boolean
        Return row.IsNew
    End Function

    Friend Function GetGridEditor(ByVal grid As Object) As Object
        Return grid.Editor
    End Function

    Friend Sub FocusGrid(ByVal grid As Object)
        DirectCast(grid, Control).Focus()
    End Sub

    ''' <summary>False when the cell edit cannot be committed.</summary>
    Friend Function FinishGridEditing(ByVal grid As Object) As Boolean
        Return grid.FinishEditing()
    End Function

    Friend Sub BackupGridCaption(ByVal grid As Object)
        grid.BackupCaption()
    End Sub

    Friend Sub RestoreGridCaption(ByVal grid As Object, ByVal captions As Object, ByVal sizeMode As Object)
        grid.RestoreCaption(captions, sizeMode)
    End Sub

    Friend Function GetCaptionTable(ByVal grid As Object) As Object
        Return grid.CaptionTable
    End Function

    Friend Sub SetGridIsBusy(ByVal grid As Object, ByVal busy As Boolean)
        grid.IsBusy = busy
    End Sub

    Friend Sub SetGridBusy(ByVal grid As Object, ByVal busy As Boolean)
        grid.IsBusy = busy
    End Sub

    Friend Function IsGridBusy(ByVal grid As Object) As Boolean
        Return grid.IsBusy
    End Function

    Friend Sub SetGridDataSource(ByVal grid As Object, ByVal dataSource As Object)
        grid.DataSource = dataSource
    End Sub

    Friend Function GetGridDataSource(ByVal grid As Object) As Object
        Return grid.DataSource
    End Function

    Friend Sub SetGridAllowEditing(ByVal grid As Object, ByVal allowEditing As Boolean)
        grid.AllowEditing = allowEditing
    End Sub

    Friend Sub SetGridAllowAddNew(ByVal grid As Object, ByVal allowAddNew As Boolean)
        grid.AllowAddNew = allowAddNew
    End Sub

    Friend Sub SetGridBypassNonEdit(ByVal grid As Object, ByVal bypass As Boolean)
        grid.BypassNonEdit = bypass
    End Sub

    Friend Sub SetGridSelectionMode(ByVal grid As Object, ByVal mode As Object)
        grid.SelectionMode = mode
    End Sub

    Friend Sub AutoSizeGridColumns(ByVal grid As Object)
        grid.AutoSizeCols()
    End Sub

    Friend Function GetColumns(ByVal table As Object) As Object
        Return table.Columns
    End Function

    Friend Function GetTableColumns(ByVal table As Object) As Object
        Return table.Columns
    End Function

    Friend Function GetDefaultView(ByVal table As Object) As Object
        Return table.DefaultView
    End Function

    Friend Sub SetRowFilter(ByVal view As Object, ByVal filter As String)
        view.RowFilter = filter
    End Sub

    Friend Sub AddColumn(ByVal columns As Object, ByVal column As Object)
        columns.Add(column)
    End Sub

    Friend Sub AddTypedColumn(ByVal columns As Object, ByVal name As String, ByVal type As Type)
        columns.Add(name, type)
    End Sub

    Friend Function ContainsColumn(ByVal columns As Object, ByVal name As String) As Boolean
        Return columns.Contains(name)
    End Function

    Friend Function HasColumn(ByVal columns As Object, ByVal name As String) As Boolean
        Return columns.Contains(name)
    End Function

    Friend Function FindColumnIndex(ByVal columns As Object, ByVal name As String) As Integer
        Return columns.IndexOf(name)
    End Function

    Friend Function GetColumnByName2(ByVal columns As Object, ByVal name As String) As Object
        Return columns(name)
    End Function

    Friend Sub SetColumnDefaultValue(ByVal column As Object, ByVal value As Object)
        column.DefaultValue = value
    End Sub

    Friend Sub SetColumnExpression(ByVal column As Object, ByVal expression As String)
        column.Expression = expression
    End Sub

    Friend Sub AddDataRow(ByVal rows As Object, ByVal row As Object)
        rows.Add(row)
    End Sub

    Friend Sub DeleteDataRow(ByVal row As Object)
        row.Delete()
    End Sub

    Friend Function GetDataRowState(ByVal row As Object) As DataRowState
        Return row.RowState
    End Function

    Friend Function GetRowValue2(ByVal row As Object, ByVal column As Object) As Object
        Return row(column)
    End Function

    Friend Sub SetRowCell(ByVal row As Object, ByVal column As Object, ByVal value As Object)
        row(column) = value
    End Sub

    Friend Sub AcceptTableChanges(ByVal table As Object)
        table.AcceptChanges()
    End Sub

    ''' <summary>DataTable.Compute: an aggregate over the rows that pass the filter.</summary>
    Friend Function ComputeExpression(ByVal table As Object, ByVal expression As String, ByVal filter As String) As Object
        Return DirectCast(table, DataTable).Compute(expression, filter)
    End Function

    Friend Function ComputeTableValue(ByVal table As Object, ByVal expression As String, ByVal filter As String) As Object
        Return DirectCast(table, DataTable).Compute(expression, filter)
    End Function

    Friend Function SelectTableRows(ByVal table As Object, ByVal filter As String) As DataRow()
        Return DirectCast(table, DataTable).Select(filter)
    End Function

    Friend Function SelectRows(ByVal table As Object, ByVal filter As String) As DataRow()
        Return DirectCast(table, DataTable).Select(filter)
    End Function

    ''' <summary>An item of a Hashtable or Dictionary (form parameters, options, settings).</summary>
    Friend Function GetHashtableItem(ByVal table As Object, ByVal key As Object) As Object
        Return table(key)
    End Function

    Friend Function GetHashtableValue(ByVal table As Object, ByVal key As Object) As Object
        Return table(key)
    End Function

    Friend Sub SetHashtableValue(ByVal table As Object, ByVal key As Object, ByVal value As Object)
        table(key) = value
    End Sub

    Friend Function HasKey(ByVal table As Object, ByVal key As Object) As Boolean
        Return table.ContainsKey(key)
    End Function

#End Region

#Region "More controls"

    Friend Sub SetC1TextBoxValue(ByVal editor As Object, ByVal value As Object)
        editor.Value = value
    End Sub

    Friend Sub SetTextBoxValue(ByVal editor As Object, ByVal value As Object)
        editor.Value = value
    End Sub

    Friend Function GetTextBoxValue(ByVal editor As Object) As Object
        Return editor.Value
    End Function

    Friend Function GetTextValue(ByVal editor As Object) As Object
        Return editor.Value
    End Function

    Friend Function GetTextBoxText(ByVal control As Object) As String
        Return DirectCast(control, Control).Text
    End Function

    Friend Function GetTextBoxText2(ByVal control As Object) As String
        Return DirectCast(control, Control).Text
    End Function

    Friend Function GetControlText(ByVal control As Object) As String
        Return DirectCast(control, Control).Text
    End Function

    Friend Sub SetTextBoxText(ByVal control As Object, ByVal text As String)
        DirectCast(control, Control).Text = text
    End Sub

    Friend Sub SetLinkLabelText2(ByVal control As Object, ByVal text As String)
        DirectCast(control, Control).Text = text
    End Sub

    Friend Function GetControlName(ByVal control As Object) As String
        Return DirectCast(control, Control).Name
    End Function

    Friend Function GetControlTag(ByVal control As Object) As Object
        Return DirectCast(control, Control).Tag
    End Function

    Friend Function GetTextTag(ByVal control As Object) As Object
        Return DirectCast(control, Control).Tag
    End Function

    Friend Function GetTextBoxTag(ByVal control As Object) As Object
        Return DirectCast(control, Control).Tag
    End Function

    Friend Sub SetC1TextBoxTag(ByVal control As Object, ByVal value As Object)
        DirectCast(control, Control).Tag = value
    End Sub

    Friend Sub SetTextBoxTag(ByVal control As Object, ByVal value As Object)
        DirectCast(control, Control).Tag = value
    End Sub

    Friend Sub SetControlTag(ByVal control As Object, ByVal value As Object)
        DirectCast(control, Control).Tag = value
    End Sub

    Friend Sub SetControlTag2(ByVal control As Object, ByVal value As Object)
        DirectCast(control, Control).Tag = value
    End Sub

    Friend Sub SetDropDownReadOnly(ByVal editor As Object, ByVal value As Boolean)
        editor.ReadOnly = value
    End Sub

    Friend Sub SetTextBoxReadOnly(ByVal editor As Object, ByVal value As Boolean)
        editor.ReadOnly = value
    End Sub

    Friend Sub SetTextBoxCharacterCasing(ByVal editor As Object, ByVal value As CharacterCasing)
        editor.CharacterCasing = value
    End Sub

    Friend Sub SetControlTabStop(ByVal control As Object, ByVal value As Boolean)
        DirectCast(control, Control).TabStop = value
    End Sub

    Friend Sub SetControlVisible(ByVal control As Object, ByVal value As Boolean)
        DirectCast(control, Control).Visible = value
    End Sub

    Friend Sub SetTextEnabled(ByVal control As Object, ByVal value As Boolean)
        DirectCast(control, Control).Enabled = value
    End Sub

    Friend Function IsControlEnabled(ByVal control As Object) As Boolean
        Return DirectCast(control, Control).Enabled
    End Function

    Friend Function IsControlVisible(ByVal control As Object) As Boolean
        Return DirectCast(control, Control).Visible
    End Function

    ''' <summary>False when the control cannot take focus (hidden or disabled).</summary>
    Friend Function FocusControl(ByVal control As Object) As Boolean
        Return DirectCast(control, Control).Focus()
    End Function

    Friend Sub SetControlCursor(ByVal control As Object, ByVal cursor As Cursor)
        DirectCast(control, Control).Cursor = cursor
    End Sub

    Friend Sub SetCheckBoxChecked(ByVal checkBox As Object, ByVal value As Boolean)
        DirectCast(checkBox, CheckBox).Checked = value
    End Sub

    Friend Function IsPanel2Collapsed(ByVal splitContainer As Object) As Boolean
        Return DirectCast(splitContainer, SplitContainer).Panel2Collapsed
    End Function

    Friend Function GetLabelImage(ByVal label As Object) As Image
        Return DirectCast(label, Label).Image
    End Function

    Friend Sub SetItemText(ByVal item As Object, ByVal text As String)
        DirectCast(item, ToolStripItem).Text = text
    End Sub

    Friend Sub SetToolStripItemText(ByVal item As Object, ByVal text As String)
        DirectCast(item, ToolStripItem).Text = text
    End Sub

    Friend Function GetItemTag(ByVal item As Object) As Object
        Return DirectCast(item, ToolStripItem).Tag
    End Function

    Friend Sub SetToolStripItemTag(ByVal item As Object, ByVal value As Object)
        DirectCast(item, ToolStripItem).Tag = value
    End Sub

    Friend Function GetItemName(ByVal item As Object) As String
        Return DirectCast(item, ToolStripItem).Name
    End Function

    Friend Sub SetToolStripItemVisible(ByVal item As Object, ByVal value As Boolean)
        DirectCast(item, ToolStripItem).Visible = value
    End Sub

    Friend Sub SetItemVisible(ByVal item As Object, ByVal value As Boolean)
        DirectCast(item, ToolStripItem).Visible = value
    End Sub

    Friend Sub SetToolItemVisible(ByVal item As Object, ByVal value As Boolean)
        DirectCast(item, ToolStripItem).Visible = value
    End Sub

    Friend Function IsToolItemEnabled(ByVal item As Object) As Boolean
        Return DirectCast(item, ToolStripItem).Enabled
    End Function

    Friend Function IsToolStripItemEnabled(ByVal item As Object) As Boolean
        Return DirectCast(item, ToolStripItem).Enabled
    End Function

    Friend Function IsToolItemVisible(ByVal item As Object) As Boolean
        Return DirectCast(item, ToolStripItem).Visible
    End Function

    Friend Function IsToolStripItemVisible(ByVal item As Object) As Boolean
        Return DirectCast(item, ToolStripItem).Visible
    End Function

    Friend Sub SetProgressBarValue(ByVal progressBar As Object, ByVal value As Integer)
        DirectCast(progressBar, ToolStripProgressBar).Value = value
    End Sub

    Friend Function GetSelectedIndex(ByVal combo As Object) As Integer
        Return combo.SelectedIndex
    End Function

    Friend Function GetComboSelectedIndex(ByVal combo As Object) As Integer
        Return combo.SelectedIndex
    End Function

    Friend Sub SetSelectedIndex(ByVal combo As Object, ByVal index As Integer)
        combo.SelectedIndex = index
    End Sub

    Friend Sub SetComboSelectedIndex(ByVal combo As Object, ByVal index As Integer)
        combo.SelectedIndex = index
    End Sub

    Friend Function GetSelectedValue(ByVal combo As Object) As Object
        Return combo.SelectedValue
    End Function

    Friend Function GetComboSelectedValue(ByVal combo As Object) As Object
        Return combo.SelectedValue
    End Function

    Friend Sub SetComboSelectedValue(ByVal combo As Object, ByVal value As Object)
        combo.SelectedValue = value
    End Sub

    Friend Sub SetComboSelectedValue2(ByVal combo As Object, ByVal value As Object)
        combo.SelectedValue = value
    End Sub

    Friend Function GetComboDataSource(ByVal combo As Object) As Object
        Return combo.DataSource
    End Function

    Friend Sub SetDisplayMember(ByVal combo As Object, ByVal member As String)
        combo.DisplayMember = member
    End Sub

    Friend Sub SetValueMember(ByVal combo As Object, ByVal member As String)
        combo.ValueMember = member
    End Sub

#End Region

#Region "Events, errors, cursors"

    Friend Sub SetCancel2(ByVal e As Object, ByVal value As Boolean)
        e.Cancel = value
    End Sub

    Friend Sub SetCancelFlag(ByVal e As Object, ByVal value As Boolean)
        e.Cancel = value
    End Sub

    Friend Function GetKeyCode(ByVal e As Object) As Keys
        Return DirectCast(e, KeyEventArgs).KeyCode
    End Function

    Friend Function GetKeyCode2(ByVal e As Object) As Keys
        Return DirectCast(e, KeyEventArgs).KeyCode
    End Function

    Friend Function IsControlKeyPressed(ByVal e As Object) As Boolean
        Return DirectCast(e, KeyEventArgs).Control
    End Function

    Friend Function GetEventColumn(ByVal e As Object) As Integer
        Return e.Col
    End Function

    Friend Function GetActionData(ByVal e As Object) As Object
        Return e.Data
    End Function

    Friend Function GetActionCode(ByVal e As Object) As Object
        Return e.DataAction
    End Function

    Friend Function GetWaitWindow(ByVal e As Object) As Object
        Return e.Window
    End Function

    Friend Sub SetWaitResult(ByVal e As Object, ByVal value As Object)
        e.Result = value
    End Sub

    Friend Function GetExceptionMessage(ByVal ex As Object) As String
        Return DirectCast(ex, Exception).Message
    End Function

    Friend Function GetErrorMessage(ByVal ex As Object) As String
        Return DirectCast(ex, Exception).Message
    End Function

    ''' <summary>The method that calls this helper (not the helper itself).</summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Friend Function GetCurrentMethodInfo() As System.Reflection.MethodBase
        Return New StackFrame(1).GetMethod()
    End Function

    Friend Function GetMemberName(ByVal member As Object) As String
        Return DirectCast(member, System.Reflection.MemberInfo).Name
    End Function

    Friend Sub LogError(ByVal name As String, ByVal ex As Exception)
        TELDARA.LogManager.LogService.Error(name, ex)
    End Sub

    Friend Function GetToday() As Date
        Return Today
    End Function

    Friend Function CreateGuid() As Guid
        Return Guid.NewGuid()
    End Function

    Friend Function CreateNewGuid() As Guid
        Return Guid.NewGuid()
    End Function

    Friend Function GetDefaultCursor() As Cursor
        Return Cursors.Default
    End Function

    Friend Function GetWaitCursor() As Cursor
        Return Cursors.WaitCursor
    End Function

    Friend Sub SetCursor(ByVal cursor As Cursor)
        System.Windows.Forms.Cursor.Current = cursor
    End Sub

    Friend Sub SleepThread(ByVal milliseconds As Integer)
        System.Threading.Thread.Sleep(milliseconds)
    End Sub

    Friend Sub ShowAlert(ByVal message As String, ByVal seconds As Integer, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment)
        TELDARA.CoreLib.Fx.Alert(message, seconds, icon, align)
    End Sub

    ''' <summary>A tip shown on a control for the given milliseconds (a field's input hint).</summary>
    Friend Sub ShowAlert(ByVal control As Control, ByVal text As String, ByVal isBalloon As Boolean, ByVal icon As ToolTipIcon, ByVal title As String, ByVal duration As Integer)
        Dim tip As New ToolTip()
        tip.IsBalloon = isBalloon
        tip.ToolTipIcon = icon
        tip.ToolTipTitle = title
        tip.Show(text, control, duration)
    End Sub

#End Region

End Module
