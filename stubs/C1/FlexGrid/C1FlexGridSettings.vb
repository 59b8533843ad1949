' Stand-in for ComponentOne C1FlexGrid (C1.Win.C1FlexGrid): the column layout string (ColumnInfo),
' data maps (MultiColumnDictionary), cell styles and checks, row removal and adding, pasting,
' searching, border and the other settings that the forms' designers set.
Imports System.ComponentModel
Imports System.Globalization

Namespace C1.Win.C1FlexGrid.Util.BaseControls
    Public Enum BorderStyleEnum
        None = 0
        FixedSingle = 1
        Fixed3D = 2
        Light3D = 3
        XpThemes = 4
    End Enum

    ''' <summary>Base of the grid: its border and scroll bars.</summary>
    Public MustInherit Class ScrollableControl
        Inherits Control
        Public MustOverride Property BorderStyle As BorderStyleEnum
        Public MustOverride Property ScrollBars As ScrollBars
    End Class
End Namespace

Namespace C1.Win.C1FlexGrid

    Public Enum AutoSearchEnum
        None = 0
        FromTop = 1
        FromCursor = 2
    End Enum

    Public Enum DrawModeEnum
        Normal = 0
        OwnerDraw = 1
    End Enum

    ''' <summary>Maps a key column of a table to the text of one of its display columns.</summary>
    Public Class MultiColumnDictionary
        Inherits Specialized.OrderedDictionary
        Public Sub New(table As DataTable, keyColumn As String, columns As String(), displayColumnIndex As Integer)
            For Each r As DataRow In table.Rows
                If r.RowState = DataRowState.Deleted OrElse IsDBNull(r(keyColumn)) Then Continue For
                Me(r(keyColumn)) = Convert.ToString(r(columns(displayColumnIndex)), CultureInfo.CurrentCulture)
            Next
        End Sub
    End Class

    Partial Public Class C1FlexGridBase

        ''' <summary>A bound grid shows an empty row at the bottom; a value typed into it adds an item to the data
        ''' source, which is ended when the cursor leaves its row.</summary>
        Public Property AllowAddNew As Boolean
            Get
                Return _allowAddNew
            End Get
            Set(value As Boolean)
                If _allowAddNew = value Then Return
                _allowAddNew = value
                If IsBound Then LoadRows()
            End Set
        End Property
        Private _allowAddNew As Boolean
        ''' <summary>The Delete key removes the current row (and its data item in a bound grid).</summary>
        Public Property AllowDelete As Boolean
        ''' <summary>Kept for the designer; cells are drawn one by one.</summary>
        Public Property AllowMerging As AllowMergingEnum = AllowMergingEnum.None
        Public Property AllowFreezing As AllowFreezingEnum = AllowFreezingEnum.None
        Public Property AllowResizing As AllowResizingEnum = AllowResizingEnum.Columns
        Public Property AllowDragging As AllowDraggingEnum = AllowDraggingEnum.Columns
        Public Property FocusRect As FocusRectEnum = FocusRectEnum.Light
        Public Property ShowButtons As ShowButtonsEnum = ShowButtonsEnum.WithFocus

        ''' <summary>Empties the grid's own cell contents (not the bound data), cell styles and user data.</summary>
        Public Sub Clear()
            Clear(ClearFlags.All)
        End Sub
        Public Sub Clear(flags As ClearFlags)
            For Each r As Row In Rows
                r.Clear(flags)
            Next
        End Sub

        Public Function IsCellFixed(row As Integer, col As Integer) As Boolean
            Return row < Rows.Fixed OrElse col < Cols.Fixed
        End Function

        Public Function GetCellRange(row As Integer, col As Integer) As CellRange
            Return GetCellRange(row, col, row, col)
        End Function
        Public Function GetCellRange(row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer) As CellRange
            Return New CellRange(row1, col1, row2, col2) With {.Grid = Me}
        End Function
        Public Property ExtendLastCol As Boolean
        ''' <summary>Draws a marker in the fixed column of the current row.</summary>
        Public Property ShowCursor As Boolean
        Public Property DrawMode As DrawModeEnum = DrawModeEnum.Normal
        ''' <summary>Typing in a cell that cannot be edited moves to the next row starting with the typed text.</summary>
        Public Property AutoSearch As AutoSearchEnum = AutoSearchEnum.None
        ''' <summary>Seconds after which typed search text starts over.</summary>
        Public Property AutoSearchDelay As Double = 2
        ''' <summary>Style definitions saved by the designer; kept as given.</summary>
        Public Property StyleInfo As String = ""

        Private _borderStyle As Util.BaseControls.BorderStyleEnum = Util.BaseControls.BorderStyleEnum.Fixed3D
        Public Overrides Property BorderStyle As Util.BaseControls.BorderStyleEnum
            Get
                Return _borderStyle
            End Get
            Set(value As Util.BaseControls.BorderStyleEnum)
                _borderStyle = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Column layout: "count,fixed,0,0,0,defaultWidth,Columns:" then, per column separated by
        ''' tabs, "index{Name:"X";Caption:"Y";Width:90;Visible:False;DataType:System.Int32;...}".
        ''' </summary>
        Public Property ColumnInfo As String
            Get
                Dim sb As New System.Text.StringBuilder()
                sb.AppendFormat("{0},{1},0,0,0,{2},Columns:", Cols.Count, Cols.Fixed, Cols.DefaultSize)
                For Each c As Column In Cols
                    sb.Append(c.Index).Append("{")
                    If c.Name <> "" Then sb.AppendFormat("Name:""{0}"";", c.Name)
                    If c.Caption <> "" Then sb.AppendFormat("Caption:""{0}"";", c.Caption)
                    If c.Width >= 0 Then sb.AppendFormat("Width:{0};", c.Width)
                    If Not c.Visible Then sb.Append("Visible:False;")
                    If c.DataType IsNot Nothing Then sb.AppendFormat("DataType:{0};", c.DataType.FullName)
                    If Not c.AllowEditing Then sb.Append("AllowEditing:False;")
                    sb.Append("}" & vbTab)
                Next
                Return sb.ToString()
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then Return
                Dim k As Integer = value.IndexOf("Columns:", StringComparison.Ordinal)
                Dim head As String() = If(k < 0, value, value.Substring(0, k)).Split(","c)
                If head.Length > 1 AndAlso IsNumeric(head(0)) Then
                    Cols.Count = CInt(head(0))
                    Cols.Fixed = CInt(head(1))
                    If head.Length > 5 AndAlso IsNumeric(head(5)) Then Cols.DefaultSize = CInt(head(5))
                End If
                If k < 0 Then Return
                For Each part As String In value.Substring(k + 8).Split({vbTab}, StringSplitOptions.RemoveEmptyEntries)
                    Dim b As Integer = part.IndexOf("{"c)
                    If b < 0 OrElse Not IsNumeric(part.Substring(0, b)) Then Continue For
                    Dim idx As Integer = CInt(part.Substring(0, b))
                    If idx >= Cols.Count Then Continue For
                    For Each kv As String In part.Substring(b + 1).TrimEnd("}"c).Split(";"c)
                        Dim p As Integer = kv.IndexOf(":"c)
                        If p > 0 Then SetColumnSetting(Cols(idx), kv.Substring(0, p), kv.Substring(p + 1).Trim(""""c))
                    Next
                Next
            End Set
        End Property
        Private Shared Sub SetColumnSetting(c As Column, key As String, text As String)
            If key = "DataType" Then
                c.DataType = Type.GetType(text, False)
                Return
            End If
            Dim pd As PropertyDescriptor = TypeDescriptor.GetProperties(c).Find(key, False)
            If pd Is Nothing OrElse pd.IsReadOnly Then Return
            Try
                pd.SetValue(c, pd.Converter.ConvertFromInvariantString(text))
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>The check box state of a cell (from the value in a Boolean column).</summary>
        Public Function GetCellCheck(row As Integer, col As Integer) As CheckEnum
            If ColType(col) Is GetType(Boolean) Then
                Dim v As Object = GetData(row, col)
                Return If(TypeOf v Is Boolean AndAlso CBool(v), CheckEnum.Checked, CheckEnum.Unchecked)
            End If
            Dim chk As CheckEnum
            If Rows(row).Checks.TryGetValue(Cols(col), chk) Then Return chk
            Return CheckEnum.None
        End Function

        Public Sub SetCellStyle(row As Integer, col As Integer, style As CellStyle)
            Rows(row).CellStyles(Cols(col)) = style
            Invalidate()
        End Sub
        Public Sub SetCellStyle(row As Integer, colName As String, style As CellStyle)
            SetCellStyle(row, ColIndexOrThrow(colName), style)
        End Sub

        ''' <summary>The data map that applies to a cell: the cell's style, then the column, then its style.</summary>
        ''' <summary>A value set on the cell's own style, else on its column's style; Nothing when neither sets it.</summary>
        Friend Function StyleValueOf(row As Integer, col As Integer, key As String) As Object
            If col < 0 OrElse col >= Cols.Count Then Return Nothing
            Dim cs As CellStyle = Nothing
            If row >= 0 AndAlso row < Rows.Count AndAlso Rows(row).CellStyles.TryGetValue(Cols(col), cs) AndAlso cs.HasValue(key) Then Return cs.Values(key)
            If Cols(col).Style IsNot Nothing AndAlso Cols(col).Style.HasValue(key) Then Return Cols(col).Style.Values(key)
            Return Nothing
        End Function
        Friend Function DataMapOf(row As Integer, col As Integer) As IDictionary
            Dim cs As CellStyle = Nothing
            If row >= 0 AndAlso row < Rows.Count AndAlso Rows(row).CellStyles.TryGetValue(Cols(col), cs) AndAlso cs.DataMap IsNot Nothing Then Return cs.DataMap
            If Cols(col).DataMap IsNot Nothing Then Return Cols(col).DataMap
            If Cols(col).Style IsNot Nothing Then Return Cols(col).Style.DataMap
            Return Nothing
        End Function
        Friend Shared Function MapLookup(map As IDictionary, key As Object, ByRef text As String) As Boolean
            If key Is Nothing OrElse IsDBNull(key) Then Return False
            If map.Contains(key) Then text = Convert.ToString(map(key), CultureInfo.CurrentCulture) : Return True
            For Each de As DictionaryEntry In map
                If ValuesEqual(de.Key, key) Then text = Convert.ToString(de.Value, CultureInfo.CurrentCulture) : Return True
            Next
            Return False
        End Function

        ''' <summary>Removes the last row.</summary>
        Public Sub RemoveItem()
            RemoveItem(Rows.Count - 1)
        End Sub
        ''' <summary>Removes a row; in a bound grid its item is deleted from the data source.</summary>
        Public Sub RemoveItem(index As Integer)
            FinishEditing(True)
            Dim di As Integer = Rows(index).DataIndex
            If di >= 0 AndAlso _list IsNot Nothing Then
                _list.RemoveAt(di)
                If TypeOf _list Is IBindingList Then Return
                LoadRows()
                Return
            End If
            Rows.List.RemoveAt(index)
            Rows.Renumber()
            If _row >= Rows.Count Then Row = If(Rows.Count > Rows.Fixed, Rows.Count - 1, -1)
        End Sub

        ''' <summary>Appends a row; in a bound grid a new item is added to the data source.</summary>
        Friend Function AddRow() As Row
            FinishEditing(True)
            Dim bl As IBindingList = TryCast(_list, IBindingList)
            If bl IsNot Nothing AndAlso bl.AllowNew Then
                Dim item As Object = bl.AddNew()
                TryCast(item, IEditableObject)?.EndEdit()
                If Not Rows.List.Exists(Function(x) x._dataIndex = _list.Count - 1) Then LoadRows()
                Return Rows.List.Find(Function(x) x._dataIndex = _list.Count - 1)
            End If
            Dim r As New Row()
            Rows.Insert(Rows.Count, r)
            Return r
        End Function

        ''' <summary>Pastes tab-separated clipboard text into the cells from the cursor down and to the right.</summary>
        Public Sub Paste()
            If Not Clipboard.ContainsText() OrElse _row < 0 OrElse _col < 0 Then Return
            Dim lines As String() = Clipboard.GetText().Replace(vbCrLf, vbLf).TrimEnd(ChrW(10)).Split(ChrW(10))
            For i As Integer = 0 To lines.Length - 1
                Dim r As Integer = _row + i
                If r >= Rows.Count Then Exit For
                Dim cells As String() = lines(i).Split(ChrW(9))
                Dim c As Integer = _col
                For Each t As String In cells
                    While c < Cols.Count AndAlso Not Cols(c).Visible
                        c += 1
                    End While
                    If c >= Cols.Count Then Exit For
                    If CanEdit(r, c) Then
                        Dim ok As Boolean
                        Dim v As Object = ParseText(t, r, c, ok)
                        If ok Then SetData(r, c, v)
                    End If
                    c += 1
                Next
            Next
        End Sub

        ''' <summary>First row from rowStart whose cell text matches strFind (whole or leading part), or -1.</summary>
        Public Function FindRow(strFind As String, rowStart As Integer, col As Integer, caseSensitive As Boolean, fullMatch As Boolean, wrap As Boolean) As Integer
            Dim cmp As StringComparison = If(caseSensitive, StringComparison.CurrentCulture, StringComparison.CurrentCultureIgnoreCase)
            Dim n As Integer = Rows.Count
            For k As Integer = 0 To n - 1
                Dim r As Integer = rowStart + k
                If r >= n Then
                    If Not wrap Then Exit For
                    r = Rows.Fixed + (r - n)
                    If r >= rowStart Then Exit For
                End If
                If r < Rows.Fixed Then Continue For
                Dim t As String = GetDataDisplay(r, col)
                If If(fullMatch, String.Equals(t, strFind, cmp), t.StartsWith(If(strFind, ""), cmp)) Then Return r
            Next
            Return -1
        End Function

        Private _searchText As String = ""
        Private _searchTime As DateTime
        ''' <summary>AutoSearch: moves to the row whose text in the current column starts with what was typed.</summary>
        Private Function DoAutoSearch(ch As Char) As Boolean
            If AutoSearch = AutoSearchEnum.None OrElse _col < Cols.Fixed Then Return False
            If (DateTime.Now - _searchTime).TotalSeconds > AutoSearchDelay Then _searchText = ""
            _searchTime = DateTime.Now
            _searchText &= ch
            Dim start As Integer = If(AutoSearch = AutoSearchEnum.FromTop, Rows.Fixed, Math.Max(_row, Rows.Fixed))
            Dim r As Integer = FindRow(_searchText, start, _col, False, False, True)
            If r >= 0 Then [Select](r, _col)
            Return True
        End Function

        Private Sub PaintBorder(g As Graphics)
            Select Case _borderStyle
                Case Util.BaseControls.BorderStyleEnum.None
                Case Util.BaseControls.BorderStyleEnum.FixedSingle
                    ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.WindowFrame, ButtonBorderStyle.Solid)
                Case Else
                    ControlPaint.DrawBorder3D(g, ClientRectangle, Border3DStyle.SunkenOuter)
            End Select
        End Sub
    End Class

End Namespace
