' Thin shared wrappers that take loosely typed Object arguments, cast each one to a C1FlexGrid,
' ADO.NET or WinForms type, and read or write a single member. No wrapper keeps any state of its
' own. A wrong argument type fails at the CType with InvalidCastException, and Nothing fails on
' the member access that follows.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid


Partial Public Class BangLuongConfigForm
    Inherits DetailFormBase

    Friend Shared Function GetGridDataSource(grid As Object) As Object
        Return CType(grid, GridControl).DataSource
    End Function

    Friend Shared Function GetColumnIndex(columns As Object, name As Object) As Integer
        Return CType(columns, ColumnCollection).IndexOf(CStr(name))
    End Function

    ''' <summary>
    ''' Fixed counts the header rows at the top, so data rows run from Fixed to Count - 1. For
    ''' example, Fixed = 1 and Count = 5 give data rows 1 to 4.
    ''' </summary>
    Friend Shared Function GetFixedRowCount(rows As Object) As Integer
        Return CType(rows, RowCollection).Fixed
    End Function

    Friend Shared Function GetRowCount(rows As Object) As Integer
        Return CType(rows, RowCollection).Count
    End Function

    Friend Shared Function GetGridCellCheck(grid As Object, rowIndex As Integer, colIndex As Integer) As CheckEnum
        Return CType(grid, C1FlexGridBase).GetCellCheck(rowIndex, colIndex)
    End Function

    ''' <summary>
    ''' The index is a grid row index, and fixed rows are included in that count.
    ''' </summary>
    Friend Shared Function GetRowAt(rows As Object, index As Integer) As Object
        Return CType(rows, RowCollection)(index)
    End Function

    Friend Shared Function GetRowValue(gridRow As Object, columnName As Object) As Object
        Return CType(gridRow, Row)(CStr(columnName))
    End Function

    Friend Shared Sub ImportGridRow(dataRow As Object, gridRow As Object)
        Extentions.ImportRow(CType(dataRow, DataRow), CType(gridRow, Row))
    End Sub

    ''' <summary>
    ''' ADO.NET's DataRowCollection.Add rejects a row that already belongs to another table.
    ''' </summary>
    Friend Shared Sub AddDataRow(dataRows As Object, dataRow As Object)
        CType(dataRows, DataRowCollection).Add(CType(dataRow, DataRow))
    End Sub

    Friend Shared Sub InvalidateGrid(grid As Object)
        CType(grid, C1FlexGridBase).Invalidate()
    End Sub

    Friend Shared Function GetCurrentRow(grid As Object) As Integer
        Return CType(grid, C1FlexGridBase).Row
    End Function

    Friend Shared Function IsNewRow(gridRow As Object) As Boolean
        Return CType(gridRow, Row).IsNew
    End Function

    Friend Shared Function IsShiftPressed(args As Object) As Boolean
        Return CType(args, KeyEventArgs).Shift
    End Function

    ''' <summary>
    ''' KeyCode carries no modifier flags, so Shift has to be checked separately through
    ''' IsShiftPressed.
    ''' </summary>
    Friend Shared Function GetKeyCode(args As Object) As Keys
        Return CType(args, KeyEventArgs).KeyCode
    End Function

    Friend Shared Sub SetRowValue(gridRow As Object, columnName As Object, value As Object)
        CType(gridRow, Row)(CStr(columnName)) = value
    End Sub

    Friend Shared Function IsControlVisible(control As Object) As Boolean
        Return CType(control, Control).Visible
    End Function

    Friend Shared Function IsFormBusy(form As Object) As Boolean
        Return CType(form, FormBase).IsBusy
    End Function

    ''' <summary>
    ''' DataColumn.DefaultValue only fills rows created after it is set, so call this before adding
    ''' rows.
    ''' </summary>
    Friend Shared Sub SetColumnDefaultValue(column As Object, value As Object)
        CType(column, DataColumn).DefaultValue = value
    End Sub

    Friend Shared Function GetTableColumns(table As Object) As Object
        Return CType(table, DataTable).Columns
    End Function

    ''' <summary>
    ''' ADO.NET throws DuplicateNameException if the collection already holds a column with that
    ''' name.
    ''' </summary>
    Friend Shared Sub AddDataColumn(columns As Object, column As Object)
        CType(columns, DataColumnCollection).Add(CType(column, DataColumn))
    End Sub

    Friend Shared Sub SetGridCellCheck(grid As Object, rowIndex As Integer, colIndex As Integer, check As CheckEnum)
        CType(grid, C1FlexGridBase).SetCellCheck(rowIndex, colIndex, check)
    End Sub

End Class
