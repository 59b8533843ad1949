' Stand-in for ComponentOne C1FlexGrid (C1.Win.C1FlexGrid.C1FlexGrid and C1FlexGridBase): a grid
' drawn by the control itself, with fixed rows/columns, bound (DataTable, DataView, BindingSource)
' or unbound cells, styles, editing in a hosted editor with the BeforeEdit/StartEdit/ValidateEdit/
' AfterEdit events, selection events, sorting on header clicks, outline nodes and subtotals.
Imports System.ComponentModel
Imports System.Globalization

Namespace C1.Win.C1FlexGrid

    Public Class C1FlexGridBase
        Inherits Util.BaseControls.ScrollableControl
        Implements ISupportInitialize

        Private ReadOnly _rows As RowCollection
        Private ReadOnly _cols As ColumnCollection
        Private ReadOnly _styles As CellStyleCollection
        Private ReadOnly _tree As GridTree
        Private ReadOnly _vs As New VScrollBar()
        Private ReadOnly _hs As New HScrollBar()
        Private _row As Integer = 1, _col As Integer = 1, _rowSel As Integer = 1, _colSel As Integer = 1
        Private _topIndex As Integer
        Private _scrollX As Integer
        Private _scrollBars As ScrollBars = ScrollBars.Both
        Private _shown As New List(Of Integer)
        Private _layoutDirty As Boolean = True
        Private _redraw As Boolean = True
        Private _updateCount As Integer
        Private _mouseRow As Integer = -1, _mouseCol As Integer = -1
        Private _resizeCol As Integer = -1, _resizeX As Integer

        Public Sub New()
            _rows = New RowCollection(Me)
            _cols = New ColumnCollection(Me)
            _styles = New CellStyleCollection(Me)
            _tree = New GridTree(Me)
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            BackColor = SystemColors.AppWorkspace
            _vs.Dock = DockStyle.Right : _vs.Visible = False
            _hs.Dock = DockStyle.Bottom : _hs.Visible = False
            Controls.Add(_vs) : Controls.Add(_hs)
            AddHandler _vs.ValueChanged, Sub() ScrollTo(_vs.Value, _scrollX)
            AddHandler _hs.ValueChanged, Sub() ScrollTo(_topIndex, _hs.Value)
            _rows.Count = 50
            _cols.Count = 10
            Size = New Size(240, 150)
        End Sub

#Region "Properties"
        Public ReadOnly Property Rows As RowCollection
            Get
                Return _rows
            End Get
        End Property
        Public ReadOnly Property Cols As ColumnCollection
            Get
                Return _cols
            End Get
        End Property
        Public ReadOnly Property Styles As CellStyleCollection
            Get
                Return _styles
            End Get
        End Property
        Public ReadOnly Property Tree As GridTree
            Get
                Return _tree
            End Get
        End Property
        Public Property AllowEditing As Boolean = True
        Public Property AllowSorting As AllowSortingEnum = AllowSortingEnum.SingleColumn
        Public Property AllowFiltering As Boolean
        ''' <summary>Ctrl+C copies the selected cells as tab-separated text.</summary>
        Public Property AutoClipboard As Boolean
        Public Property AutoResize As Boolean = True
        Public Property VisualStyle As VisualStyle = VisualStyle.Custom
        Public Property SubtotalPosition As SubtotalPositionEnum = SubtotalPositionEnum.BelowData

        Public Overrides Property ScrollBars As ScrollBars
            Get
                Return _scrollBars
            End Get
            Set(value As ScrollBars)
                _scrollBars = value
                LayoutChanged()
            End Set
        End Property
        Public Property Redraw As Boolean
            Get
                Return _redraw
            End Get
            Set(value As Boolean)
                _redraw = value
                If value Then Invalidate()
            End Set
        End Property
        Public Property Row As Integer
            Get
                Return _row
            End Get
            Set(value As Integer)
                [Select](value, _col)
            End Set
        End Property
        Public Property Col As Integer
            Get
                Return _col
            End Get
            Set(value As Integer)
                [Select](_row, value)
            End Set
        End Property
        Public ReadOnly Property MouseRow As Integer
            Get
                Return _mouseRow
            End Get
        End Property
        Public ReadOnly Property MouseCol As Integer
            Get
                Return _mouseCol
            End Get
        End Property
#End Region

#Region "Init, update and layout"
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            LayoutChanged()
        End Sub
        Public Sub BeginUpdate()
            _updateCount += 1
        End Sub
        Public Sub EndUpdate()
            If _updateCount > 0 Then _updateCount -= 1
            If _updateCount = 0 Then LayoutChanged()
        End Sub

        ''' <summary>Keeps the cursor and selection inside the rows and columns that are left.</summary>
        Friend Sub ClampCursor()
            If _rows Is Nothing OrElse _cols Is Nothing Then Return
            If _row >= _rows.Count Then _row = If(_rows.Count > _rows.Fixed, _rows.Count - 1, -1)
            If _rowSel >= _rows.Count Then _rowSel = _row
            If _col >= _cols.Count Then _col = If(_cols.Count > _cols.Fixed, _cols.Count - 1, -1)
            If _colSel >= _cols.Count Then _colSel = _col
        End Sub
        Friend Sub LayoutChanged()
            _layoutDirty = True
            Invalidate()
        End Sub
        Public Shadows Sub Invalidate()
            If _updateCount = 0 AndAlso _redraw Then MyBase.Invalidate()
        End Sub

        Friend ReadOnly Property RowHeight(r As Integer) As Integer
            Get
                If Not _rows(r).Shown Then Return 0
                If _rows(r).Height >= 0 Then Return _rows(r).Height
                Return If(_rows.DefaultSize > 0, _rows.DefaultSize, Font.Height + 4)
            End Get
        End Property
        Friend ReadOnly Property ColWidth(c As Integer) As Integer
            Get
                If Not _cols(c).Visible Then Return 0
                If ExtendLastCol AndAlso c = _extendCol Then Return Math.Max(_cols(c).WidthDisplay, _extendWidth)
                Return _cols(c).WidthDisplay
            End Get
        End Property
        Private _extendCol As Integer = -1, _extendWidth As Integer
        ''' <summary>ExtendLastCol: the last visible column takes the width left over.</summary>
        Private Sub LayoutLastCol()
            _extendCol = -1
            If Not ExtendLastCol Then Return
            Dim last As Integer = -1, used As Integer = 0
            For c As Integer = 0 To _cols.Count - 1
                If _cols(c).Visible Then last = c : used += _cols(c).WidthDisplay
            Next
            If last < _cols.Fixed Then Return
            _extendCol = last
            _extendWidth = _cols(last).WidthDisplay + ClientSize.Width - If(_vs.Visible, _vs.Width, 0) - used - 2
        End Sub
        Private Function FixedHeight() As Integer
            Dim h As Integer = 0
            For r As Integer = 0 To Math.Min(_rows.Fixed, _rows.Count) - 1
                h += RowHeight(r)
            Next
            Return h
        End Function
        Private Function FixedWidth() As Integer
            Dim w As Integer = 0
            For c As Integer = 0 To Math.Min(_cols.Fixed, _cols.Count) - 1
                w += ColWidth(c)
            Next
            Return w
        End Function
        Private Function ScrollWidth() As Integer
            Dim w As Integer = 0
            For c As Integer = _cols.Fixed To _cols.Count - 1
                w += ColWidth(c)
            Next
            Return w
        End Function

        ''' <summary>The area that holds the cells, without the scroll bars.</summary>
        Private Function DataArea() As Rectangle
            Dim r As Rectangle = ClientRectangle
            If _vs.Visible Then r.Width -= _vs.Width
            If _hs.Visible Then r.Height -= _hs.Height
            Return r
        End Function
        Private Function RowsThatFit(fromIndex As Integer) As Integer
            Dim avail As Integer = DataArea().Height - FixedHeight()
            Dim n As Integer = 0
            For i As Integer = fromIndex To _shown.Count - 1
                avail -= RowHeight(_shown(i))
                If avail < 0 Then Exit For
                n += 1
            Next
            Return Math.Max(1, n)
        End Function

        Private Sub EnsureLayout()
            If Not _layoutDirty Then Return
            _layoutDirty = False
            _shown = New List(Of Integer)
            For r As Integer = _rows.Fixed To _rows.Count - 1
                If _rows(r).Shown Then _shown.Add(r)
            Next
            Dim cr As Rectangle = ClientRectangle
            Dim needV As Boolean = False, needH As Boolean = False
            For pass As Integer = 0 To 1
                Dim h As Integer = cr.Height - FixedHeight() - If(needH, _hs.Height, 0)
                Dim total As Integer = 0
                For Each r As Integer In _shown
                    total += RowHeight(r)
                Next
                needV = (_scrollBars And ScrollBars.Vertical) <> 0 AndAlso total > h
                needH = (_scrollBars And ScrollBars.Horizontal) <> 0 AndAlso
                        ScrollWidth() > cr.Width - FixedWidth() - If(needV, _vs.Width, 0)
            Next
            _vs.Visible = needV : _hs.Visible = needH
            LayoutLastCol()
            Dim fit As Integer = RowsThatFit(0)
            Dim maxTop As Integer = Math.Max(0, _shown.Count - RowsThatFitFromEnd())
            If _topIndex > maxTop Then _topIndex = maxTop
            If Not needV AndAlso _scrollBars <> ScrollBars.None Then _topIndex = Math.Min(_topIndex, maxTop)
            Dim viewW As Integer = Math.Max(0, DataArea().Width - FixedWidth())
            Dim maxX As Integer = Math.Max(0, ScrollWidth() - viewW)
            If _scrollX > maxX Then _scrollX = maxX
            If needV Then
                _vs.Minimum = 0 : _vs.LargeChange = Math.Max(1, fit) : _vs.SmallChange = 1
                _vs.Maximum = Math.Max(0, _shown.Count - 1)
                _vs.Value = Math.Min(_topIndex, _vs.Maximum)
            End If
            If needH Then
                _hs.Minimum = 0 : _hs.LargeChange = Math.Max(1, viewW) : _hs.SmallChange = 20
                _hs.Maximum = Math.Max(0, ScrollWidth() - 1)
                _hs.Value = Math.Min(_scrollX, _hs.Maximum)
            End If
        End Sub
        Private Function RowsThatFitFromEnd() As Integer
            Dim avail As Integer = DataArea().Height - FixedHeight()
            Dim n As Integer = 0
            For i As Integer = _shown.Count - 1 To 0 Step -1
                avail -= RowHeight(_shown(i))
                If avail < 0 Then Exit For
                n += 1
            Next
            Return Math.Max(1, n)
        End Function

        Private Sub ScrollTo(top As Integer, x As Integer)
            If top = _topIndex AndAlso x = _scrollX Then Return
            _topIndex = top : _scrollX = x
            If _editor IsNot Nothing Then FinishEditing(False)
            Invalidate()
        End Sub
        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            LayoutChanged()
        End Sub
        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            LayoutChanged()
        End Sub

        ''' <summary>X of a column's left edge on screen, or Nothing when it is not drawn.</summary>
        Private Function ColLeft(c As Integer) As Integer
            Dim x As Integer = 0
            If c < _cols.Fixed Then
                For i As Integer = 0 To c - 1
                    x += ColWidth(i)
                Next
                Return x
            End If
            x = FixedWidth() - _scrollX
            For i As Integer = _cols.Fixed To c - 1
                x += ColWidth(i)
            Next
            Return x
        End Function
        ''' <summary>Y of a row's top edge, or -1 when the row is scrolled out of view.</summary>
        Private Function RowTop(r As Integer) As Integer
            Dim y As Integer = 0
            If r < _rows.Fixed Then
                For i As Integer = 0 To r - 1
                    y += RowHeight(i)
                Next
                Return y
            End If
            y = FixedHeight()
            Dim bottom As Integer = DataArea().Bottom
            For i As Integer = _topIndex To _shown.Count - 1
                If _shown(i) = r Then Return y
                y += RowHeight(_shown(i))
                If y > bottom Then Exit For
            Next
            Return -1
        End Function
        Friend Function CellRect(r As Integer, c As Integer) As Rectangle
            EnsureLayout()
            Dim y As Integer = RowTop(r)
            If y < 0 Then Return Rectangle.Empty
            Return New Rectangle(ColLeft(c), y, ColWidth(c), RowHeight(r))
        End Function

        ''' <summary>Row and column under a point, -1 where there is none.</summary>
        Public Function HitTest(x As Integer, y As Integer) As HitTestInfo
            Dim r, c As Integer
            HitTest(x, y, r, c)
            Return New HitTestInfo(r, c)
        End Function
        Private Sub HitTest(x As Integer, y As Integer, ByRef r As Integer, ByRef c As Integer)
            EnsureLayout()
            r = -1 : c = -1
            If Not DataArea().Contains(x, y) Then Return
            Dim yy As Integer = 0
            For i As Integer = 0 To _rows.Fixed - 1
                If i >= _rows.Count Then Exit For
                If y < yy + RowHeight(i) AndAlso RowHeight(i) > 0 Then r = i : Exit For
                yy += RowHeight(i)
            Next
            If r < 0 Then
                For i As Integer = _topIndex To _shown.Count - 1
                    If y < yy + RowHeight(_shown(i)) Then r = _shown(i) : Exit For
                    yy += RowHeight(_shown(i))
                Next
            End If
            Dim fw As Integer = FixedWidth()
            For i As Integer = 0 To _cols.Count - 1
                If i >= _cols.Fixed AndAlso x < fw Then Continue For
                Dim left As Integer = ColLeft(i)
                If ColWidth(i) > 0 AndAlso x >= left AndAlso x < left + ColWidth(i) Then c = i : Exit For
            Next
        End Sub

        ''' <summary>Scrolls so that the cell is in view.</summary>
        Public Sub ShowCell(row As Integer, col As Integer)
            EnsureLayout()
            If row >= _rows.Fixed AndAlso row < _rows.Count Then
                Dim i As Integer = _shown.IndexOf(row)
                If i >= 0 Then
                    If i < _topIndex Then
                        _topIndex = i
                    Else
                        While _topIndex < i AndAlso i >= _topIndex + RowsThatFit(_topIndex)
                            _topIndex += 1
                        End While
                    End If
                End If
            End If
            If col >= _cols.Fixed AndAlso col < _cols.Count Then
                Dim x As Integer = 0
                For c As Integer = _cols.Fixed To col - 1
                    x += ColWidth(c)
                Next
                Dim viewW As Integer = Math.Max(0, DataArea().Width - FixedWidth())
                If x < _scrollX Then
                    _scrollX = x
                ElseIf x + ColWidth(col) > _scrollX + viewW Then
                    _scrollX = Math.Max(0, x + ColWidth(col) - viewW)
                End If
            End If
            LayoutChanged()
        End Sub
#End Region

#Region "Cells"
        Default Public Property Item(row As Integer, col As Integer) As Object
            Get
                Return GetData(row, col)
            End Get
            Set(value As Object)
                SetData(row, col, value)
            End Set
        End Property
        Default Public Property Item(row As Integer, colName As String) As Object
            Get
                Return GetData(row, colName)
            End Get
            Set(value As Object)
                SetData(row, colName, value)
            End Set
        End Property

        Public Function GetData(row As Integer, col As Integer) As Object
            Dim r As Row = _rows(row), c As Column = _cols(col)
            If row = 0 AndAlso _rows.Fixed > 0 AndAlso Not r.Cells.ContainsKey(c) Then Return c.Caption
            If r._dataIndex >= 0 AndAlso c.Prop IsNot Nothing AndAlso _list IsNot Nothing AndAlso r._dataIndex < _list.Count Then
                Return c.Prop.GetValue(_list(r._dataIndex))
            End If
            Dim v As Object = Nothing
            r.Cells.TryGetValue(c, v)
            Return v
        End Function
        Public Function GetData(row As Integer, colName As String) As Object
            Return GetData(row, ColIndexOrThrow(colName))
        End Function

        ''' <summary>Stores a value; bound cells write into the data source's row at once.</summary>
        Public Function SetData(row As Integer, col As Integer, value As Object) As Boolean
            Dim r As Row = _rows(row), c As Column = _cols(col)
            If row = 0 AndAlso _rows.Fixed > 0 Then
                c.Caption = If(value Is Nothing, "", value.ToString())
                Return True
            End If
            If r.IsNewRowLine AndAlso c.Prop IsNot Nothing AndAlso _list IsNot Nothing Then
                CType(_list, IBindingList).AddNew()     ' the rows reload: the new item stands where the empty row was
                r = _rows(row)
            End If
            If r._dataIndex >= 0 AndAlso c.Prop IsNot Nothing AndAlso _list IsNot Nothing Then
                Dim item As Object = _list(r._dataIndex)
                If value Is Nothing Then value = DBNull.Value
                Dim drv As DataRowView = TryCast(item, DataRowView)
                If drv IsNot Nothing Then
                    drv.Row(c.Prop.Name) = value
                Else
                    c.Prop.SetValue(item, value)
                    If Not r.IsNew Then TryCast(item, IEditableObject)?.EndEdit()
                End If
            Else
                Dim t As Type = c.DataType
                If t IsNot Nothing AndAlso value IsNot Nothing AndAlso Not IsDBNull(value) AndAlso Not t.IsInstanceOfType(value) Then
                    Try
                        value = Convert.ChangeType(value, If(Nullable.GetUnderlyingType(t), t), CultureInfo.CurrentCulture)
                    Catch ex As Exception
                        Return False
                    End Try
                End If
                r.Cells(c) = value
            End If
            Invalidate()
            Return True
        End Function
        Public Function SetData(row As Integer, colName As String, value As Object) As Boolean
            Return SetData(row, ColIndexOrThrow(colName), value)
        End Function
        Private Function ColIndexOrThrow(colName As String) As Integer
            Dim i As Integer = _cols.IndexOf(colName)
            If i < 0 Then Throw New ArgumentException("Column not found: " & colName)
            Return i
        End Function

        ''' <summary>The cell's text as drawn: the value in the column's Format.</summary>
        Public Function GetDataDisplay(row As Integer, col As Integer) As String
            Dim v As Object = GetData(row, col)
            Dim map As IDictionary = DataMapOf(row, col)
            Dim text As String = Nothing
            If map IsNot Nothing AndAlso MapLookup(map, v, text) Then Return text
            Return FormatValue(v, FormatOf(row, col))
        End Function
        Friend Shared Function FormatValue(v As Object, fmt As String) As String
            If v Is Nothing OrElse IsDBNull(v) Then Return ""
            If fmt <> "" AndAlso TypeOf v Is IFormattable Then
                Try
                    Return DirectCast(v, IFormattable).ToString(fmt, CultureInfo.CurrentCulture)
                Catch ex As FormatException
                End Try
            End If
            If TypeOf v Is DateTime Then
                Dim d As DateTime = CDate(v)
                Return If(d.TimeOfDay = TimeSpan.Zero, d.ToString("d", CultureInfo.CurrentCulture), d.ToString("g", CultureInfo.CurrentCulture))
            End If
            Return Convert.ToString(v, CultureInfo.CurrentCulture)
        End Function

        Private Function ColType(col As Integer) As Type
            Dim c As Column = _cols(col)
            Dim t As Type = If(c.DataType, c.Prop?.PropertyType)
            If t IsNot Nothing Then t = If(Nullable.GetUnderlyingType(t), t)
            Return t
        End Function
        ''' <summary>The cell's type: a DataType set on its cell or column style, else the column's.</summary>
        Private Function CellType(row As Integer, col As Integer) As Type
            Dim t As Type = TryCast(StyleValueOf(row, col, "DataType"), Type)
            If t Is Nothing Then Return ColType(col)
            Return If(Nullable.GetUnderlyingType(t), t)
        End Function
        ''' <summary>The cell's format: a Format set on its cell or column style, else the column's.</summary>
        Private Function FormatOf(row As Integer, col As Integer) As String
            Return If(TryCast(StyleValueOf(row, col, "Format"), String), _cols(col).Format)
        End Function

        ''' <summary>Shows a check box in the cell; in a Boolean column it sets the value.</summary>
        Public Sub SetCellCheck(row As Integer, col As Integer, check As CheckEnum)
            If CellType(row, col) Is GetType(Boolean) Then
                SetData(row, col, check = CheckEnum.Checked)
            Else
                _rows(row).Checks(_cols(col)) = check
                Invalidate()
            End If
        End Sub

        ''' <summary>First row from rowStart whose cell in col equals objFind; -1 when none.</summary>
        Public Function FindRow(objFind As Object, rowStart As Integer, col As Integer, wrap As Boolean) As Integer
            Dim n As Integer = _rows.Count
            For k As Integer = 0 To n - 1
                Dim r As Integer = rowStart + k
                If r >= n Then
                    If Not wrap Then Exit For
                    r = _rows.Fixed + (r - n)
                    If r >= rowStart Then Exit For
                End If
                If r < _rows.Fixed Then Continue For
                If ValuesEqual(GetData(r, col), objFind) Then Return r
            Next
            Return -1
        End Function
        Friend Shared Function ValuesEqual(a As Object, b As Object) As Boolean
            If a Is Nothing OrElse IsDBNull(a) Then Return b Is Nothing OrElse IsDBNull(b)
            If b Is Nothing OrElse IsDBNull(b) Then Return False
            If a.Equals(b) Then Return True
            If IsNumeric(a) AndAlso IsNumeric(b) AndAlso Not TypeOf a Is String AndAlso Not TypeOf b Is String Then
                Return Convert.ToDecimal(a) = Convert.ToDecimal(b)
            End If
            Return String.Equals(a.ToString(), b.ToString(), StringComparison.CurrentCulture)
        End Function
#End Region

#Region "Data binding"
        Private _dataSource As Object
        Private _dataMember As String = ""
        Private _list As IList
        Private _cm As CurrencyManager
        Private _syncing As Boolean

        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                FinishEditing(True)
                _dataSource = value
                Bind()
                OnDataSourceChanged(EventArgs.Empty)
            End Set
        End Property
        Public Property DataMember As String
            Get
                Return _dataMember
            End Get
            Set(value As String)
                _dataMember = If(value, "")
                If _dataSource IsNot Nothing Then Bind()
            End Set
        End Property

        Friend Function DataItem(index As Integer) As Object
            If _list Is Nothing OrElse index < 0 OrElse index >= _list.Count Then Return Nothing
            Return _list(index)
        End Function

        Friend ReadOnly Property IsBound As Boolean
            Get
                Return _list IsNot Nothing
            End Get
        End Property

        Protected Overridable Sub OnDataSourceChanged(e As EventArgs)
        End Sub

        Private Sub Bind()
            Dim bl As IBindingList = TryCast(_list, IBindingList)
            If bl IsNot Nothing Then RemoveHandler bl.ListChanged, AddressOf List_ListChanged
            _list = Nothing
            HookCurrencyManager()
            If _dataSource Is Nothing Then
                For Each c As Column In _cols.List
                    c.Prop = Nothing
                Next
                _rows.Count = _rows.Fixed
                Return
            End If
            _list = Global.C1.BindingLists.GetList(_dataSource, _dataMember)
            Dim props As PropertyDescriptorCollection = Global.C1.BindingLists.GetProperties(_list)
            ' Columns named after a field (set up in the designer or by an earlier binding) keep their
            ' place and settings; unnamed columns and columns bound to a field that is gone are
            ' dropped; other fields get new columns at the end.
            _cols.List.RemoveAll(Function(x) x.Index >= _cols.Fixed AndAlso
                                     (x.Name = "" OrElse x.Prop IsNot Nothing AndAlso props.Find(x.Name, True) Is Nothing))
            For Each pd As PropertyDescriptor In props
                Dim t As Type = If(Nullable.GetUnderlyingType(pd.PropertyType), pd.PropertyType)
                Dim i As Integer = _cols.IndexOf(pd.Name)
                If i >= _cols.Fixed Then
                    _cols(i).Prop = pd
                    If _cols(i).DataType Is Nothing OrElse _cols(i).DataType IsNot t Then _cols(i).DataType = t
                Else
                    _cols.List.Add(New Column() With {.Grid = Me, .Prop = pd, .Name = pd.Name, .Caption = pd.DisplayName,
                                                      .DataType = t, .AllowEditing = Not pd.IsReadOnly})
                End If
            Next
            _cols.Renumber()
            bl = TryCast(_list, IBindingList)
            If bl IsNot Nothing Then AddHandler bl.ListChanged, AddressOf List_ListChanged
            LoadRows()
            HookCurrencyManager()
            If AutoResize Then AutoSizeCols()
        End Sub

        ''' <summary>One row per item of the bound list, after the fixed rows.</summary>
        Private Sub LoadRows()
            Dim keepRow As Integer = _row
            _rows.List.RemoveRange(Math.Min(_rows.Fixed, _rows.Count), Math.Max(0, _rows.Count - _rows.Fixed))
            If _list IsNot Nothing Then
                For i As Integer = 0 To _list.Count - 1
                    _rows.List.Add(New Row() With {.Grid = Me, ._dataIndex = i})
                Next
                If AllowAddNew AndAlso TryCast(_list, IBindingList)?.AllowNew Then _rows.List.Add(New Row() With {.Grid = Me, .IsNewRowLine = True})
            End If
            _rows.Renumber()
            Dim r As Integer = keepRow
            If r < _rows.Fixed Then r = _rows.Fixed
            If r >= _rows.Count Then r = _rows.Count - 1
            If r < _rows.Fixed Then r = -1
            ' A source without fields leaves no scrollable column: no current column either.
            Dim c As Integer = Math.Min(Math.Max(_col, _cols.Fixed), _cols.Count - 1)
            If c < _cols.Fixed Then c = -1
            _row = -2
            DoSelect(r, c, r, c, False)
        End Sub

        Private Sub List_ListChanged(sender As Object, e As ListChangedEventArgs)
            If e.ListChangedType = ListChangedType.ItemChanged Then
                Invalidate()
            ElseIf e.ListChangedType = ListChangedType.PropertyDescriptorAdded OrElse
                   e.ListChangedType = ListChangedType.PropertyDescriptorDeleted OrElse
                   e.ListChangedType = ListChangedType.PropertyDescriptorChanged Then
                Bind()
            Else
                If _editor IsNot Nothing Then FinishEditing(True)
                LoadRows()
            End If
            OnAfterDataRefresh(e)
            Dim dv As DataView = TryCast(_list, DataView)
            If dv IsNot Nothing AndAlso dv.RowFilter <> _lastFilter Then
                _lastFilter = dv.RowFilter
                OnAfterFilter(EventArgs.Empty)
            End If
        End Sub
        Private _lastFilter As String = ""

        ''' <summary>Raised after the grid has reloaded its rows from a change in the data source.</summary>
        Public Event AfterDataRefresh As ListChangedEventHandler
        ''' <summary>Raised after the bound view's row filter has changed and the rows were reloaded.</summary>
        Public Event AfterFilter As EventHandler
        ''' <summary>Raised after the rows were sorted on a header click.</summary>
        Public Event AfterSort As SortColEventHandler
        Protected Overridable Sub OnAfterDataRefresh(e As ListChangedEventArgs)
            RaiseEvent AfterDataRefresh(Me, e)
        End Sub
        Protected Overridable Sub OnAfterFilter(e As EventArgs)
            RaiseEvent AfterFilter(Me, e)
        End Sub
        Protected Overridable Sub OnAfterSort(e As SortColEventArgs)
            RaiseEvent AfterSort(Me, e)
        End Sub

        Private Sub HookCurrencyManager()
            If _cm IsNot Nothing Then RemoveHandler _cm.PositionChanged, AddressOf Cm_PositionChanged
            _cm = Nothing
            If _dataSource Is Nothing OrElse BindingContext Is Nothing OrElse _list Is Nothing Then Return
            Try
                _cm = TryCast(BindingContext(_dataSource, _dataMember), CurrencyManager)
            Catch ex As ArgumentException
            End Try
            If _cm IsNot Nothing Then AddHandler _cm.PositionChanged, AddressOf Cm_PositionChanged
        End Sub
        Protected Overrides Sub OnBindingContextChanged(e As EventArgs)
            MyBase.OnBindingContextChanged(e)
            HookCurrencyManager()
        End Sub
        Private Sub Cm_PositionChanged(sender As Object, e As EventArgs)
            If _syncing OrElse _cm Is Nothing OrElse _cm.Position < 0 Then Return
            If _row >= 0 AndAlso _row < _rows.Count AndAlso _rows(_row)._dataIndex = _cm.Position Then Return
            For r As Integer = _rows.Fixed To _rows.Count - 1
                If _rows(r)._dataIndex = _cm.Position Then [Select](r, _col) : Exit For
            Next
        End Sub
        Private Sub SyncPosition()
            If _cm Is Nothing OrElse _row < 0 OrElse _row >= _rows.Count Then Return
            Dim di As Integer = _rows(_row)._dataIndex
            If di < 0 OrElse di >= _cm.Count OrElse _cm.Position = di Then Return
            _syncing = True
            Try
                _cm.Position = di
            Catch ex As Exception
            Finally
                _syncing = False
            End Try
        End Sub
#End Region

#Region "Selection"
        Public Property SelectionMode As SelectionModeEnum = SelectionModeEnum.Default
        Public Property KeyActionEnter As KeyActionEnum = KeyActionEnum.MoveDown
        Public Property KeyActionTab As KeyActionEnum = KeyActionEnum.None

        Public ReadOnly Property Selection As CellRange
            Get
                Return New CellRange(_row, _col, _rowSel, _colSel) With {.Grid = Me}
            End Get
        End Property
        Public Property RowSel As Integer
            Get
                Return _rowSel
            End Get
            Set(value As Integer)
                DoSelect(_row, _col, value, _colSel, False)
            End Set
        End Property
        Public Property ColSel As Integer
            Get
                Return _colSel
            End Get
            Set(value As Integer)
                DoSelect(_row, _col, _rowSel, value, False)
            End Set
        End Property

        Public Overloads Sub [Select](row As Integer, col As Integer)
            DoSelect(row, col, row, col, True)
        End Sub
        Public Overloads Sub [Select](row As Integer, col As Integer, show As Boolean)
            DoSelect(row, col, row, col, show)
        End Sub
        Public Overloads Sub [Select](row As Integer, col As Integer, rowSel As Integer, colSel As Integer)
            DoSelect(row, col, rowSel, colSel, True)
        End Sub

        Private Sub DoSelect(r As Integer, c As Integer, rs As Integer, cs As Integer, show As Boolean)
            If r >= _rows.Count OrElse c >= _cols.Count OrElse rs >= _rows.Count OrElse cs >= _cols.Count Then
                Throw New ArgumentOutOfRangeException("row", "Invalid row or column index.")
            End If
            Dim oldR As CellRange = Selection
            Dim newR As New CellRange(r, c, rs, cs)
            If oldR.r1 = r AndAlso oldR.c1 = c AndAlso oldR.r2 = rs AndAlso oldR.c2 = cs Then
                If show AndAlso r >= 0 AndAlso c >= 0 Then ShowCell(r, c)
                Return
            End If
            If _editor IsNot Nothing AndAlso Not FinishEditing(False) Then Return
            Dim e As New RangeEventArgs(oldR, newR)
            OnBeforeSelChange(e)
            If e.Cancel Then Return
            Dim rowChanged As Boolean = (_row <> r)
            If rowChanged AndAlso _row >= 0 AndAlso _row < _rows.Count AndAlso _rows(_row).IsNew Then TryCast(_rows(_row).DataSource, IEditableObject)?.EndEdit()
            Dim cursorChanged As Boolean = rowChanged OrElse _col <> c
            _row = r : _col = c : _rowSel = rs : _colSel = cs
            If show AndAlso r >= 0 AndAlso c >= 0 Then ShowCell(r, c)
            Invalidate()
            OnAfterSelChange(New RangeEventArgs(oldR, newR))
            If rowChanged Then SyncPosition()
            If cursorChanged Then
                RaiseEvent RowColChange(Me, EventArgs.Empty)
                RaiseEvent AfterRowColChange(Me, New RangeEventArgs(oldR, newR))
            End If
        End Sub

        Private Function InSelection(r As Integer, c As Integer) As Boolean
            If _row < 0 Then Return False
            Dim s As CellRange = Selection
            If SelectionMode = SelectionModeEnum.ListBox AndAlso _rows(r)._selected Then Return True
            If r < s.TopRow OrElse r > s.BottomRow Then Return False
            If SelectionMode = SelectionModeEnum.Row OrElse SelectionMode = SelectionModeEnum.RowRange OrElse
               SelectionMode = SelectionModeEnum.ListBox Then Return True
            Return c >= s.LeftCol AndAlso c <= s.RightCol
        End Function

        Private Function NextRow(r As Integer, delta As Integer) As Integer
            EnsureLayout()
            Dim i As Integer = _shown.IndexOf(r)
            If i < 0 Then Return If(_shown.Count > 0, _shown(0), -1)
            i = Math.Max(0, Math.Min(_shown.Count - 1, i + delta))
            Return _shown(i)
        End Function
        Private Function NextCol(c As Integer, delta As Integer) As Integer
            Dim i As Integer = c
            Do
                i += Math.Sign(delta)
                If i < _cols.Fixed OrElse i >= _cols.Count Then Return c
            Loop Until _cols(i).Visible
            Return i
        End Function
        Private Sub MoveAcross()
            Dim c As Integer = NextCol(_col, 1)
            If c <> _col Then
                [Select](_row, c)
            Else
                Dim r As Integer = NextRow(_row, 1)
                If r <> _row Then
                    Dim first As Integer = _cols.Fixed
                    While first < _cols.Count - 1 AndAlso Not _cols(first).Visible
                        first += 1
                    End While
                    [Select](r, first)
                End If
            End If
        End Sub
#End Region

#Region "Events"
        Public Event BeforeEdit As RowColEventHandler
        Public Event StartEdit As RowColEventHandler
        ''' <summary>Raised when the editor of a cell is set up with the cell's value, before it shows.</summary>
        Public Event SetupEditor As RowColEventHandler
        Public Event ValidateEdit As ValidateEditEventHandler
        Public Event AfterEdit As RowColEventHandler
        Public Event BeforeSelChange As RangeEventHandler
        Public Event AfterSelChange As RangeEventHandler
        Public Event BeforeMouseDown As BeforeMouseDownEventHandler
        ''' <summary>The cursor cell (Row or Col) changed.</summary>
        Public Event RowColChange As EventHandler
        Public Event AfterRowColChange As RangeEventHandler
        Public Event BeforeDoubleClick As BeforeMouseDownEventHandler

        Protected Overridable Sub OnBeforeEdit(e As RowColEventArgs)
            RaiseEvent BeforeEdit(Me, e)
        End Sub
        Protected Overridable Sub OnSetupEditor(e As RowColEventArgs)
            RaiseEvent SetupEditor(Me, e)
        End Sub
        Protected Overridable Sub OnStartEdit(e As RowColEventArgs)
            RaiseEvent StartEdit(Me, e)
        End Sub
        Protected Overridable Sub OnValidateEdit(e As ValidateEditEventArgs)
            RaiseEvent ValidateEdit(Me, e)
        End Sub
        Protected Overridable Sub OnAfterEdit(e As RowColEventArgs)
            RaiseEvent AfterEdit(Me, e)
        End Sub
        Protected Overridable Sub OnBeforeSelChange(e As RangeEventArgs)
            RaiseEvent BeforeSelChange(Me, e)
        End Sub
        Protected Overridable Sub OnAfterSelChange(e As RangeEventArgs)
            RaiseEvent AfterSelChange(Me, e)
        End Sub
#End Region

#Region "Editing"
        Private _editor As Control
        Private _editRow As Integer, _editCol As Integer
        Private _finishing As Boolean
        Private _textEditor As TextBox
        Private _comboEditor As ComboBox
        Private ReadOnly _hooked As New HashSet(Of Control)

        ''' <summary>The control editing the current cell, or Nothing when no cell is being edited.</summary>
        Public ReadOnly Property Editor As Control
            Get
                Return _editor
            End Get
        End Property

        Private Function CanEdit(r As Integer, c As Integer) As Boolean
            Return AllowEditing AndAlso r >= _rows.Fixed AndAlso c >= _cols.Fixed AndAlso CanEditCell(r, c)
        End Function
        Private Function CanEditCell(r As Integer, c As Integer) As Boolean
            Return r >= 0 AndAlso c >= 0 AndAlso r < _rows.Count AndAlso c < _cols.Count AndAlso
                   _cols(c).AllowEditing AndAlso _rows(r).AllowEditing AndAlso Not _rows(r).IsSubtotal
        End Function

        ''' <summary>
        ''' Opens the editor on a cell; Boolean cells toggle instead. False when editing did not start.
        ''' Called from code it also edits cells of fixed rows (such as a filter row).
        ''' </summary>
        Public Function StartEditing(row As Integer, col As Integer) As Boolean
            If _editor IsNot Nothing AndAlso Not FinishEditing(False) Then Return False
            If Not (AllowEditing AndAlso CanEditCell(row, col)) Then Return False
            If row >= _rows.Fixed AndAlso (_row <> row OrElse _col <> col) Then
                [Select](row, col)
                If _row <> row OrElse _col <> col Then Return False
            End If
            Dim be As New RowColEventArgs(row, col)
            OnBeforeEdit(be)
            If be.Cancel Then Return False
            If CellType(row, col) Is GetType(Boolean) Then
                CommitValue(row, col, Not (TypeOf GetData(row, col) Is Boolean AndAlso CBool(GetData(row, col))))
                Return False
            End If
            Dim c As Column = _cols(col)
            Dim ed As Control = If(TryCast(StyleValueOf(row, col, "Editor"), Control), c.Editor)
            Dim map As IDictionary = DataMapOf(row, col)
            If ed Is Nothing AndAlso map IsNot Nothing Then
                If _comboEditor Is Nothing Then _comboEditor = New ComboBox() With {.FlatStyle = FlatStyle.Flat}
                _comboEditor.Items.Clear()
                _comboEditor.DropDownStyle = ComboBoxStyle.DropDownList
                For Each de As DictionaryEntry In map
                    _comboEditor.Items.Add(Convert.ToString(de.Value, CultureInfo.CurrentCulture))
                Next
                ed = _comboEditor
            End If
            Dim comboList As String = If(TryCast(StyleValueOf(row, col, "ComboList"), String), c.ComboList)
            If ed Is Nothing Then
                If comboList <> "" Then
                    If _comboEditor Is Nothing Then _comboEditor = New ComboBox() With {.FlatStyle = FlatStyle.Flat}
                    _comboEditor.Items.Clear()
                    _comboEditor.DropDownStyle = If(comboList.StartsWith("|"), ComboBoxStyle.DropDownList, ComboBoxStyle.DropDown)
                    For Each s As String In comboList.Split("|"c)
                        If s <> "" Then _comboEditor.Items.Add(s)
                    Next
                    ed = _comboEditor
                Else
                    If _textEditor Is Nothing Then _textEditor = New TextBox() With {.BorderStyle = BorderStyle.None}
                    ed = _textEditor
                End If
            End If
            ShowCell(row, col)
            _editor = ed : _editRow = row : _editCol = col
            If Not Controls.Contains(ed) Then Controls.Add(ed)
            If _hooked.Add(ed) Then AddHandler ed.Leave, AddressOf Editor_Leave
            Dim rc As Rectangle = CellRect(row, col)
            ed.Bounds = New Rectangle(rc.X + 1, rc.Y + 1, Math.Max(8, rc.Width - 2), Math.Max(8, rc.Height - 2))
            Dim v As Object = GetData(row, col)
            Dim ie As C1.Win.C1Input.C1TextBox = TryCast(ed, C1.Win.C1Input.C1TextBox)
            If ie IsNot Nothing Then
                ie.CellFormat = FormatOf(row, col)
                ie.Value = If(v, DBNull.Value)
            ElseIf TypeOf ed Is ComboBox AndAlso CType(ed, ComboBox).DropDownStyle = ComboBoxStyle.DropDownList Then
                CType(ed, ComboBox).SelectedItem = If(v Is Nothing OrElse IsDBNull(v), Nothing, If(map IsNot Nothing, GetDataDisplay(row, col), v.ToString()))
            Else
                ed.Text = GetDataDisplay(row, col)
            End If
            OnSetupEditor(New RowColEventArgs(row, col))
            ed.Visible = True
            ed.BringToFront()
            ed.Focus()
            TryCast(ed, TextBoxBase)?.SelectAll()
            OnStartEdit(New RowColEventArgs(row, col))
            Return True
        End Function

        Private Sub Editor_Leave(sender As Object, e As EventArgs)
            If sender Is _editor Then FinishEditing(False)
        End Sub

        ''' <summary>Ends editing, saving the editor's value unless cancel; False when ValidateEdit or parsing refused it.</summary>
        Public Function FinishEditing(cancel As Boolean) As Boolean
            If _editor Is Nothing OrElse _finishing Then Return True
            _finishing = True
            Try
                Dim r As Integer = _editRow, c As Integer = _editCol
                If Not cancel Then
                    Dim ve As New ValidateEditEventArgs(r, c)
                    OnValidateEdit(ve)
                    If ve.Cancel Then
                        _editor.Focus()
                        Return False
                    End If
                    Dim ok As Boolean
                    Dim v As Object = EditorValue(ok)
                    If Not ok Then
                        _editor.Focus()
                        Return False
                    End If
                    Try
                        SetData(r, c, v)
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        _editor.Focus()
                        Return False
                    End Try
                End If
                Dim hadFocus As Boolean = _editor.ContainsFocus
                _editor.Visible = False
                _editor = Nothing
                If hadFocus Then Focus()
                Invalidate()
                If Not cancel Then OnAfterEdit(New RowColEventArgs(r, c))
                Return True
            Finally
                _finishing = False
            End Try
        End Function
        Public Function FinishEditing() As Boolean
            Return FinishEditing(False)
        End Function

        ''' <summary>The edited value in the column's type; ok is False when the text does not parse.</summary>
        Private Function EditorValue(ByRef ok As Boolean) As Object
            ok = True
            Dim ie As C1.Win.C1Input.C1TextBox = TryCast(_editor, C1.Win.C1Input.C1TextBox)
            If ie IsNot Nothing Then
                ok = ie.UpdateValueWithCurrentText()
                Return ie.Value
            End If
            Dim map As IDictionary = DataMapOf(_editRow, _editCol)
            Dim cb As ComboBox = TryCast(_editor, ComboBox)
            If map IsNot Nothing AndAlso cb IsNot Nothing Then
                If cb.SelectedIndex < 0 Then Return GetData(_editRow, _editCol)
                Dim i As Integer = 0
                For Each de As DictionaryEntry In map
                    If i = cb.SelectedIndex Then Return de.Key
                    i += 1
                Next
            End If
            Return ParseText(_editor.Text, _editRow, _editCol, ok)
        End Function

        ''' <summary>Text to a value of the column's type; ok is False when it does not parse.</summary>
        Friend Function ParseText(text As String, row As Integer, col As Integer, ByRef ok As Boolean) As Object
            ok = True
            Dim t As Type = CellType(row, col)
            If text = "" Then Return If(_rows(row)._dataIndex >= 0 AndAlso _cols(col).Prop IsNot Nothing, DBNull.Value, Nothing)
            If t Is Nothing OrElse t Is GetType(String) OrElse t Is GetType(Object) Then Return text
            Dim fmt As String = FormatOf(row, col)
            If t Is GetType(DateTime) Then
                Dim d As DateTime
                If fmt <> "" AndAlso DateTime.TryParseExact(text, fmt, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, d) Then Return d
                If DateTime.TryParse(text, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, d) Then Return d
                ok = False : Return Nothing
            End If
            If t Is GetType(Boolean) Then
                Dim b As Boolean
                If Boolean.TryParse(text, b) Then Return b
                If text = "1" OrElse text = "0" Then Return text = "1"
                ok = False : Return Nothing
            End If
            If t.IsPrimitive OrElse t Is GetType(Decimal) Then
                Dim n As Decimal
                If Decimal.TryParse(text, NumberStyles.Any, CultureInfo.CurrentCulture, n) Then
                    Try
                        Return Convert.ChangeType(n, t, CultureInfo.CurrentCulture)
                    Catch ex As OverflowException
                    End Try
                End If
                ok = False : Return Nothing
            End If
            Return text
        End Function

        ''' <summary>Saves a value the way an edit does: ValidateEdit, then the value, then AfterEdit.</summary>
        Private Sub CommitValue(r As Integer, c As Integer, value As Object)
            Dim ve As New ValidateEditEventArgs(r, c)
            OnValidateEdit(ve)
            If ve.Cancel Then Return
            Try
                SetData(r, c, value)
            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End Try
            OnAfterEdit(New RowColEventArgs(r, c))
        End Sub

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            If _editor IsNot Nothing AndAlso _editor.ContainsFocus Then
                Dim droppedCombo As Boolean = TypeOf _editor Is ComboBox AndAlso CType(_editor, ComboBox).DroppedDown
                Select Case keyData
                    Case Keys.Escape
                        FinishEditing(True)
                        Return True
                    Case Keys.Enter
                        If FinishEditing(False) Then DoKeyAction(KeyActionEnter)
                        Return True
                    Case Keys.Tab
                        If FinishEditing(False) Then MoveAcross()
                        Return True
                    Case Keys.Up, Keys.Down
                        If Not droppedCombo Then
                            If FinishEditing(False) Then [Select](NextRow(_row, If(keyData = Keys.Up, -1, 1)), _col)
                            Return True
                        End If
                End Select
            End If
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function
        Private Sub DoKeyAction(action As KeyActionEnum)
            Select Case action
                Case KeyActionEnum.MoveDown
                    [Select](NextRow(_row, 1), _col)
                Case KeyActionEnum.MoveAcross, KeyActionEnum.MoveAcrossOut
                    MoveAcross()
                Case KeyActionEnum.StartEdit
                    StartEditing(_row, _col)
            End Select
        End Sub
#End Region

#Region "Keyboard and mouse"
        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Home, Keys.End, Keys.PageUp, Keys.PageDown, Keys.Enter
                    Return True
                Case Keys.Tab
                    Return KeyActionTab <> KeyActionEnum.None AndAlso (keyData And (Keys.Control Or Keys.Alt)) = Keys.None
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled OrElse _row < 0 OrElse _editor IsNot Nothing Then Return
            Dim ext As Boolean = e.Shift AndAlso SelectionMode <> SelectionModeEnum.Cell AndAlso SelectionMode <> SelectionModeEnum.Row
            Select Case e.KeyCode
                Case Keys.Up, Keys.Down, Keys.PageUp, Keys.PageDown
                    Dim d As Integer = If(e.KeyCode = Keys.Up, -1, If(e.KeyCode = Keys.Down, 1, 0))
                    If d = 0 Then d = If(e.KeyCode = Keys.PageUp, -1, 1) * RowsThatFit(_topIndex)
                    Dim r As Integer = NextRow(If(ext, _rowSel, _row), d)
                    If ext Then DoSelect(_row, _col, r, _colSel, False) : ShowCell(r, _colSel) Else [Select](r, _col)
                Case Keys.Left, Keys.Right
                    Dim c As Integer = NextCol(If(ext, _colSel, _col), If(e.KeyCode = Keys.Left, -1, 1))
                    If ext Then DoSelect(_row, _col, _rowSel, c, False) : ShowCell(_rowSel, c) Else [Select](_row, c)
                Case Keys.Home, Keys.End
                    If e.Control Then
                        EnsureLayout()
                        If _shown.Count > 0 Then [Select](If(e.KeyCode = Keys.Home, _shown(0), _shown(_shown.Count - 1)), _col)
                    Else
                        Dim c As Integer = If(e.KeyCode = Keys.Home, _cols.Fixed - 1, _cols.Count)
                        c = NextCol(c, If(e.KeyCode = Keys.Home, 1, -1))
                        If c >= _cols.Fixed AndAlso c < _cols.Count Then [Select](_row, c)
                    End If
                Case Keys.Enter
                    DoKeyAction(KeyActionEnter)
                Case Keys.Tab
                    If KeyActionTab <> KeyActionEnum.None Then DoKeyAction(KeyActionTab)
                Case Keys.F2
                    StartEditing(_row, _col)
                Case Keys.Space
                    If CellType(_row, _col) Is GetType(Boolean) Then StartEditing(_row, _col)
                Case Keys.C
                    If e.Control AndAlso AutoClipboard Then CopySelection()
                Case Keys.Delete
                    If AllowDelete AndAlso _row >= _rows.Fixed Then RemoveItem(_row) : e.Handled = True
            End Select
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse _editor IsNot Nothing OrElse Char.IsControl(e.KeyChar) OrElse e.KeyChar = " "c AndAlso CellType(_row, _col) Is GetType(Boolean) Then Return
            If Not CanEdit(_row, _col) Then
                If DoAutoSearch(e.KeyChar) Then e.Handled = True
                Return
            End If
            If StartEditing(_row, _col) Then
                Dim tb As TextBoxBase = TryCast(_editor, TextBoxBase)
                If tb IsNot Nothing Then
                    tb.Text = e.KeyChar.ToString()
                    tb.SelectionStart = tb.TextLength
                ElseIf TypeOf _editor Is ComboBox AndAlso CType(_editor, ComboBox).DropDownStyle <> ComboBoxStyle.DropDownList Then
                    _editor.Text = e.KeyChar.ToString()
                    CType(_editor, ComboBox).SelectionStart = 1
                End If
                e.Handled = True
            End If
        End Sub

        Private Sub CopySelection()
            Dim s As CellRange = Selection
            Dim sb As New System.Text.StringBuilder()
            For r As Integer = s.TopRow To s.BottomRow
                Dim line As New List(Of String)
                For c As Integer = s.LeftCol To s.RightCol
                    If _cols(c).Visible Then line.Add(GetDataDisplay(r, c))
                Next
                sb.AppendLine(String.Join(vbTab, line))
            Next
            Clipboard.SetText(sb.ToString())
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            EnsureLayout()
            _topIndex = Math.Max(0, Math.Min(Math.Max(0, _shown.Count - RowsThatFitFromEnd()), _topIndex - Math.Sign(e.Delta) * 3))
            LayoutChanged()
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If _resizeCol >= 0 Then
                _cols(_resizeCol).Width = Math.Max(4, _cols(_resizeCol).WidthDisplay + e.X - _resizeX)
                _resizeX = e.X
                Return
            End If
            HitTest(e.X, e.Y, _mouseRow, _mouseCol)
            Cursor = If(ResizeColAt(e.X, e.Y) >= 0, Cursors.VSplit, Cursors.Default)
        End Sub
        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            _resizeCol = -1
        End Sub
        ''' <summary>The column whose right edge in a fixed row is under the point, or -1.</summary>
        Private Function ResizeColAt(x As Integer, y As Integer) As Integer
            If y >= FixedHeight() OrElse (AllowResizing And AllowResizingEnum.Columns) = 0 Then Return -1
            For c As Integer = 0 To _cols.Count - 1
                If ColWidth(c) = 0 OrElse Not _cols(c).AllowResizing Then Continue For
                Dim right As Integer = ColLeft(c) + ColWidth(c)
                If c >= _cols.Fixed AndAlso right < FixedWidth() Then Continue For
                If Math.Abs(x - right) <= 3 Then Return c
            Next
            Return -1
        End Function

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            Dim bm As New BeforeMouseDownEventArgs(e)
            RaiseEvent BeforeMouseDown(Me, bm)
            If bm.Cancel Then Return
            If Not Focused AndAlso Not ContainsFocus Then Focus()
            MyBase.OnMouseDown(e)
            If _editor IsNot Nothing AndAlso Not FinishEditing(False) Then Return
            Dim r, c As Integer
            HitTest(e.X, e.Y, r, c)
            _mouseRow = r : _mouseCol = c
            If e.Button <> MouseButtons.Left OrElse r < 0 Then Return
            Dim rc As Integer = ResizeColAt(e.X, e.Y)
            If rc >= 0 Then
                _resizeCol = rc : _resizeX = e.X
                Return
            End If
            If r < _rows.Fixed Then
                If c >= _cols.Fixed AndAlso AllowSorting <> AllowSortingEnum.None AndAlso _cols(c).AllowSorting Then SortByHeader(c)
                Return
            End If
            If c < 0 Then Return
            If c < _cols.Fixed Then c = Math.Max(_col, _cols.Fixed)
            Dim n As Node = _rows(r).Node
            If n IsNot Nothing AndAlso c = _tree.Column AndAlso e.X < ColLeft(c) + (n.Level + 1) * _tree.Indent Then
                n.Collapsed = Not n.Collapsed
                Return
            End If
            If (ModifierKeys And Keys.Shift) <> 0 AndAlso SelectionMode <> SelectionModeEnum.Cell AndAlso SelectionMode <> SelectionModeEnum.Row Then
                DoSelect(_row, _col, r, c, True)
            Else
                [Select](r, c)
            End If
            If _row = r AndAlso _col = c AndAlso CellType(r, c) Is GetType(Boolean) AndAlso CheckBoxRect(CellRect(r, c)).Contains(e.Location) Then
                StartEditing(r, c)
            End If
        End Sub

        Protected Overrides Sub OnDoubleClick(e As EventArgs)
            Dim p As Point = PointToClient(MousePosition)
            Dim bd As New BeforeMouseDownEventArgs(New MouseEventArgs(MouseButtons.Left, 2, p.X, p.Y, 0))
            RaiseEvent BeforeDoubleClick(Me, bd)
            If bd.Cancel Then Return
            MyBase.OnDoubleClick(e)
            Dim r, c As Integer
            HitTest(p.X, p.Y, r, c)
            If r >= _rows.Fixed AndAlso r = _row AndAlso c = _col AndAlso CellType(r, c) IsNot GetType(Boolean) Then StartEditing(r, c)
        End Sub
#End Region

#Region "Sorting"
        Private _sortCol As Integer = -1
        Private _sortDesc As Boolean

        ''' <summary>Sorts on a clicked header: ascending first, then the other way on each click.</summary>
        Private Sub SortByHeader(col As Integer)
            _sortDesc = (col = _sortCol) AndAlso Not _sortDesc
            _sortCol = col
            Subtotal(AggregateEnum.Clear)
            Dim bl As IBindingList = TryCast(_list, IBindingList)
            If _cols(col).Prop IsNot Nothing AndAlso bl IsNot Nothing AndAlso bl.SupportsSorting Then
                bl.ApplySort(_cols(col).Prop, If(_sortDesc, ListSortDirection.Descending, ListSortDirection.Ascending))
            Else
                Dim keyCol As Column = _cols(col)
                Dim data As List(Of Row) = _rows.List.GetRange(_rows.Fixed, _rows.Count - _rows.Fixed)
                Dim sorted As List(Of Row) = data.OrderBy(Function(x) GetData(x.Index, col), New ValueComparer()).ToList()
                If _sortDesc Then sorted.Reverse()
                _rows.List.RemoveRange(_rows.Fixed, data.Count)
                _rows.List.AddRange(sorted)
                _rows.Renumber()
            End If
            OnAfterSort(New SortColEventArgs(col, _sortDesc))
        End Sub
        Private Class ValueComparer
            Implements IComparer(Of Object)
            Public Function Compare(x As Object, y As Object) As Integer Implements IComparer(Of Object).Compare
                Dim nx As Boolean = x Is Nothing OrElse IsDBNull(x), ny As Boolean = y Is Nothing OrElse IsDBNull(y)
                If nx OrElse ny Then Return If(nx, If(ny, 0, -1), 1)
                If x.GetType() Is y.GetType() AndAlso TypeOf x Is IComparable Then Return CType(x, IComparable).CompareTo(y)
                Return String.Compare(x.ToString(), y.ToString(), StringComparison.CurrentCulture)
            End Function
        End Class
#End Region

#Region "Tree and subtotals"
        Friend Sub ApplyCollapse()
            Dim stack As New List(Of Node)
            For Each r As Row In _rows.List
                Dim n As Node = r.Node
                If n IsNot Nothing Then
                    While stack.Count > 0 AndAlso stack(stack.Count - 1).Level >= n.Level
                        stack.RemoveAt(stack.Count - 1)
                    End While
                End If
                r.CollapsedHidden = stack.Any(Function(p) p.Collapsed)
                If n IsNot Nothing Then stack.Add(n)
            Next
            LayoutChanged()
        End Sub

        ''' <summary>Removes all subtotal rows.</summary>
        Public Sub Subtotal(aggType As AggregateEnum)
            If aggType <> AggregateEnum.Clear Then Return
            If _rows.List.RemoveAll(Function(x) x.IsSubtotal) > 0 Then
                _rows.Renumber()
                ApplyCollapse()
                If _row >= _rows.Count Then _row = _rows.Count - 1 : _rowSel = _row
            End If
        End Sub

        ''' <summary>
        ''' Adds a node row per group of data rows: a group ends where the value in groupOn changes or
        ''' a subtotal row of a lower level lies between (groupOn -1 makes one group of all rows). The
        ''' row holds the aggregate of totalOn and the caption, with {0} standing for the group value.
        ''' A second call for the same level reuses the rows that the first one added.
        ''' </summary>
        Public Sub Subtotal(aggType As AggregateEnum, level As Integer, groupOn As Integer, totalOn As Integer, caption As String)
            Subtotal(aggType, level, groupOn, groupOn, totalOn, caption)
        End Sub

        ''' <summary>As Subtotal(aggType, level, groupOn, totalOn, caption), a group ending where any value in columns groupFrom to groupTo changes; {0} stands for the value in groupTo.</summary>
        Public Sub Subtotal(aggType As AggregateEnum, level As Integer, groupFrom As Integer, groupTo As Integer, totalOn As Integer, caption As String)
            If aggType = AggregateEnum.Clear Then Subtotal(aggType) : Return
            Dim groupOn As Integer = groupTo
            Dim groups As New List(Of Integer())
            Dim first As Integer = -1, last As Integer = -1
            Dim groupValue As Object = Nothing
            For i As Integer = _rows.Fixed To _rows.Count - 1
                Dim r As Row = _rows(i)
                If r.IsSubtotal Then
                    If r.SubtotalLevel < level AndAlso first >= 0 Then groups.Add({first, last}) : first = -1
                    Continue For
                End If
                Dim v As Object = If(groupOn < 0, Nothing, If(groupFrom >= 0 AndAlso groupFrom < groupTo,
                                     String.Join(ChrW(31), Enumerable.Range(groupFrom, groupTo - groupFrom + 1).Select(Function(c) Convert.ToString(GetData(i, c)))), GetData(i, groupOn)))
                If first >= 0 AndAlso groupOn >= 0 AndAlso Not ValuesEqual(v, groupValue) Then groups.Add({first, last}) : first = -1
                If first < 0 Then first = i : groupValue = v
                last = i
            Next
            If first >= 0 Then groups.Add({first, last})
            Dim above As Boolean = (SubtotalPosition = SubtotalPositionEnum.AboveData)
            Dim style As CellStyle = If(level = 0, _styles("GrandTotal"), _styles("Subtotal" & Math.Min(5, level - 1)))
            Dim capCol As Integer = If(_tree.Column >= 0, _tree.Column, If(groupOn >= 0, groupOn, _cols.Fixed))
            For g As Integer = groups.Count - 1 To 0 Step -1
                Dim f As Integer = groups(g)(0), l As Integer = groups(g)(1)
                Dim agg As Object = Aggregate(aggType, f, l, totalOn)
                Dim gv As String = If(groupOn >= 0, GetDataDisplay(f, groupOn), "")
                Dim sr As Row = Nothing
                Dim k As Integer = If(above, f - 1, l + 1)
                While k >= _rows.Fixed AndAlso k < _rows.Count AndAlso _rows(k).IsSubtotal
                    If _rows(k).SubtotalLevel = level Then sr = _rows(k) : Exit While
                    k += If(above, -1, 1)
                End While
                If sr Is Nothing Then
                    Dim at As Integer = If(above, f, l + 1)
                    If Not above Then
                        While at < _rows.Count AndAlso _rows(at).IsSubtotal AndAlso _rows(at).SubtotalLevel > level
                            at += 1
                        End While
                    End If
                    sr = _rows.InsertNode(at, level).Row
                    sr.IsSubtotal = True : sr.SubtotalLevel = level : sr.Style = style : sr.AllowEditing = False
                End If
                If capCol >= 0 AndAlso capCol < _cols.Count Then sr.Cells(_cols(capCol)) = String.Format(caption, gv)
                If totalOn >= 0 Then sr.Cells(_cols(totalOn)) = agg
            Next
            ApplyCollapse()
        End Sub

        Private Function Aggregate(aggType As AggregateEnum, f As Integer, l As Integer, col As Integer) As Object
            If col < 0 Then Return Nothing
            Dim vals As New List(Of Double)
            For i As Integer = f To l
                If _rows(i).IsSubtotal Then Continue For
                Dim v As Object = GetData(i, col)
                If v Is Nothing OrElse IsDBNull(v) Then Continue For
                If aggType = AggregateEnum.Count Then vals.Add(0) : Continue For
                Dim d As Double
                If TypeOf v Is String Then
                    If Not Double.TryParse(CStr(v), NumberStyles.Any, CultureInfo.CurrentCulture, d) Then Continue For
                ElseIf IsNumeric(v) Then
                    d = Convert.ToDouble(v)
                Else
                    Continue For
                End If
                vals.Add(d)
            Next
            Dim res As Double
            Select Case aggType
                Case AggregateEnum.Count : res = vals.Count
                Case AggregateEnum.Sum : res = vals.Sum()
                Case AggregateEnum.Average : If vals.Count = 0 Then Return Nothing Else res = vals.Average()
                Case AggregateEnum.Max : If vals.Count = 0 Then Return Nothing Else res = vals.Max()
                Case AggregateEnum.Min : If vals.Count = 0 Then Return Nothing Else res = vals.Min()
                Case Else : Return Nothing
            End Select
            If ColType(col) Is GetType(Decimal) Then Return CDec(res)
            Return res
        End Function
#End Region

#Region "Sizing"
        ''' <summary>Widens or narrows a column to fit its caption and cell texts.</summary>
        Public Sub AutoSizeCol(col As Integer)
            If col < 0 OrElse col >= _cols.Count Then Return
            Using g As Graphics = CreateGraphics()
                Dim w As Integer = CInt(g.MeasureString(_cols(col).Caption, Font).Width)
                Dim n As Integer = 0
                For r As Integer = _rows.Fixed To _rows.Count - 1
                    If Not _rows(r).Shown Then Continue For
                    Dim tw As Integer = CInt(g.MeasureString(GetDataDisplay(r, col), Font).Width)
                    If col = _tree.Column Then tw += TreeIndent(r)
                    w = Math.Max(w, tw)
                    n += 1
                    If n > 500 Then Exit For
                Next
                _cols(col).Width = w + 8
            End Using
        End Sub
        ''' <summary>Fits the column as AutoSizeCol(col) does, plus extraSpace pixels.</summary>
        Public Sub AutoSizeCol(col As Integer, extraSpace As Integer)
            AutoSizeCol(col)
            If col >= 0 AndAlso col < _cols.Count Then _cols(col).Width += extraSpace
        End Sub
        ''' <summary>Sets each row's height to its tallest cell text, wrapped at the column width (at least the default height).</summary>
        Public Sub AutoSizeRows()
            Using g As Graphics = CreateGraphics()
                For r As Integer = 0 To _rows.Count - 1
                    Dim h As Integer = _rows.DefaultSize
                    For c As Integer = 0 To _cols.Count - 1
                        If Not _cols(c).Visible Then Continue For
                        Dim t As String = GetDataDisplay(r, c)
                        If t = "" Then Continue For
                        h = Math.Max(h, CInt(Math.Ceiling(g.MeasureString(t, Font, Math.Max(1, _cols(c).WidthDisplay - 4)).Height)) + 4)
                    Next
                    _rows(r).Height = h
                Next
            End Using
        End Sub
        Public Sub AutoSizeCols()
            For c As Integer = _cols.Fixed To _cols.Count - 1
                AutoSizeCol(c)
            Next
        End Sub
        Private Function TreeIndent(r As Integer) As Integer
            Dim n As Node = _rows(r).Node
            If n IsNot Nothing Then Return (n.Level + 1) * _tree.Indent
            For i As Integer = r - 1 To _rows.Fixed Step -1
                If _rows(i).Node IsNot Nothing Then Return (_rows(i).Node.Level + 2) * _tree.Indent
            Next
            Return 0
        End Function
#End Region

#Region "Painting"
        Private Shared Function CheckBoxRect(cell As Rectangle) As Rectangle
            Return New Rectangle(cell.X + (cell.Width - 13) \ 2, cell.Y + (cell.Height - 13) \ 2, 13, 13)
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            EnsureLayout()
            Dim g As Graphics = e.Graphics
            Dim area As Rectangle = DataArea()
            g.Clear(BackColor)
            Dim fh As Integer = FixedHeight(), fw As Integer = FixedWidth()
            Dim visRows As New List(Of Integer)
            Dim y As Integer = fh
            For i As Integer = _topIndex To _shown.Count - 1
                If y > area.Bottom Then Exit For
                visRows.Add(_shown(i))
                y += RowHeight(_shown(i))
            Next
            Dim fixedRows As New List(Of Integer)
            For r As Integer = 0 To Math.Min(_rows.Fixed, _rows.Count) - 1
                fixedRows.Add(r)
            Next
            Dim scrollCols As New List(Of Integer), fixedCols As New List(Of Integer)
            For c As Integer = 0 To _cols.Count - 1
                If ColWidth(c) = 0 Then Continue For
                If c < _cols.Fixed Then
                    fixedCols.Add(c)
                Else
                    Dim x As Integer = ColLeft(c)
                    If x + ColWidth(c) > fw AndAlso x < area.Right Then scrollCols.Add(c)
                End If
            Next
            Dim state As Drawing2D.GraphicsState = g.Save()
            g.SetClip(Rectangle.FromLTRB(fw, fh, area.Right, area.Bottom))
            PaintBlock(g, visRows, scrollCols)
            g.SetClip(Rectangle.FromLTRB(0, fh, fw, area.Bottom))
            PaintBlock(g, visRows, fixedCols)
            g.SetClip(Rectangle.FromLTRB(fw, 0, area.Right, fh))
            PaintBlock(g, fixedRows, scrollCols)
            g.SetClip(Rectangle.FromLTRB(0, 0, fw, fh))
            PaintBlock(g, fixedRows, fixedCols)
            g.Restore(state)
            PaintBorder(g)
            MyBase.OnPaint(e)
        End Sub

        Private Sub PaintBlock(g As Graphics, rows As List(Of Integer), cols As List(Of Integer))
            For Each r As Integer In rows
                Dim y As Integer = RowTop(r)
                If y < 0 Then Continue For
                For Each c As Integer In cols
                    PaintCell(g, r, c, New Rectangle(ColLeft(c), y, ColWidth(c), RowHeight(r)))
                Next
            Next
        End Sub

        Private Function Resolve(Of T)(layers As List(Of CellStyle), key As String, dflt As T) As T
            For i As Integer = layers.Count - 1 To 0 Step -1
                If layers(i) IsNot Nothing AndAlso layers(i).HasValue(key) Then Return CType(layers(i).Values(key), T)
            Next
            Return dflt
        End Function

        Private Sub PaintCell(g As Graphics, r As Integer, c As Integer, rc As Rectangle)
            Dim isFixed As Boolean = r < _rows.Fixed OrElse c < _cols.Fixed
            Dim layers As New List(Of CellStyle) From {_styles.Normal}
            If isFixed Then
                layers.Add(_styles.Fixed)
            Else
                If (r - _rows.Fixed) Mod 2 = 1 Then layers.Add(_styles.Alternate)
                layers.Add(_cols(c).Style)
                layers.Add(_rows(r).Style)
                Dim cs As CellStyle = Nothing
                If _rows(r).CellStyles.TryGetValue(_cols(c), cs) Then layers.Add(cs)
                Dim cursor As Boolean = (r = _row AndAlso c = _col)
                If InSelection(r, c) AndAlso (Not cursor OrElse SelectionMode = SelectionModeEnum.Row OrElse
                                                SelectionMode = SelectionModeEnum.RowRange OrElse SelectionMode = SelectionModeEnum.ListBox) Then
                    layers.Add(_styles.Highlight)
                End If
                If cursor AndAlso (Focused OrElse ContainsFocus) Then layers.Add(_styles.Focus)
            End If
            Dim back As Color = Resolve(layers, "BackColor", SystemColors.Window)
            Dim fore As Color = Resolve(layers, "ForeColor", SystemColors.WindowText)
            Dim fnt As Font = Resolve(layers, "Font", Font)
            Dim dir As BorderDirEnum = Resolve(layers, "Border.Direction", BorderDirEnum.Both)
            Using b As New SolidBrush(back)
                g.FillRectangle(b, rc)
            End Using
            Using p As New Pen(If(isFixed, SystemColors.ControlDark, Color.FromArgb(220, 220, 220)))
                If isFixed OrElse dir <> BorderDirEnum.Horizontal Then g.DrawLine(p, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom - 1)
                If isFixed OrElse dir <> BorderDirEnum.Vertical Then g.DrawLine(p, rc.Left, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1)
            End Using
            Dim content As Rectangle = Rectangle.FromLTRB(rc.Left + 2, rc.Top, rc.Right - 3, rc.Bottom - 1)
            If c = _tree.Column AndAlso r >= _rows.Fixed Then
                Dim ind As Integer = TreeIndent(r)
                Dim n As Node = _rows(r).Node
                If n IsNot Nothing AndAlso (_tree.Style And TreeStyleFlags.Symbols) <> 0 AndAlso n.LastChildRow() > r Then
                    Dim bx As New Rectangle(rc.Left + n.Level * _tree.Indent + 3, rc.Top + (rc.Height - 9) \ 2, 9, 9)
                    Using p As New Pen(_tree.LineColor)
                        g.FillRectangle(Brushes.White, bx)
                        g.DrawRectangle(p, bx)
                        g.DrawLine(p, bx.Left + 2, bx.Top + 4, bx.Right - 2, bx.Top + 4)
                        If n.Collapsed Then g.DrawLine(p, bx.Left + 4, bx.Top + 2, bx.Left + 4, bx.Bottom - 2)
                    End Using
                End If
                content = Rectangle.FromLTRB(Math.Min(content.Right, content.Left + ind), content.Top, content.Right, content.Bottom)
            End If
            If _editor IsNot Nothing AndAlso r = _editRow AndAlso c = _editCol Then Return
            If ShowCursor AndAlso r = _row AndAlso c = _cols.Fixed - 1 AndAlso r >= _rows.Fixed Then
                Dim cy As Integer = rc.Top + rc.Height \ 2
                g.FillPolygon(Brushes.Black, {New Point(rc.Right - 10, cy - 4), New Point(rc.Right - 10, cy + 4), New Point(rc.Right - 6, cy)})
            End If
            Dim chk As CheckEnum
            If Not isFixed AndAlso CellType(r, c) Is GetType(Boolean) AndAlso Not _rows(r).IsSubtotal Then
                Dim v As Object = GetData(r, c)
                ControlPaint.DrawCheckBox(g, CheckBoxRect(rc), If(TypeOf v Is Boolean AndAlso CBool(v), ButtonState.Checked Or ButtonState.Flat, ButtonState.Flat))
                Return
            ElseIf _rows(r).Checks.TryGetValue(_cols(c), chk) AndAlso chk <> CheckEnum.None Then
                Dim cb As New Rectangle(content.Left, content.Top + (content.Height - 13) \ 2, 13, 13)
                ControlPaint.DrawCheckBox(g, cb, If(chk = CheckEnum.Checked, ButtonState.Checked Or ButtonState.Flat, ButtonState.Flat))
                content = Rectangle.FromLTRB(Math.Min(content.Right, content.Left + 16), content.Top, content.Right, content.Bottom)
            End If
            Dim value As Object = GetData(r, c)
            Dim text As String = If(r = 0 AndAlso _rows.Fixed > 0 AndAlso Not _rows(r).Cells.ContainsKey(_cols(c)), _cols(c).Caption, GetDataDisplay(r, c))
            If text = "" Then Return
            Dim align As TextAlignEnum = If(isFixed, _cols(c).TextAlignFixed, _cols(c).TextAlign)
            If Resolve(Of Object)(layers, "TextAlign", Nothing) IsNot Nothing Then align = Resolve(layers, "TextAlign", align)
            Using sf As New StringFormat()
                Dim h As Integer = CInt(align) \ 3
                If align >= TextAlignEnum.GeneralTop Then
                    h = If(Not isFixed AndAlso value IsNot Nothing AndAlso Not TypeOf value Is String AndAlso IsNumeric(value), 2, 0)
                End If
                sf.Alignment = If(h = 0, StringAlignment.Near, If(h = 1, StringAlignment.Center, StringAlignment.Far))
                Dim v As Integer = CInt(align) Mod 3
                sf.LineAlignment = If(v = 0, StringAlignment.Near, If(v = 1, StringAlignment.Center, StringAlignment.Far))
                sf.Trimming = StringTrimming.EllipsisCharacter
                If Not Resolve(layers, "WordWrap", False) Then sf.FormatFlags = StringFormatFlags.NoWrap
                Using b As New SolidBrush(fore)
                    g.DrawString(text, fnt, b, content, sf)
                End Using
            End Using
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            Invalidate()
        End Sub
        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub
#End Region

    End Class

    ''' <summary>The grid control the forms place.</summary>
    Public Class C1FlexGrid
        Inherits C1FlexGridBase
    End Class

End Namespace
