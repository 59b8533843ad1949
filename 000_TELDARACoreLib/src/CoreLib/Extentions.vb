Imports System.Runtime.CompilerServices

Namespace CoreLib

    ''' <summary>Filling model objects (KhoClass, NguonLucClass …) from a grid row or a data row.</summary>
    Public Module Extentions

        ''' <summary>
        ''' Copies the values of the row the grid row is bound to (its DataSource, a DataRowView)
        ''' into the object's writable properties of the same names.
        ''' </summary>
        <Extension()>
        Public Sub ImportDataRow(ByVal obj As Object, ByVal row As C1.Win.C1FlexGrid.Row)
            If row Is Nothing Then Return
            Dim bound As Object = CType(row, Object).DataSource
            If TypeOf bound Is DataRowView Then ImportDataRow(obj, DirectCast(bound, DataRowView).Row)
        End Sub

        ''' <summary>Copies the row's values into the object's writable properties of the same names (DBNull as the type's default).</summary>
        <Extension()>
        Public Sub ImportDataRow(ByVal obj As Object, ByVal row As DataRow)
            If obj Is Nothing OrElse row Is Nothing Then Return
            For Each c As DataColumn In row.Table.Columns
                Dim p As Reflection.PropertyInfo = obj.GetType().GetProperty(c.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If p Is Nothing OrElse Not p.CanWrite OrElse p.GetIndexParameters().Length > 0 Then Continue For
                Extensions.PropertyHelper.SetValue(obj, p.Name, row(c))
            Next
        End Sub

        ''' <summary>Copies the grid row's values into the data row's columns of the same names (DataRow.CopyFrom).</summary>
        <Extension()>
        Public Sub CopyFrom(ByVal row As DataRow, ByVal gridRow As C1.Win.C1FlexGrid.Row)
            ImportRow(row, gridRow)
        End Sub

        ''' <summary>Copies the grid row's values into the data row's columns of the same names.</summary>
        Public Sub ImportRow(ByVal row As DataRow, ByVal gridRow As C1.Win.C1FlexGrid.Row)
            If row Is Nothing OrElse gridRow Is Nothing Then Return
            Dim bound As DataRowView = TryCast(CType(gridRow, Object).DataSource, DataRowView)
            For Each c As DataColumn In row.Table.Columns
                If c.ReadOnly Then Continue For
                Dim v As Object
                If bound IsNot Nothing Then
                    If Not bound.Row.Table.Columns.Contains(c.ColumnName) Then Continue For
                    v = bound(c.ColumnName)
                Else
                    Try
                        v = gridRow(c.ColumnName)
                    Catch ex As ArgumentException
                        Continue For ' the grid has no such column
                    End Try
                End If
                row(c) = If(v Is Nothing, DBNull.Value, v)
            Next
        End Sub

        ''' <summary>The column's values, ',' between them ("1,5,7"); defaultValue when there are none.</summary>
        <Extension()>
        Public Function GetListValue(ByVal table As DataTable, ByVal column As String, ByVal defaultValue As String) As String
            If table Is Nothing OrElse Not table.Columns.Contains(column) Then Return defaultValue
            Dim values = table.Rows.Cast(Of DataRow)().Where(Function(r) r.RowState <> DataRowState.Deleted AndAlso Not IsDBNull(r(column))).Select(Function(r) Convert.ToString(r(column), Globalization.CultureInfo.InvariantCulture)).ToList()
            Return If(values.Count = 0, defaultValue, String.Join(",", values))
        End Function

        ''' <summary>A filter "column IN (v1,v2…)" on the column's values (text quoted); defaultValue when there are none.</summary>
        <Extension()>
        Public Function GetSQLFilter(ByVal table As DataTable, ByVal column As String, ByVal defaultValue As String) As String
            If table Is Nothing OrElse Not table.Columns.Contains(column) Then Return defaultValue
            Dim numeric As Boolean = Extensions.DataHelper.IsNumericType(table.Columns(column).DataType)
            Dim values = table.Rows.Cast(Of DataRow)().Where(Function(r) r.RowState <> DataRowState.Deleted AndAlso Not IsDBNull(r(column))).
                Select(Function(r) If(numeric, Convert.ToString(r(column), Globalization.CultureInfo.InvariantCulture), "'" & Convert.ToString(r(column)).Replace("'", "''") & "'")).Distinct().ToList()
            Return If(values.Count = 0, defaultValue, column & " IN (" & String.Join(",", values) & ")")
        End Function

        ''' <summary>The index of the first row whose column equals the value; -1 when none (Db.RowIndex).</summary>
        <Extension()>
        Public Function FindRowIndex(ByVal table As DataTable, ByVal column As String, ByVal value As Object) As Integer
            Return Db.RowIndex(table, column, value)
        End Function

        ''' <summary>keyColumn → valueColumn of every row (a later row with the same key wins).</summary>
        <Extension()>
        Public Function ToDictionary(ByVal table As DataTable, ByVal valueColumn As String, ByVal keyColumn As String) As Dictionary(Of String, Object)
            Dim d As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            If table Is Nothing Then Return d
            For Each r As DataRow In table.Rows
                If r.RowState = DataRowState.Deleted OrElse IsDBNull(r(keyColumn)) Then Continue For
                d(Convert.ToString(r(keyColumn))) = r(valueColumn)
            Next
            Return d
        End Function

        ''' <summary>Column name → value of the row.</summary>
        <Extension()>
        Public Function ToDictionary(ByVal row As DataRow) As Dictionary(Of String, Object)
            Dim d As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            If row Is Nothing Then Return d
            For Each c As DataColumn In row.Table.Columns
                d(c.ColumnName) = row(c)
            Next
            Return d
        End Function

        ''' <summary>The error's message with those of the exceptions inside it.</summary>
        <Extension()>
        Public Function GetMessage(ByVal ex As Exception) As String
            Return TELDARA.LogManager.LogModule.GetExceptionMessage(ex)
        End Function

        <Extension()>
        Public Function ToMessage(ByVal ex As Exception) As String
            Return GetMessage(ex)
        End Function

        <Extension()>
        Public Function FirstDayOfMonth(ByVal value As Date) As Date
            Return New Date(value.Year, value.Month, 1)
        End Function

        ''' <summary>"Namespace.Class.Method".</summary>
        <Extension()>
        Public Function GetFullName(ByVal method As Reflection.MethodBase) As String
            If method Is Nothing Then Return ""
            Return If(method.DeclaringType Is Nothing, "", method.DeclaringType.FullName & ".") & method.Name
        End Function

        Private Function NameSet(ByVal names As String) As HashSet(Of String)
            Return New HashSet(Of String)(If(names, "").Split(","c, ";"c).Select(Function(x) x.Trim()).Where(Function(x) x <> ""), StringComparer.OrdinalIgnoreCase)
        End Function

        ''' <summary>
        ''' The grid's scrollable columns as column infos (name, caption, format, width (also in twips, 15 a pixel), visible,
        ''' type name, position), the ones named in groupOn/totalOn (',' or ';' between names)
        ''' marked GroupOn/TotalOn.
        ''' </summary>
        <Extension()>
        Public Function GetColumnInfo(ByVal grid As C1.Win.C1FlexGrid.C1FlexGridBase, Optional ByVal groupOn As String = "", Optional ByVal totalOn As String = "") As List(Of DataField)
            Dim result As New List(Of DataField)
            If grid Is Nothing Then Return result
            Dim groups As HashSet(Of String) = NameSet(groupOn), totals As HashSet(Of String) = NameSet(totalOn)
            Dim visibleIndex As Integer = 0
            For i As Integer = grid.Cols.Fixed To grid.Cols.Count - 1
                Dim c As C1.Win.C1FlexGrid.Column = grid.Cols(i)
                If String.IsNullOrEmpty(c.Name) Then Continue For
                Dim f As New DataField With {.Name = c.Name, .Caption = If(c.Caption, c.Name), .Format = If(c.Format, ""), .Width = c.Width, .WidthInTwips = c.WidthDisplay * 15,
                                             .Visible = c.Visible, .Index = i, .VisibleIndex = If(c.Visible, visibleIndex, -1),
                                             .DataType = If(c.DataType Is Nothing, "", c.DataType.FullName),
                                             .GroupOn = groups.Contains(c.Name), .TotalOn = totals.Contains(c.Name)}
                If c.Visible Then visibleIndex += 1
                result.Add(f)
            Next
            Return result
        End Function

        ''' <summary>
        ''' Applies the column infos to the grid's columns of the same names: caption, format,
        ''' width (sized to the contents when it has none) and visibility; columns not listed are
        ''' hidden. With a size mode other than None, the shown columns are then sized to their
        ''' contents.
        ''' </summary>
        <Extension()>
        Public Sub FormatColumns(ByVal grid As C1.Win.C1FlexGrid.C1FlexGridBase, ByVal columnInfo As List(Of DataField), Optional ByVal autoSizeMode As AutoSizeModeEnum = AutoSizeModeEnum.None)
            If grid Is Nothing OrElse columnInfo Is Nothing Then Return
            For i As Integer = grid.Cols.Fixed To grid.Cols.Count - 1
                Dim c As C1.Win.C1FlexGrid.Column = grid.Cols(i)
                Dim info As DataField = columnInfo.FirstOrDefault(Function(x) String.Equals(x.Name, c.Name, StringComparison.OrdinalIgnoreCase))
                If info Is Nothing Then
                    c.Visible = False
                    Continue For
                End If
                If Not String.IsNullOrEmpty(info.Caption) Then c.Caption = info.Caption
                If Not String.IsNullOrEmpty(info.Format) Then c.Format = info.Format
                c.Visible = info.Visible
                If info.Width > 0 Then
                    c.Width = info.Width
                ElseIf c.Visible Then
                    grid.AutoSizeCol(i)
                End If
            Next
            If autoSizeMode <> AutoSizeModeEnum.None Then AutoSizeColumns(grid, Nothing, autoSizeMode)
        End Sub

        ''' <summary>
        ''' Sizes the grid's shown scrollable columns (only those named in columns, ',' or ';'
        ''' between names, when given) to their contents and captions. None sizes nothing.
        ''' </summary>
        <Extension()>
        Public Sub AutoSizeColumns(ByVal grid As C1.Win.C1FlexGrid.C1FlexGridBase, Optional ByVal columns As String = Nothing, Optional ByVal autoSizeMode As AutoSizeModeEnum = AutoSizeModeEnum.ColumnContents)
            If grid Is Nothing OrElse autoSizeMode = AutoSizeModeEnum.None Then Return
            Dim names As HashSet(Of String) = NameSet(columns)
            For i As Integer = grid.Cols.Fixed To grid.Cols.Count - 1
                If Not grid.Cols(i).Visible Then Continue For
                If names.Count > 0 AndAlso Not names.Contains(grid.Cols(i).Name) Then Continue For
                grid.AutoSizeCol(i)
            Next
        End Sub

        ''' <summary>The report period's dates into this from-date editor and the to-date editor (Fx.SetDateDefault).</summary>
        <Extension()>
        Public Sub SetDateDefault(ByVal fromEditor As C1.Win.C1Input.C1DateEdit, ByVal toEditor As Object)
            Fx.SetDateDefault(fromEditor, toEditor)
        End Sub

        ''' <summary>AutoSizeColumns under the name the HR part calls.</summary>
        <Extension()>
        Public Sub AutoSizeGrid(ByVal grid As C1.Win.C1FlexGrid.C1FlexGridBase, ByVal columns As String, ByVal autoSizeMode As AutoSizeModeEnum)
            AutoSizeColumns(grid, columns, autoSizeMode)
        End Sub

    End Module

End Namespace
