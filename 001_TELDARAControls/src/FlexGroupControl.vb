Imports System.ComponentModel

''' <summary>
''' The program's grouping grid (003 uses it): a GridControl under a
''' group band. Groups lists the grouped column names (',' or ';' between them); the grid shows
''' them as outline levels through SetupGroupOn. A column header dragged onto the band is added to
''' Groups; a double click on a group in the band removes it. The band shows GroupMessage while no
''' column is grouped. The grid's DoubleClick and KeyDown are raised as the control's own, and its
''' AfterDataRefresh and AfterFilter are passed on.
''' </summary>
Public Class FlexGroupControl
    Inherits UserControl
    Implements ISupportInitialize

    Private ReadOnly _grid As New GridControl
    Private ReadOnly _band As New FlowLayoutPanel
    Private _groups As String = ""
    Private _groupMessage As String = ""
    Private _image As Image
    Private _dragCol As Integer = -1
    Private _dragStart As Point

    Public Event AfterDataRefresh As ListChangedEventHandler
    Public Event AfterFilter As EventHandler

    Public Sub New()
        _band.Dock = DockStyle.Top
        _band.Height = 26
        _band.AllowDrop = True
        _band.BackColor = SystemColors.ControlDark
        _grid.Dock = DockStyle.Fill
        Controls.Add(_grid)
        Controls.Add(_band)
        AddHandler _band.DragEnter, AddressOf Band_DragEnter
        AddHandler _band.DragDrop, AddressOf Band_DragDrop
        AddHandler _grid.MouseDown, AddressOf Grid_MouseDown
        AddHandler _grid.MouseMove, AddressOf Grid_MouseMove
        AddHandler _grid.DoubleClick, Sub(s, e) OnDoubleClick(e)
        AddHandler _grid.KeyDown, Sub(s, e) OnKeyDown(e)
        AddHandler _grid.AfterDataRefresh, Sub(s, e) RaiseEvent AfterDataRefresh(Me, e)
        AddHandler _grid.AfterFilter, Sub(s, e) RaiseEvent AfterFilter(Me, e)
        RefreshBand()
    End Sub

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
    Public ReadOnly Property Grid As GridControl
        Get
            Return _grid
        End Get
    End Property

    ''' <summary>Grouped column names, ',' or ';' between them; "" for none.</summary>
    <DefaultValue("")>
    Public Property Groups As String
        Get
            Return _groups
        End Get
        Set(value As String)
            _groups = If(value, "").Trim(","c, ";"c, " "c)
            RefreshBand()
            If _grid.DataSource Is Nothing Then Return
            If _groups = "" Then
                _grid.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Clear)
            Else
                _grid.SetupGroupOn(_groups)
            End If
        End Set
    End Property

    Public Property ShowGroups As Boolean
        Get
            Return _band.Visible
        End Get
        Set(value As Boolean)
            _band.Visible = value
        End Set
    End Property

    Public Property GroupMessage As String
        Get
            Return _groupMessage
        End Get
        Set(value As String)
            _groupMessage = value
            RefreshBand()
        End Set
    End Property

    ''' <summary>Background picture of the group band.</summary>
    Public Property Image As Image
        Get
            Return _image
        End Get
        Set(value As Image)
            _image = value
            _band.BackgroundImage = value
        End Set
    End Property

    Public Property AllowFiltering As Boolean
        Get
            Return _grid.AllowFiltering
        End Get
        Set(value As Boolean)
            _grid.AllowFiltering = value
        End Set
    End Property

    Public Property FilterRow As Boolean
        Get
            Return _grid.FilterRow
        End Get
        Set(value As Boolean)
            _grid.FilterRow = value
        End Set
    End Property

    Private Function GroupList() As List(Of String)
        Return _groups.Split({","c, ";"c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(x) x.Trim()).Where(Function(x) x <> "").ToList()
    End Function

    Private Sub RefreshBand()
        _band.SuspendLayout()
        _band.Controls.Clear()
        Dim names = GroupList()
        If names.Count = 0 Then
            _band.Controls.Add(New Label With {.Text = _groupMessage, .AutoSize = True, .ForeColor = ForeColor, .BackColor = Color.Transparent, .Margin = New Padding(4, 6, 4, 0)})
        Else
            For Each n In names
                Dim caption As String = n
                If _grid.Cols.IndexOf(n) >= 0 AndAlso Not String.IsNullOrEmpty(_grid.Cols(n).Caption) Then caption = _grid.Cols(n).Caption
                Dim lbl As New Label With {.Text = caption, .Tag = n, .AutoSize = True, .BorderStyle = BorderStyle.FixedSingle, .BackColor = SystemColors.Control, .ForeColor = SystemColors.ControlText, .Margin = New Padding(4, 3, 4, 0), .Padding = New Padding(2)}
                AddHandler lbl.DoubleClick, Sub(s, e) RemoveGroup(CStr(CType(s, Label).Tag))
                _band.Controls.Add(lbl)
            Next
        End If
        _band.ResumeLayout()
    End Sub

    Private Sub RemoveGroup(name As String)
        Groups = String.Join(";", GroupList().Where(Function(x) Not x.Equals(name, StringComparison.OrdinalIgnoreCase)))
    End Sub

    Private Sub Grid_MouseDown(sender As Object, e As MouseEventArgs)
        _dragCol = -1
        If e.Button <> MouseButtons.Left OrElse Not ShowGroups Then Return
        Dim hit = _grid.HitTest(e.X, e.Y)
        If hit.Row >= 0 AndAlso hit.Row < _grid.Rows.Fixed AndAlso hit.Column >= _grid.Cols.Fixed Then
            _dragCol = hit.Column
            _dragStart = e.Location
        End If
    End Sub

    Private Sub Grid_MouseMove(sender As Object, e As MouseEventArgs)
        If _dragCol < 0 OrElse e.Button <> MouseButtons.Left Then Return
        If Math.Abs(e.X - _dragStart.X) + Math.Abs(e.Y - _dragStart.Y) < SystemInformation.DragSize.Width Then Return
        Dim name As String = _grid.Cols(_dragCol).Name
        _dragCol = -1
        If Not String.IsNullOrEmpty(name) Then _grid.DoDragDrop(name, DragDropEffects.Copy)
    End Sub

    Private Sub Band_DragEnter(sender As Object, e As DragEventArgs)
        e.Effect = If(e.Data.GetDataPresent(GetType(String)), DragDropEffects.Copy, DragDropEffects.None)
    End Sub

    Private Sub Band_DragDrop(sender As Object, e As DragEventArgs)
        Dim name As String = CStr(e.Data.GetData(GetType(String)))
        Dim names = GroupList()
        If String.IsNullOrEmpty(name) OrElse names.Contains(name, StringComparer.OrdinalIgnoreCase) Then Return
        names.Add(name)
        Groups = String.Join(";", names)
    End Sub

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub

End Class
