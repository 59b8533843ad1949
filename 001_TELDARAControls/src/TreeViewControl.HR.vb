''' <summary>Settings the HR part's (007) designers give the tree, and members its code calls.</summary>
Partial Public Class TreeViewControl

    ' Other names of settings the control already has.
    Private mDataSourceSet As Object
    ''' <summary>The source a caller set, else the data the control was last filled from.</summary>
    Public Property DataSource As Object
        Get
            Return If(mDataSourceSet, SourceData)
        End Get
        Set(value As Object)
            mDataSourceSet = value
        End Set
    End Property
    Public Property CaptionField As String
        Get
            Return DisplayColumn
        End Get
        Set(value As String)
            DisplayColumn = value
        End Set
    End Property
    Public Property CheckField As String
        Get
            Return CheckedColumn
        End Get
        Set(value As String)
            CheckedColumn = value
        End Set
    End Property
    Public Property ColumnID As String
        Get
            Return IdentifyColumn
        End Get
        Set(value As String)
            IdentifyColumn = value
        End Set
    End Property
    Public Property ColumnKey As String
        Get
            Return IdentifyColumn
        End Get
        Set(value As String)
            IdentifyColumn = value
        End Set
    End Property
    Public Property ColumnName As String
        Get
            Return DisplayColumn
        End Get
        Set(value As String)
            DisplayColumn = value
        End Set
    End Property
    Public Property ColumnParent As String
        Get
            Return ParentColumn
        End Get
        Set(value As String)
            ParentColumn = value
        End Set
    End Property
    Public Property ColumnParentID As String
        Get
            Return ParentColumn
        End Get
        Set(value As String)
            ParentColumn = value
        End Set
    End Property
    Public Property ColumnText As String
        Get
            Return DisplayColumn
        End Get
        Set(value As String)
            DisplayColumn = value
        End Set
    End Property
    Public Property DisplayField As String
        Get
            Return DisplayColumn
        End Get
        Set(value As String)
            DisplayColumn = value
        End Set
    End Property
    Public Property DisplayMember As String
        Get
            Return DisplayColumn
        End Get
        Set(value As String)
            DisplayColumn = value
        End Set
    End Property
    Public Property FieldImage As String
        Get
            Return ImageKeyColumn
        End Get
        Set(value As String)
            ImageKeyColumn = value
        End Set
    End Property
    Public Property FieldKey As String
        Get
            Return IdentifyColumn
        End Get
        Set(value As String)
            IdentifyColumn = value
        End Set
    End Property
    Public Property FieldName As String
        Get
            Return DisplayColumn
        End Get
        Set(value As String)
            DisplayColumn = value
        End Set
    End Property
    Public Property FieldParent As String
        Get
            Return ParentColumn
        End Get
        Set(value As String)
            ParentColumn = value
        End Set
    End Property
    Public Property FieldText As String
        Get
            Return DisplayColumn
        End Get
        Set(value As String)
            DisplayColumn = value
        End Set
    End Property
    Public Property IDField As String
        Get
            Return IdentifyColumn
        End Get
        Set(value As String)
            IdentifyColumn = value
        End Set
    End Property
    Public Property IDMember As String
        Get
            Return IdentifyColumn
        End Get
        Set(value As String)
            IdentifyColumn = value
        End Set
    End Property
    Public Property ImageColumn As String
        Get
            Return ImageKeyColumn
        End Get
        Set(value As String)
            ImageKeyColumn = value
        End Set
    End Property
    Public Property ImageIndexChild As Integer
        Get
            Return ImageIndexLeaf
        End Get
        Set(value As Integer)
            ImageIndexLeaf = value
        End Set
    End Property
    Public Property ImageMember As String
        Get
            Return ImageKeyColumn
        End Get
        Set(value As String)
            ImageKeyColumn = value
        End Set
    End Property
    Public Property KeyColumn As String
        Get
            Return IdentifyColumn
        End Get
        Set(value As String)
            IdentifyColumn = value
        End Set
    End Property
    Public Property KeyField As String
        Get
            Return IdentifyColumn
        End Get
        Set(value As String)
            IdentifyColumn = value
        End Set
    End Property
    Public Property KeyMember As String
        Get
            Return IdentifyColumn
        End Get
        Set(value As String)
            IdentifyColumn = value
        End Set
    End Property
    Public Property ParentField As String
        Get
            Return ParentColumn
        End Get
        Set(value As String)
            ParentColumn = value
        End Set
    End Property
    Public Property ParentMember As String
        Get
            Return ParentColumn
        End Get
        Set(value As String)
            ParentColumn = value
        End Set
    End Property
    Public Property SelectedValue As Object
        Get
            Return SelectedInfo
        End Get
        Set(value As Object)
            SelectedInfo = value
        End Set
    End Property
    Public Property SortColumn As String
        Get
            Return SortColumns
        End Get
        Set(value As String)
            SortColumns = value
        End Set
    End Property
    Public Property SortField As String
        Get
            Return SortColumns
        End Get
        Set(value As String)
            SortColumns = value
        End Set
    End Property
    Public Property SortMember As String
        Get
            Return SortColumns
        End Get
        Set(value As String)
            SortColumns = value
        End Set
    End Property

    ' Kept as the designers set them; the control's drawing and loading do not depend on them.
    Public Property CheckedImageKey As String
    Public Property ChildField As String
    Public Property CodeColumn As String
    Public Property CodeField As String
    Public Property CodeMember As String
    Public Property CollapsedImageIndex As Integer
    Public Property CollapsedImageKey As String
    Public Property DataMember As String
    Public Property DataTable As DataTable
    Public Property ExpandedImageIndex As Integer
    Public Property ExpandedImageKey As String
    Public Property Filter As String
    Public Property FilterExpression As String
    Public Property FilterString As String
    Public Property GroupColumn As String
    Public Property GroupField As String
    Public Property GroupMember As String
    Public Property ImageCollapsed As Integer
    Public Property ImageCollapsedIndex As Integer
    Public Property ImageExpanded As Integer
    Public Property ImageExpandedIndex As Integer
    Public Property Level As Integer
    Public Property LevelCount As Integer
    Public Property LevelExpand As Integer
    Public Property LevelField As String
    Public Property LevelMember As String
    Public Property LoadOnDemand As Boolean
    Public Property PreviousControl As Control
    Public Property RootText As String
    Public Property RootValue As Object
    Public Property SelectedData As Object
    Public Property SelectedImageList As ImageList
    Public Property SelectedNodeKey As Object
    Public Property SmallImageList As ImageList
    Public Property SourceTable As DataTable
    Public Property TableName As String

    ' Members the HR part's code calls.
    Public Property FieldChecked As String
        Get
            Return CheckedColumn
        End Get
        Set(value As String)
            CheckedColumn = value
        End Set
    End Property
    Public Property FieldID As String
        Get
            Return IdentifyColumn
        End Get
        Set(value As String)
            IdentifyColumn = value
        End Set
    End Property
    Public Property FieldParentID As String
        Get
            Return ParentColumn
        End Get
        Set(value As String)
            ParentColumn = value
        End Set
    End Property
    Public Property ImageIndexSelected As Integer
        Get
            Return SelectedImageIndex
        End Get
        Set(value As Integer)
            SelectedImageIndex = value
        End Set
    End Property
    Public Property HiddenField As String
    Public Property NodeKey As String
    ''' <summary>The row of the selected node (SelectedRow).</summary>
    Public ReadOnly Property SelectedDataRow As DataRow
        Get
            Return SelectedRow
        End Get
    End Property
    Public ReadOnly Property SelectedItem As DataRow
        Get
            Return SelectedRow
        End Get
    End Property
    Public ReadOnly Property SelectedItems As DataRow
        Get
            Return SelectedRow
        End Get
    End Property
    ''' <summary>Selects the node.</summary>
    Public Sub SelectTreeNode(ByVal node As TreeNode)
        SelectedNode = node
    End Sub

    Public ReadOnly Property SelectedNodeData As DataRow
        Get
            Return SelectedRow
        End Get
    End Property

End Class
