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

End Module
