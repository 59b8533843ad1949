' Stand-in for ComponentOne C1TreeView (C1.Win.TreeView): a tree bound to a table through
' BindingInfo (KeyField / ParentKeyField), one node per row with the row in its Tag, showing the
' fields of its Columns; built on a standard TreeView.
Imports System.ComponentModel

Namespace C1.Win.TreeView

    ''' <summary>A field shown by each node.</summary>
    Public Class C1TreeColumn
        Public Property Name As String = ""
        Public Property DisplayFieldName As String
        Public Property HeaderText As String = ""
    End Class

    Public Class C1TreeColumnCollection
        Inherits System.Collections.ObjectModel.Collection(Of C1TreeColumn)
    End Class

    ''' <summary>Where the nodes come from: rows of DataSource (DataMember picks a table of a DataSet).</summary>
    Public Class C1TreeViewBindingInfo
        Private ReadOnly _owner As C1TreeView
        Private _dataSource As Object
        Friend Sub New(owner As C1TreeView)
            _owner = owner
        End Sub
        ''' <summary>Setting it (re)builds the tree with the columns and key fields set at that time.</summary>
        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value
                _owner.Rebuild()
            End Set
        End Property
        Public Property DataMember As String = ""
        Public Property KeyField As String = ""
        Public Property ParentKeyField As String = ""
    End Class

    Public Class C1TreeViewStyles
        Private ReadOnly _tv As System.Windows.Forms.TreeView
        Friend Sub New(tv As System.Windows.Forms.TreeView)
            _tv = tv
        End Sub
        Public Property ShowLines As Boolean
            Get
                Return _tv.ShowLines
            End Get
            Set(value As Boolean)
                _tv.ShowLines = value
            End Set
        End Property
        Public Property LineColor As Color
            Get
                Return _tv.LineColor
            End Get
            Set(value As Color)
                _tv.LineColor = value
            End Set
        End Property
        ''' <summary>Kept for the designer; lines are drawn by the standard tree.</summary>
        Public Property LineWidth As Integer = 1
        Public Property LineStyle As Drawing2D.DashStyle = Drawing2D.DashStyle.Dot
    End Class

    Public Class C1TreeNode
        Friend ReadOnly Node As TreeNode
        Friend ReadOnly Children As New C1TreeNodeCollection()
        Friend Sub New(node As TreeNode)
            Me.Node = node
            node.Tag = Me
        End Sub
        ''' <summary>The data row of the node.</summary>
        Public Property Tag As Object
        Public ReadOnly Property Nodes As C1TreeNodeCollection
            Get
                Return Children
            End Get
        End Property
        Public Property Expanded As Boolean
            Get
                Return Node.IsExpanded
            End Get
            Set(value As Boolean)
                If value Then Node.Expand() Else Node.Collapse()
            End Set
        End Property
        Public Sub Expand(expandChildren As Boolean)
            If expandChildren Then Node.ExpandAll() Else Node.Expand()
        End Sub
        Public Sub Collapse()
            Node.Collapse()
        End Sub
    End Class

    Public Class C1TreeNodeCollection
        Inherits System.Collections.ObjectModel.Collection(Of C1TreeNode)
    End Class

    Public Class C1TreeViewEventArgs
        Inherits EventArgs
        Friend Sub New(node As C1TreeNode)
            Me.Node = node
        End Sub
        Public ReadOnly Property Node As C1TreeNode
    End Class

    Public Delegate Sub C1TreeViewEventHandler(sender As Object, e As C1TreeViewEventArgs)

    Public Class C1TreeView
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly _tv As New System.Windows.Forms.TreeView() With {.Dock = DockStyle.Fill, .HideSelection = False}
        Private ReadOnly _nodes As New C1TreeNodeCollection()

        Public Sub New()
            Controls.Add(_tv)
            BindingInfo = New C1TreeViewBindingInfo(Me)
            Styles = New C1TreeViewStyles(_tv)
            Size = New Size(150, 150)
            AddHandler _tv.AfterSelect, Sub(s, e) OnSelectionChanged(New C1TreeViewEventArgs(TryCast(e.Node?.Tag, C1TreeNode)))
        End Sub

        Public ReadOnly Property Columns As New C1TreeColumnCollection()
        Public ReadOnly Property BindingInfo As C1TreeViewBindingInfo
        Public ReadOnly Property Styles As C1TreeViewStyles
        Public ReadOnly Property ImageList As New ImageList()
        Public ReadOnly Property CheckImageList As New ImageList()

        ''' <summary>The top-level nodes.</summary>
        Public ReadOnly Property Nodes As C1TreeNodeCollection
            Get
                Return _nodes
            End Get
        End Property
        ''' <summary>The selected node (none or one).</summary>
        Public ReadOnly Property SelectedNodes As C1TreeNode()
            Get
                Dim n As C1TreeNode = TryCast(_tv.SelectedNode?.Tag, C1TreeNode)
                Return If(n Is Nothing, New C1TreeNode() {}, {n})
            End Get
        End Property

        Public Event SelectionChanged As C1TreeViewEventHandler
        Protected Overridable Sub OnSelectionChanged(e As C1TreeViewEventArgs)
            RaiseEvent SelectionChanged(Me, e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Private Function SourceTable() As DataTable
            Dim src As Object = BindingInfo.DataSource
            Dim ds As DataSet = TryCast(src, DataSet)
            If ds IsNot Nothing Then Return If(ds.Tables.Contains(BindingInfo.DataMember), ds.Tables(BindingInfo.DataMember), If(ds.Tables.Count > 0, ds.Tables(0), Nothing))
            Dim dv As DataView = TryCast(src, DataView)
            If dv IsNot Nothing Then Return dv.ToTable()
            Return TryCast(src, DataTable)
        End Function

        ''' <summary>
        ''' One node per row: a row whose ParentKeyField value is the KeyField value of another row
        ''' goes under that row's node, the others are top-level nodes.
        ''' </summary>
        Friend Sub Rebuild()
            _tv.BeginUpdate()
            Try
                _tv.Nodes.Clear()
                _nodes.Clear()
                Dim dt As DataTable = SourceTable()
                If dt Is Nothing Then Return
                Dim rows As DataRow() = dt.Select()
                Dim byKey As New Dictionary(Of String, C1TreeNode)
                Dim made As New List(Of Tuple(Of DataRow, C1TreeNode))
                For Each r As DataRow In rows
                    Dim n As New C1TreeNode(New TreeNode(NodeText(r))) With {.Tag = r}
                    If BindingInfo.KeyField <> "" AndAlso Not IsDBNull(r(BindingInfo.KeyField)) Then byKey(Convert.ToString(r(BindingInfo.KeyField))) = n
                    made.Add(Tuple.Create(r, n))
                Next
                For Each m As Tuple(Of DataRow, C1TreeNode) In made
                    Dim parent As C1TreeNode = Nothing
                    If BindingInfo.ParentKeyField <> "" AndAlso Not IsDBNull(m.Item1(BindingInfo.ParentKeyField)) Then
                        byKey.TryGetValue(Convert.ToString(m.Item1(BindingInfo.ParentKeyField)), parent)
                    End If
                    If parent Is Nothing OrElse parent Is m.Item2 Then
                        _nodes.Add(m.Item2)
                        _tv.Nodes.Add(m.Item2.Node)
                    Else
                        parent.Children.Add(m.Item2)
                        parent.Node.Nodes.Add(m.Item2.Node)
                    End If
                Next
            Finally
                _tv.EndUpdate()
            End Try
        End Sub

        Private Function NodeText(r As DataRow) As String
            Dim parts As New List(Of String)
            For Each c As C1TreeColumn In Columns
                If Not String.IsNullOrEmpty(c.DisplayFieldName) AndAlso r.Table.Columns.Contains(c.DisplayFieldName) Then parts.Add(Convert.ToString(r(c.DisplayFieldName)))
            Next
            Return String.Join(" - ", parts.Where(Function(x) x <> ""))
        End Function
    End Class

End Namespace
