' Stand-in for ComponentOne C1List (C1.Win.C1List.C1Combo): a text box whose drop-down lists the
' rows of its DataSource in columns (Columns / Splits(0).DisplayColumns), picking one row.
Imports System.ComponentModel
Imports System.Globalization

Namespace C1.Win.C1List

    Public Enum VisualStyle
        Custom = 0
        System = 1
        Office2007Blue = 2
        Office2010Blue = 3
        Office2010Black = 4
    End Enum

    ''' <summary>One field of the list's rows.</summary>
    Public Class C1DataColumn
        Friend ReadOnly Owner As C1Combo
        Friend ReadOnly Prop As PropertyDescriptor
        Friend Sub New(owner As C1Combo, prop As PropertyDescriptor)
            Me.Owner = owner : Me.Prop = prop
            Caption = prop.Name
        End Sub
        Public ReadOnly Property DataField As String
            Get
                Return Prop.Name
            End Get
        End Property
        Public Property Caption As String
        Public Property NumberFormat As String = ""
        ''' <summary>The field's value in list row <paramref name="row"/>.</summary>
        Public Function CellValue(row As Integer) As Object
            Return Prop.GetValue(Owner.ListItem(row))
        End Function
        Friend Function CellText(row As Integer) As String
            Dim v As Object = CellValue(row)
            If v Is Nothing OrElse IsDBNull(v) Then Return ""
            If NumberFormat <> "" AndAlso TypeOf v Is IFormattable Then Return DirectCast(v, IFormattable).ToString(NumberFormat, CultureInfo.CurrentCulture)
            Return Convert.ToString(v, CultureInfo.CurrentCulture)
        End Function
    End Class

    Public Class C1DataColumnCollection
        Inherits System.Collections.ObjectModel.Collection(Of C1DataColumn)
        Default Public Overloads ReadOnly Property Item(name As String) As C1DataColumn
            Get
                Dim c As C1DataColumn = ByField(name)
                If c Is Nothing Then Throw New ArgumentException("Column not found: " & name)
                Return c
            End Get
        End Property
        ''' <summary>The column bound to the field name (case-insensitive), or Nothing.</summary>
        Friend Function ByField(name As String) As C1DataColumn
            Return Me.FirstOrDefault(Function(x) String.Equals(x.DataField, name, StringComparison.OrdinalIgnoreCase))
        End Function
    End Class

    ''' <summary>How a column shows in the drop-down.</summary>
    Public Class C1DisplayColumn
        Friend Sub New(col As C1DataColumn)
            DataColumn = col
        End Sub
        Public ReadOnly Property DataColumn As C1DataColumn
        Public Property Width As Integer = 100
        Public Property Visible As Boolean = True
        ''' <summary>Fits the width to the caption and the longest cell text.</summary>
        Public Sub AutoSize()
            Dim c As C1Combo = DataColumn.Owner
            Dim w As Integer = TextRenderer.MeasureText(DataColumn.Caption, c.Font).Width
            For r As Integer = 0 To Math.Min(c.ListCount, 500) - 1
                w = Math.Max(w, TextRenderer.MeasureText(DataColumn.CellText(r), c.Font).Width)
            Next
            Width = w + 8
        End Sub
    End Class

    Public Class C1Combo
        Inherits TextBox
        Implements ISupportInitialize

        ''' <summary>A view of the list's columns (not named Split, which would hide VB's Split function).</summary>
        Public Class C1ListSplit
            Public ReadOnly Property DisplayColumns As New List(Of C1DisplayColumn)
        End Class

        ''' <summary>The designers' BeginInit/EndInit: nothing to defer.</summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Private _dataSource As Object
        Private _list As IList
        Private _selectedIndex As Integer = -1
        Private _dropDown As ToolStripDropDown
        Private ReadOnly _button As New Global.C1.EditButton(Global.C1.EditButtonKind.DropDown) With {.Dock = DockStyle.Right}

        Public Sub New()
            AddHandler _button.Click, Sub() OpenDropDown()
            Controls.Add(_button)
            Splits.Add(New C1ListSplit())
        End Sub
        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            Global.C1.TableCell.LeaveWidth(Me)
        End Sub

        Public ReadOnly Property Columns As New C1DataColumnCollection()
        Public ReadOnly Property Splits As New List(Of C1ListSplit)
        Public Property DisplayMember As String = ""
        Public Property ValueMember As String = ""
        Public Property DropDownWidth As Integer
        ''' <summary>Space between the text and the drop-down button.</summary>
        Public Property GapHeight As Integer
        Public Property CaptionHeight As Integer
        Public Property ColumnHeaders As Boolean = True
        Public Property VisualStyle As VisualStyle = VisualStyle.System
        Public Property AutoCompletion As Boolean
        Public Property AutoDropDown As Boolean
        Public Property ExtendRightColumn As Boolean
        Public Property MaxDropDownItems As Integer = 8
        ''' <summary>Caption bar text of the drop-down list (shown when CaptionHeight is above 0).</summary>
        Public Property Caption As String = ""
        Public Property RowSubDividerColor As Color = Color.DarkGray
        Public Property DeadAreaBackColor As Color
        Public Property MouseCursor As Cursor = Cursors.Default
        ''' <summary>Milliseconds within which typed keys add up to one search.</summary>
        Public Property MatchEntryTimeout As Long = 2000
        Public Property AutoSelect As Boolean
        Public Property AddItemSeparator As Char = ";"c
        Public Property DrawMode As DrawMode = DrawMode.Normal
        ''' <summary>Layout saved by the designer; kept as given.</summary>
        Public Property PropBag As String = ""
        Public ReadOnly Property Images As New List(Of Image)
        Public Property EditorFont As Font
            Get
                Return Font
            End Get
            Set(value As Font)
                Font = value
            End Set
        End Property
        Public Property EditorForeColor As Color
            Get
                Return ForeColor
            End Get
            Set(value As Color)
                ForeColor = value
            End Set
        End Property
        Public Property EditorBackColor As Color
            Get
                Return BackColor
            End Get
            Set(value As Color)
                BackColor = value
            End Set
        End Property

        Friend ReadOnly Property ListCount As Integer
            Get
                Return If(_list Is Nothing, 0, _list.Count)
            End Get
        End Property
        Friend Function ListItem(row As Integer) As Object
            Return _list(row)
        End Function

        ''' <summary>DataTable, DataView, BindingSource or any list: one column per field.</summary>
        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                Dim bl As IBindingList = TryCast(_list, IBindingList)
                If bl IsNot Nothing Then RemoveHandler bl.ListChanged, AddressOf List_Changed
                _dataSource = value
                _list = Global.C1.BindingLists.GetList(value, "")
                Columns.Clear()
                Splits(0).DisplayColumns.Clear()
                If value IsNot Nothing Then
                    For Each pd As PropertyDescriptor In Global.C1.BindingLists.GetProperties(_list)
                        Dim dc As New C1DataColumn(Me, pd)
                        Columns.Add(dc)
                        Splits(0).DisplayColumns.Add(New C1DisplayColumn(dc))
                    Next
                End If
                bl = TryCast(_list, IBindingList)
                If bl IsNot Nothing Then AddHandler bl.ListChanged, AddressOf List_Changed
                _selectedIndex = -2
                SelectedIndex = -1
            End Set
        End Property
        Private Sub List_Changed(sender As Object, e As ListChangedEventArgs)
            If _selectedIndex >= ListCount Then SelectedIndex = -1
        End Sub

        ''' <summary>Index of the chosen row, -1 for none. While the user types in the box the text is left alone.</summary>
        <Browsable(False)>
        Public Property SelectedIndex As Integer
            Get
                Return _selectedIndex
            End Get
            Set(value As Integer)
                If value < -1 OrElse value >= ListCount Then value = -1
                If value = _selectedIndex Then Return
                _selectedIndex = value
                If Not ContainsFocus Then Text = DisplayText(value)
                OnSelectedValueChanged(EventArgs.Empty)
            End Set
        End Property
        <Browsable(False)>
        Public Property Row As Integer
            Get
                Return _selectedIndex
            End Get
            Set(value As Integer)
                SelectedIndex = value
            End Set
        End Property
        <Browsable(False)>
        Public Property SelectedValue As Object
            Get
                If _selectedIndex < 0 Then Return Nothing
                Dim f As String = If(ValueMember <> "", ValueMember, DisplayMember)
                If f = "" Then Return _list(_selectedIndex)
                Return Columns(f).CellValue(_selectedIndex)
            End Get
            Set(value As Object)
                Dim f As String = If(ValueMember <> "", ValueMember, DisplayMember)
                Dim found As Integer = -1
                For r As Integer = 0 To ListCount - 1
                    Dim v As Object = If(f = "", _list(r), Columns(f).CellValue(r))
                    If Object.Equals(v, value) OrElse (v IsNot Nothing AndAlso value IsNot Nothing AndAlso v.ToString() = value.ToString()) Then found = r : Exit For
                Next
                SelectedIndex = found
            End Set
        End Property

        Private Function DisplayText(row As Integer) As String
            If row < 0 Then Return ""
            If DisplayMember <> "" Then Return Columns(DisplayMember).CellText(row)
            Return Convert.ToString(_list(row))
        End Function

        Public Event SelectedValueChanged As EventHandler
        Protected Overridable Sub OnSelectedValueChanged(e As EventArgs)
            RaiseEvent SelectedValueChanged(Me, e)
        End Sub

        ''' <summary>First row from start whose field text begins with text (case-insensitive), or -1.</summary>
        Public Function FindString(text As String, start As Integer, field As String) As Integer
            Return Find(text, start, field, False)
        End Function
        ''' <summary>First row from start whose field text equals text (case-insensitive), or -1.</summary>
        Public Function FindStringExact(text As String, start As Integer, field As String) As Integer
            Return Find(text, start, field, True)
        End Function
        Private Function Find(text As String, start As Integer, field As String, exact As Boolean) As Integer
            Dim col As C1DataColumn = Columns.ByField(field)
            If col Is Nothing Then Return -1
            For r As Integer = Math.Max(0, start) To ListCount - 1
                Dim t As String = col.CellText(r)
                If If(exact, String.Equals(t, text, StringComparison.CurrentCultureIgnoreCase),
                      t.StartsWith(text, StringComparison.CurrentCultureIgnoreCase)) Then Return r
            Next
            Return -1
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            If e.KeyCode = Keys.F4 OrElse e.Alt AndAlso e.KeyCode = Keys.Down Then
                OpenDropDown() : e.Handled = True
            ElseIf (e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Up) AndAlso ListCount > 0 Then
                Pick(Math.Max(0, Math.Min(ListCount - 1, _selectedIndex + If(e.KeyCode = Keys.Down, 1, -1))))
                e.Handled = True
            End If
        End Sub

        ''' <summary>Chooses a row as the user does and shows its display text.</summary>
        Private Sub Pick(row As Integer)
            SelectedIndex = row
            Text = DisplayText(row)
            SelectAll()
        End Sub

        Public Event BeforeOpen As CancelEventHandler
        ''' <summary>Raised before the list drops down; Cancel keeps it closed.</summary>
        Protected Overridable Sub OnBeforeOpen(e As CancelEventArgs)
            RaiseEvent BeforeOpen(Me, e)
        End Sub

        Private Sub OpenDropDown()
            Dim be As New CancelEventArgs()
            OnBeforeOpen(be)
            If be.Cancel OrElse ListCount = 0 Then Return
            Dim head As Label = Nothing
            If CaptionHeight > 0 AndAlso Caption <> "" Then head = New Label() With {.Text = Caption, .Height = CaptionHeight, .Dock = DockStyle.Top, .BackColor = SystemColors.ActiveCaption, .ForeColor = SystemColors.ActiveCaptionText}
            Dim lv As New ListView() With {.View = View.Details, .FullRowSelect = True, .MultiSelect = False, .HideSelection = False,
                                           .HeaderStyle = If(ColumnHeaders, ColumnHeaderStyle.Nonclickable, ColumnHeaderStyle.None)}
            Dim shown As List(Of C1DisplayColumn) = Splits(0).DisplayColumns.Where(Function(d) d.Visible).ToList()
            For Each d As C1DisplayColumn In shown
                lv.Columns.Add(d.DataColumn.Caption, d.Width)
            Next
            For r As Integer = 0 To ListCount - 1
                Dim it As New ListViewItem(If(shown.Count > 0, shown(0).DataColumn.CellText(r), Convert.ToString(_list(r))))
                For k As Integer = 1 To shown.Count - 1
                    it.SubItems.Add(shown(k).DataColumn.CellText(r))
                Next
                lv.Items.Add(it)
            Next
            Dim rowH As Integer = Font.Height + 6
            lv.Size = New Size(Math.Max(Width, DropDownWidth), (Math.Min(MaxDropDownItems, ListCount) + If(ColumnHeaders, 1, 0)) * rowH + 6)
            If _selectedIndex >= 0 Then
                lv.Items(_selectedIndex).Selected = True
                lv.Items(_selectedIndex).EnsureVisible()
            End If
            AddHandler lv.ItemActivate, Sub() If lv.SelectedIndices.Count > 0 Then ChooseFromList(lv.SelectedIndices(0))
            AddHandler lv.MouseClick, Sub(s, e)
                                          Dim hit As ListViewItem = lv.GetItemAt(e.X, e.Y)
                                          If hit IsNot Nothing Then ChooseFromList(hit.Index)
                                      End Sub
            Dim content As Control = lv
            If head IsNot Nothing Then
                content = New Panel() With {.Size = New Size(lv.Width, lv.Height + head.Height)}
                lv.Dock = DockStyle.Fill
                content.Controls.Add(lv) : content.Controls.Add(head)
            End If
            _dropDown = New ToolStripDropDown() With {.Padding = Padding.Empty, .AutoClose = True}
            _dropDown.Items.Add(New ToolStripControlHost(content) With {.Margin = Padding.Empty, .Padding = Padding.Empty, .AutoSize = False, .Size = content.Size})
            _dropDown.Show(Me, New Point(0, Height))
        End Sub
        Private Sub ChooseFromList(row As Integer)
            If _dropDown IsNot Nothing Then _dropDown.Close() : _dropDown = Nothing
            Focus()
            Pick(row)
        End Sub
    End Class

End Namespace
