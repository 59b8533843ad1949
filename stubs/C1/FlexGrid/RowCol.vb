' Stand-in for ComponentOne C1FlexGrid (C1.Win.C1FlexGrid): rows, columns, their collections,
' tree nodes and the grid's tree settings.
Imports System.ComponentModel

Namespace C1.Win.C1FlexGrid

    ''' <summary>What rows and columns share: owner, position, visibility, style and user data.</summary>
    Public MustInherit Class RowCol
        Friend Grid As C1FlexGridBase
        Friend _index As Integer = -1
        Private _visible As Boolean = True
        Private _allowEditing As Boolean = True
        Private _style As CellStyle

        Public ReadOnly Property Index As Integer
            Get
                Return _index
            End Get
        End Property
        ''' <summary>Index in the collection, -1 once the row or column has been removed.</summary>
        Public ReadOnly Property SafeIndex As Integer
            Get
                If Grid Is Nothing Then Return -1
                Return If(TypeOf Me Is Row, Grid.Rows.List.IndexOf(DirectCast(Me, Row)), Grid.Cols.List.IndexOf(DirectCast(Me, Column)))
            End Get
        End Property
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Grid?.LayoutChanged()
            End Set
        End Property
        Public Property AllowEditing As Boolean
            Get
                Return _allowEditing
            End Get
            Set(value As Boolean)
                _allowEditing = value
            End Set
        End Property
        Public Property Style As CellStyle
            Get
                Return _style
            End Get
            Set(value As CellStyle)
                _style = value
                Grid?.Invalidate()
            End Set
        End Property
        Public Property UserData As Object
        ''' <summary>The row's (column's) own style, made and given to it first if it has none.</summary>
        Public ReadOnly Property StyleNew As CellStyle
            Get
                If _style Is Nothing Then Style = Grid.Styles.Add(If(TypeOf Me Is Row, "Row", "Col") & Guid.NewGuid().ToString("N"))
                Return _style
            End Get
        End Property
    End Class

    Public Class Row
        Inherits RowCol
        ''' <summary>Unbound cell values, kept per column so they follow the column when it moves.</summary>
        Friend ReadOnly Cells As New Dictionary(Of Column, Object)
        Friend ReadOnly Checks As New Dictionary(Of Column, CheckEnum)
        Friend ReadOnly CellStyles As New Dictionary(Of Column, CellStyle)
        Friend _dataIndex As Integer = -1
        Friend IsNewRowLine As Boolean      ' the empty row at the bottom of a bound grid that allows adding
        Friend _node As Node
        Friend IsSubtotal As Boolean
        Friend SubtotalLevel As Integer
        Friend CollapsedHidden As Boolean

        ''' <summary>Position of the row's item in the bound list, -1 for rows not bound to data.</summary>
        Public ReadOnly Property DataIndex As Integer
            Get
                Return _dataIndex
            End Get
        End Property
        Public ReadOnly Property IsNode As Boolean
            Get
                Return _node IsNot Nothing
            End Get
        End Property
        Public ReadOnly Property Node As Node
            Get
                Return _node
            End Get
        End Property
        Default Public Property Item(col As Integer) As Object
            Get
                Return Grid.GetData(_index, col)
            End Get
            Set(value As Object)
                Grid.SetData(_index, col, value)
            End Set
        End Property
        Default Public Property Item(colName As String) As Object
            Get
                Return Grid.GetData(_index, colName)
            End Get
            Set(value As Object)
                Grid.SetData(_index, colName, value)
            End Set
        End Property
        Friend ReadOnly Property Shown As Boolean
            Get
                Return Visible AndAlso Not CollapsedHidden
            End Get
        End Property

        Private _height As Integer = -1
        Friend _selected As Boolean
        Public Property Name As String = ""
        ''' <summary>Height set on the row, or -1 for the collection's default.</summary>
        Public Property Height As Integer
            Get
                Return _height
            End Get
            Set(value As Integer)
                _height = value
                Grid?.LayoutChanged()
            End Set
        End Property
        ''' <summary>The height the row is drawn with (0 while hidden).</summary>
        Public ReadOnly Property HeightDisplay As Integer
            Get
                Return Grid.RowHeight(_index)
            End Get
        End Property
        ''' <summary>Text of the row's cell in the first fixed column.</summary>
        Public Property Caption As String
            Get
                If Grid Is Nothing OrElse Grid.Cols.Fixed = 0 Then Return ""
                Return Convert.ToString(Grid.GetData(_index, 0))
            End Get
            Set(value As String)
                If Grid IsNot Nothing AndAlso Grid.Cols.Fixed > 0 Then Grid.SetData(_index, 0, value)
            End Set
        End Property
        ''' <summary>The item of the data source this row shows (a DataRowView for tables), Nothing for unbound rows.</summary>
        Public ReadOnly Property DataSource As Object
            Get
                Return Grid?.DataItem(_dataIndex)
            End Get
        End Property
        ''' <summary>True for a row added to the data source and not yet ended (DataRowView.IsNew).</summary>
        Public ReadOnly Property IsNew As Boolean
            Get
                Dim drv As DataRowView = TryCast(DataSource, DataRowView)
                Return drv IsNot Nothing AndAlso drv.IsNew OrElse IsNewRowLine
            End Get
        End Property
        ''' <summary>In ListBox selection mode each row is selected on its own; otherwise True selects the row.</summary>
        Public Property Selected As Boolean
            Get
                If Grid.SelectionMode = SelectionModeEnum.ListBox Then Return _selected
                Dim s As CellRange = Grid.Selection
                Return Grid.Row >= 0 AndAlso _index >= s.TopRow AndAlso _index <= s.BottomRow
            End Get
            Set(value As Boolean)
                If Grid.SelectionMode = SelectionModeEnum.ListBox Then
                    _selected = value
                    Grid.Invalidate()
                ElseIf value Then
                    Grid.Select(_index, Math.Max(Grid.Col, Grid.Cols.Fixed))
                End If
            End Set
        End Property

        ''' <summary>Empties the row's own cells and checks (Content; the bound data stays), drops its cell styles (Style) and its UserData.</summary>
        Public Sub Clear(flags As ClearFlags)
            If (flags And ClearFlags.Content) <> 0 Then
                Checks.Clear()
                Cells.Clear()
            End If
            If (flags And ClearFlags.Style) <> 0 Then
                CellStyles.Clear()
                Style = Nothing
            End If
            If (flags And ClearFlags.UserData) <> 0 Then UserData = Nothing
            Grid?.Invalidate()
        End Sub
    End Class

    Public Class Column
        Inherits RowCol
        Friend Prop As PropertyDescriptor
        Private _width As Integer = -1
        Private _caption As String = ""
        Private _format As String = ""

        Public Property Name As String = ""
        Public Property DataType As Type
        Public Property AllowSorting As Boolean = True
        Public Property AllowDragging As Boolean = True
        Public Property AllowMerging As Boolean
        Public Property AllowResizing As Boolean = True
        Public Property ComboList As String = ""
        Public Property EditMask As String = ""
        Public Property ImageAlign As ImageAlignEnum = ImageAlignEnum.LeftCenter
        Public Property TextAlign As TextAlignEnum = TextAlignEnum.GeneralCenter
        Public Property TextAlignFixed As TextAlignEnum = TextAlignEnum.GeneralCenter
        ''' <summary>Control that edits this column's cells instead of the grid's own text box.</summary>
        Public Property Editor As Control
        ''' <summary>Values shown (and picked in a list) in place of the cell values, which are the keys.</summary>
        Public Property DataMap As IDictionary

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                Grid?.Invalidate()
            End Set
        End Property
        Public Property Format As String
            Get
                Return _format
            End Get
            Set(value As String)
                _format = If(value, "")
                Grid?.Invalidate()
            End Set
        End Property
        ''' <summary>Width set on the column, or -1 for the collection's default.</summary>
        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(value As Integer)
                _width = value
                Grid?.LayoutChanged()
            End Set
        End Property
        ''' <summary>The width the column is drawn with.</summary>
        Public ReadOnly Property WidthDisplay As Integer
            Get
                Return If(_width >= 0, _width, Grid.Cols.DefaultSize)
            End Get
        End Property

        ''' <summary>Moves this column to position index; its cells go with it.</summary>
        Public Sub Move(index As Integer)
            Grid.Cols.MoveColumn(Me, index)
        End Sub
    End Class

    ''' <summary>What the row and the column collections share: the owner grid and the default size.</summary>
    Public MustInherit Class RowColCollection
        Friend ReadOnly Grid As C1FlexGridBase
        Private _defaultSize As Integer
        Friend Sub New(grid As C1FlexGridBase, defaultSize As Integer)
            Me.Grid = grid : _defaultSize = defaultSize
        End Sub
        Public Property DefaultSize As Integer
            Get
                Return _defaultSize
            End Get
            Set(value As Integer)
                _defaultSize = value
                Grid.LayoutChanged()
            End Set
        End Property
    End Class

    Public MustInherit Class RowColCollection(Of T As RowCol)
        Inherits RowColCollection
        Implements IEnumerable
        Friend ReadOnly List As New List(Of T)
        Private _fixed As Integer = 1

        Friend Sub New(grid As C1FlexGridBase, defaultSize As Integer)
            MyBase.New(grid, defaultSize)
        End Sub
        Friend MustOverride Function Create() As T

        Default Public ReadOnly Property Item(index As Integer) As T
            Get
                Return List(index)
            End Get
        End Property
        Public Property Count As Integer
            Get
                Return List.Count
            End Get
            Set(value As Integer)
                Grid.FinishEditing(True)
                While List.Count > value
                    Removed(List(List.Count - 1))
                    List.RemoveAt(List.Count - 1)
                End While
                While List.Count < value
                    Dim it As T = Create()
                    it.Grid = Grid
                    List.Add(it)
                End While
                Renumber()
            End Set
        End Property
        Friend Overridable Sub Removed(item As T)
        End Sub
        ''' <summary>
        ''' Number of fixed rows/columns at the start. In a bound grid, fixed rows are added or taken
        ''' away at the end of the fixed block, so the data rows stay as they are.
        ''' </summary>
        Public Property Fixed As Integer
            Get
                Return _fixed
            End Get
            Set(value As Integer)
                If TypeOf CObj(Me) Is RowCollection AndAlso Grid.IsBound Then
                    While _fixed < value
                        Insert(_fixed, Create())
                        _fixed += 1
                    End While
                    While _fixed > value AndAlso _fixed > 0
                        _fixed -= 1
                        List.RemoveAt(_fixed)
                    End While
                    Renumber()
                End If
                _fixed = value
                If Count < value Then Count = value
                Grid.LayoutChanged()
            End Set
        End Property
        ''' <summary>Rows (columns) after the fixed ones that stay in view when scrolling; kept for the designer.</summary>
        Public Property Frozen As Integer
        ''' <summary>Largest and smallest size a row (column) may be given (-1, 0: no limit); kept for the designer.</summary>
        Public Property MaxSize As Integer = -1
        Public Property MinSize As Integer
        ''' <summary>Takes count rows (columns) away from index on; in a bound grid the rows' items are deleted too.</summary>
        Public Sub RemoveRange(index As Integer, count As Integer)
            count = Math.Min(count, List.Count - index)
            For k As Integer = count - 1 To 0 Step -1
                If TypeOf CObj(Me) Is RowCollection Then
                    Grid.RemoveItem(index + k)
                Else
                    Removed(List(index + k))
                    List.RemoveAt(index + k)
                End If
            Next
            Renumber()
        End Sub
        Public Function Contains(index As Integer) As Boolean
            Return index >= 0 AndAlso index < List.Count
        End Function
        Friend Sub Insert(index As Integer, item As T)
            item.Grid = Grid
            List.Insert(index, item)
            Renumber()
        End Sub
        Friend Sub Renumber()
            For i As Integer = 0 To List.Count - 1
                List(i)._index = i
            Next
            Grid.ClampCursor()
            Grid.LayoutChanged()
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    Public Class RowCollection
        Inherits RowColCollection(Of Row)
        Friend Sub New(grid As C1FlexGridBase)
            MyBase.New(grid, 20)
        End Sub
        Friend Overrides Function Create() As Row
            Return New Row()
        End Function

        ''' <summary>Removes the row at index (in a bound grid, its data item too).</summary>
        Public Sub Remove(index As Integer)
            Grid.RemoveItem(index)
        End Sub
        ''' <summary>Adds a row at the end (in a bound grid, a new data item).</summary>
        Public Function Add() As Row
            Return Grid.AddRow()
        End Function

        ''' <summary>Inserts a tree node row at this position with the given outline level.</summary>
        Public Function InsertNode(index As Integer, level As Integer) As Node
            Dim r As New Row()
            r._node = New Node(r, level)
            Insert(index, r)
            Return r._node
        End Function
    End Class

    Public Class ColumnCollection
        Inherits RowColCollection(Of Column)
        Friend Sub New(grid As C1FlexGridBase)
            MyBase.New(grid, 75)
        End Sub
        Friend Overrides Function Create() As Column
            Return New Column()
        End Function
        Friend Overrides Sub Removed(item As Column)
            For Each r As Row In Grid.Rows.List
                r.Cells.Remove(item)
                r.Checks.Remove(item)
            Next
        End Sub

        ''' <summary>The column with this name (case-insensitive), or Nothing.</summary>
        Default Public Overloads ReadOnly Property Item(name As String) As Column
            Get
                Dim i As Integer = IndexOf(name)
                Return If(i < 0, Nothing, List(i))
            End Get
        End Property
        Public Function IndexOf(name As String) As Integer
            Return List.FindIndex(Function(c) String.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase))
        End Function
        ''' <summary>True when a column of that name (case-insensitive) exists.</summary>
        Public Overloads Function Contains(name As String) As Boolean
            Return IndexOf(name) >= 0
        End Function
        ''' <summary>Appends an unbound column.</summary>
        Public Function Add() As Column
            Dim c As New Column()
            Insert(List.Count, c)
            Return c
        End Function
        ''' <summary>Adds count columns at the end and returns the last of them.</summary>
        Public Function Add(count As Integer) As Column
            Dim c As Column = Nothing
            For i As Integer = 1 To count
                c = Add()
            Next
            Return c
        End Function
        Friend Sub MoveColumn(c As Column, index As Integer)
            List.Remove(c)
            List.Insert(Math.Min(index, List.Count), c)
            Renumber()
        End Sub
    End Class

    ''' <summary>A row seen as an outline node: its level, parent and collapsed state.</summary>
    Public Class Node
        Friend Sub New(row As Row, level As Integer)
            Me.Row = row : Me.Level = level
        End Sub
        Public ReadOnly Property Row As Row
        Public ReadOnly Property Level As Integer

        ''' <summary>The nearest node above this one with a lower level, or Nothing.</summary>
        Public ReadOnly Property Parent As Node
            Get
                For i As Integer = Row.Index - 1 To 0 Step -1
                    Dim n As Node = Row.Grid.Rows(i).Node
                    If n IsNot Nothing AndAlso n.Level < Level Then Return n
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>Rows below this node up to the next node of the same or a lower level.</summary>
        Friend Function LastChildRow() As Integer
            Dim rows As RowCollection = Row.Grid.Rows
            Dim i As Integer = Row.Index + 1
            While i < rows.Count
                Dim n As Node = rows(i).Node
                If n IsNot Nothing AndAlso n.Level <= Level Then Exit While
                i += 1
            End While
            Return i - 1
        End Function

        Private _collapsed As Boolean
        Public Property Collapsed As Boolean
            Get
                Return _collapsed
            End Get
            Set(value As Boolean)
                _collapsed = value
                Row.Grid.ApplyCollapse()
            End Set
        End Property

        ''' <summary>Makes this node's row the current row.</summary>
        Public Sub [Select]()
            Row.Grid.Row = Row.Index
        End Sub
        ''' <summary>Removes this node's row and the rows under it.</summary>
        Public Sub RemoveNode()
            Dim g As C1FlexGridBase = Row.Grid
            Dim first As Integer = Row.Index, last As Integer = LastChildRow()
            g.FinishEditing(True)
            g.Rows.List.RemoveRange(first, last - first + 1)
            g.Rows.Renumber()
            If g.Row >= g.Rows.Count Then g.Row = If(g.Rows.Count > g.Rows.Fixed, g.Rows.Count - 1, -1)
        End Sub

        ''' <summary>Expands every node above this one and scrolls its row into view.</summary>
        Public Sub EnsureVisible()
            Dim p As Node = Parent
            While p IsNot Nothing
                If p.Collapsed Then p.Collapsed = False
                p = p.Parent
            End While
            Row.Grid.ShowCell(Row.Index, Math.Max(0, Row.Grid.Col))
        End Sub
    End Class

    ''' <summary>Where and how the outline tree is drawn.</summary>
    Public Class GridTree
        Private ReadOnly _grid As C1FlexGridBase
        Private _column As Integer = -1
        Friend Sub New(grid As C1FlexGridBase)
            _grid = grid
        End Sub
        Public Property Column As Integer
            Get
                Return _column
            End Get
            Set(value As Integer)
                _column = value
                _grid.Invalidate()
            End Set
        End Property
        Public Property Style As TreeStyleFlags = TreeStyleFlags.Complete
        Public Property LineColor As Color = Color.DarkGray
        Public Property Indent As Integer = 16
    End Class

End Namespace
