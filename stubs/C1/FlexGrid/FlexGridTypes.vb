' Stand-in for ComponentOne C1FlexGrid (C1.Win.C1FlexGrid): the enums, cell ranges and event
' arguments that the program's grids use.
Namespace C1.Win.C1FlexGrid

    Public Enum AggregateEnum
        None = 0
        Clear = 1
        Sum = 2
        Count = 4
        Average = 5
        Max = 6
        Min = 7
    End Enum

    Public Enum SubtotalPositionEnum
        AboveData = 0
        BelowData = 1
    End Enum

    ''' <summary>Which neighbouring cells with equal contents are drawn as one.</summary>
    Public Enum AllowMergingEnum
        None = 0
        Free = 1
        RestrictRows = 2
        RestrictCols = 3
        RestrictAll = 4
        FixedOnly = 5
        Spill = 6
        Nodes = 7
    End Enum

    Public Enum AllowFreezingEnum
        None = 0
        Columns = 1
        Rows = 2
        Both = 3
    End Enum

    Public Enum AllowResizingEnum
        None = 0
        Columns = 1
        Rows = 2
        Both = 3
    End Enum

    Public Enum AllowDraggingEnum
        None = 0
        Columns = 1
        Rows = 2
        Both = 3
    End Enum

    Public Enum FocusRectEnum
        None = 0
        Light = 1
        Heavy = 2
        Solid = 3
        Raised = 4
        Inset = 5
    End Enum

    Public Enum ShowButtonsEnum
        WithFocus = 0
        Always = 1
        WhenEditing = 2
    End Enum

    ''' <summary>What Row.Clear takes away.</summary>
    <Flags>
    Public Enum ClearFlags
        Content = 1
        Style = 2
        UserData = 4
        All = 7
    End Enum

    Public Enum AllowSortingEnum
        None = 0
        SingleColumn = 1
        MultiColumn = 2
    End Enum

    Public Enum TextAlignEnum As Short
        LeftTop = 0
        LeftCenter = 1
        LeftBottom = 2
        CenterTop = 3
        CenterCenter = 4
        CenterBottom = 5
        RightTop = 6
        RightCenter = 7
        RightBottom = 8
        GeneralTop = 9
        GeneralCenter = 10
        GeneralBottom = 11
    End Enum

    Public Enum ImageAlignEnum As Short
        LeftTop = 0
        LeftCenter = 1
        LeftBottom = 2
        CenterTop = 3
        CenterCenter = 4
        CenterBottom = 5
        RightTop = 6
        RightCenter = 7
        RightBottom = 8
    End Enum

    Public Enum BorderDirEnum
        Both = 0
        Horizontal = 1
        Vertical = 2
    End Enum

    <Flags>
    Public Enum TreeStyleFlags
        None = 0
        Lines = 1
        Symbols = 2
        ButtonBar = 4
        Leaf = 8
        Simple = Lines Or Symbols
        Complete = Lines Or Symbols Or ButtonBar
        SimpleLeaf = Simple Or Leaf
        CompleteLeaf = Complete Or Leaf
    End Enum

    Public Enum CheckEnum
        None = 0
        Checked = 1
        Unchecked = 2
    End Enum

    Public Enum VisualStyle
        Custom = 0
        System = 1
        Office2007Blue = 2
        Office2010Blue = 3
    End Enum

    Public Enum KeyActionEnum
        None = 0
        MoveDown = 1
        MoveAcross = 2
        MoveAcrossOut = 3
        StartEdit = 4
    End Enum

    Public Enum SelectionModeEnum
        [Default] = 0
        Cell = 1
        CellRange = 2
        Row = 3
        RowRange = 4
        ListBox = 5
    End Enum

    ''' <summary>How SaveExcel writes the grid.</summary>
    <Flags>
    Public Enum FileFlags
        None = 0
        IncludeFixedCells = 1
        VisibleOnly = 2
        SelectedRowsOnly = 4
        AsDisplayed = 8
        SaveMergedRanges = 16
        NoFreezing = 32
        OpenXml = 64
    End Enum

    ''' <summary>A block of cells from (r1, c1) to (r2, c2), kept in the order given.</summary>
    Public Structure CellRange
        Public r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer
        Friend Grid As C1FlexGridBase
        Friend Sub New(row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer)
            r1 = row1 : c1 = col1 : r2 = row2 : c2 = col2
        End Sub
        ''' <summary>Style of the top-left cell; setting it gives every cell of the range that style.</summary>
        Public Property Style As CellStyle
            Get
                Dim cs As CellStyle = Nothing
                If Grid IsNot Nothing Then Grid.Rows(TopRow).CellStyles.TryGetValue(Grid.Cols(LeftCol), cs)
                Return cs
            End Get
            Set(value As CellStyle)
                For r As Integer = TopRow To BottomRow
                    For c As Integer = LeftCol To RightCol
                        Grid.SetCellStyle(r, c, value)
                    Next
                Next
            End Set
        End Property
        Public ReadOnly Property TopRow As Integer
            Get
                Return Math.Min(r1, r2)
            End Get
        End Property
        Public ReadOnly Property BottomRow As Integer
            Get
                Return Math.Max(r1, r2)
            End Get
        End Property
        Public ReadOnly Property LeftCol As Integer
            Get
                Return Math.Min(c1, c2)
            End Get
        End Property
        Public ReadOnly Property RightCol As Integer
            Get
                Return Math.Max(c1, c2)
            End Get
        End Property
    End Structure

    ''' <summary>The row and column under a point (-1 where there is none).</summary>
    Public Structure HitTestInfo
        Friend Sub New(row As Integer, column As Integer)
            Me.Row = row : Me.Column = column
        End Sub
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
    End Structure

    Public Class RowColEventArgs
        Inherits EventArgs
        Public Sub New(row As Integer, col As Integer)
            Me.Row = row : Me.Col = col
        End Sub
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer
        Public Property Cancel As Boolean
    End Class

    Public Class ValidateEditEventArgs
        Inherits RowColEventArgs
        Public Sub New(row As Integer, col As Integer)
            MyBase.New(row, col)
        End Sub
    End Class

    Public Class SortColEventArgs
        Inherits EventArgs
        Friend Sub New(col As Integer, descending As Boolean)
            Me.Col = col : Me.Descending = descending
        End Sub
        Public ReadOnly Property Col As Integer
        Public ReadOnly Property Descending As Boolean
    End Class

    Public Class RangeEventArgs
        Inherits EventArgs
        Friend Sub New(oldRange As CellRange, newRange As CellRange)
            Me.OldRange = oldRange : Me.NewRange = newRange
        End Sub
        Public ReadOnly Property OldRange As CellRange
        Public ReadOnly Property NewRange As CellRange
        Public Property Cancel As Boolean
    End Class

    Public Class BeforeMouseDownEventArgs
        Inherits EventArgs
        Friend Sub New(e As MouseEventArgs)
            Button = e.Button : Clicks = e.Clicks : X = e.X : Y = e.Y
        End Sub
        Public ReadOnly Property Button As MouseButtons
        Public ReadOnly Property Clicks As Integer
        Public ReadOnly Property X As Integer
        Public ReadOnly Property Y As Integer
        Public Property Cancel As Boolean
    End Class

    Public Delegate Sub RowColEventHandler(sender As Object, e As RowColEventArgs)
    Public Delegate Sub ValidateEditEventHandler(sender As Object, e As ValidateEditEventArgs)
    Public Delegate Sub SortColEventHandler(sender As Object, e As SortColEventArgs)
    Public Delegate Sub RangeEventHandler(sender As Object, e As RangeEventArgs)
    Public Delegate Sub BeforeMouseDownEventHandler(sender As Object, e As BeforeMouseDownEventArgs)

End Namespace
