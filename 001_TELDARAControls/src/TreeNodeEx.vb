' Extends the WinForms tree node so each node can carry a DataRow and an integer index into a data
' table. The helper methods walk up through a node's parents or down through its children. Some
' build comma-separated strings from one named column of each node's RowInfo, and others copy a
' checked state onto those nodes. Parents and children are cast to TreeNodeEx, so every node in
' the tree is expected to be one. Each public helper catches its own exceptions, logs them through
' LogService, shows a message box and returns an empty or -1 result instead of rethrowing.
Imports TELDARA.LogManager
Imports System.Reflection

Public Class TreeNodeEx
    Inherits System.Windows.Forms.TreeNode
    Private dtDatasource As Object
    ''' <summary>
    ''' A value of -1 means the node is tied to no row; it stays -1 until a caller sets it.
    ''' </summary>
    Private mDataIndex As Integer = -1
    Private mRowInfo As DataRow

    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal _Text As String)
        MyBase.New(_Text)
    End Sub
    Public Sub New(ByVal _Text As String, ByVal _Children() As System.Windows.Forms.TreeNode)
        MyBase.New(_Text, _Children)
    End Sub
    Public Sub New(ByVal _Text As String, ByVal _ImageIndex As Integer, ByVal _SelectedImageImdex As Integer)
        MyBase.New(_Text, _ImageIndex, _SelectedImageImdex)
    End Sub
    Public Sub New(ByVal Text As String, ByVal ImageIndex As Integer, ByVal SelectedImageImdex As Integer, ByVal Children() As System.Windows.Forms.TreeNode)
        MyBase.New(Text, ImageIndex, SelectedImageImdex, Children)
    End Sub
    Public Property DataIndex() As Integer
        Get
            Return Me.mDataIndex
        End Get
        Set(ByVal Value As Integer)
            Me.mDataIndex = Value
        End Set
    End Property
    Public ReadOnly Property TreeView() As Object
        Get
            ' The result is Nothing while the node is detached, and the cast throws if the hosting
            ' tree is not a TreeViewControl.
            Return CType(MyBase.TreeView, TreeViewControl)
        End Get
    End Property
    Public Property RowInfo() As DataRow
        Get
            Return Me.mRowInfo
        End Get
        Set(ByVal Value As DataRow)
            Me.mRowInfo = Value
        End Set
    End Property
    Public Function GetDataIndex(ByVal _Key As String, _Value As Object, _DataTable As DataTable) As Integer
        Try
            If _DataTable Is Nothing Then Return -1
            ' Rows are scanned from last to first, so the highest matching index wins: if rows 0
            ' and 3 both match, the result is 3.
            For iIndex As Integer = _DataTable.Rows.Count - 1 To 0 Step -1
                ' Deleted rows are skipped because reading their items throws, and null cells are
                ' skipped before the comparison ever sees DBNull.
                If _DataTable.Rows(iIndex).RowState = DataRowState.Deleted Then
                    Continue For
                ElseIf _DataTable.Rows(iIndex).IsNull(_Key) Then
                    Continue For
                ElseIf _DataTable.Rows(iIndex).Item(_Key) = _Value Then
                    Return iIndex
                End If
            Next
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            MsgBox("Kiểm tra:" & ControlChars.CrLf & ex.Message)
        End Try
        ' Reached when the table is null, no row matches, or an exception was caught.
        Return -1
    End Function
    Public Function GetParentInfo(ByVal AttributeName As String) As String
        Try
            Dim StrResult As String = ""
            If Me.Parent Is Nothing Then
                Return String.Empty
            Else
                StrResult = ""
                ' Collects the column value from the nearest ancestor first. With a parent whose
                ' value is 5 and a grandparent whose value is 2, the result is "5,2".
                Dim nCurrentNode As TreeNodeEx = CType(Me.Parent, TreeNodeEx)
                While Not nCurrentNode Is Nothing
                    ' Ancestors without a RowInfo add nothing, but the walk still continues past
                    ' them to the root.
                    If Not nCurrentNode.RowInfo Is Nothing Then
                        StrResult = StrResult & (nCurrentNode.RowInfo.Item(AttributeName) & ",")
                    End If
                    nCurrentNode = CType(nCurrentNode.Parent, TreeNodeEx)
                End While
                ' Every appended value ends with a comma, so the last character is trimmed once
                ' anything has been collected.
                If StrResult <> "" Then StrResult = StrResult.Substring(0, StrResult.Length - 1)
                Return StrResult
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            MsgBox(ex.Message)
            Return String.Empty
        End Try
    End Function
    Public Function GetChildsInfo(ByVal AttributeName As String, Optional IncludeSubTree As Boolean = False) As String
        Dim sResult As String = ""
        ' NodeGetChildsInfo appends into sResult by reference, and its own return value is
        ' ignored. Values come in depth-first order: a child, then that child's subtree (if
        ' requested), then the next sibling.
        NodeGetChildsInfo(Me, AttributeName, sResult, IncludeSubTree)
        If sResult <> "" Then sResult = sResult.Substring(0, sResult.Length - 1)
        Return sResult
    End Function
    Private Function NodeGetChildsInfo(ByVal CurrentNode As TreeNodeEx, ByVal AttributeName As String, ByRef sResult As String, Optional IncludeSubTree As Boolean = False) As String
        Try
            For Each objNode As TreeNodeEx In CurrentNode.Nodes
                If Not objNode.RowInfo Is Nothing Then
                    sResult = sResult & (objNode.RowInfo.Item(AttributeName) & ",")
                End If
                ' GetNodeCount(False) counts only direct children, so the recursion happens only
                ' when the node has at least one child.
                If IncludeSubTree AndAlso objNode.GetNodeCount(False) > 0 Then
                    NodeGetChildsInfo(objNode, AttributeName, sResult, IncludeSubTree)
                End If
            Next
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            MsgBox("BitsTreeNode.NodeGetChildsInfo:" & ControlChars.CrLf & ex.Message)
            Return Nothing
        End Try
        Return Nothing
    End Function
    Public Sub CheckingAllParent(ByVal _CheckedState As Boolean)
        Try
            If Not Parent Is Nothing Then
                Dim nCurrentNode As TreeNodeEx = CType(Me.Parent, TreeNodeEx)
                While Not nCurrentNode Is Nothing
                    ' In a TreeView, setting Checked raises BeforeCheck and AfterCheck for each
                    ' ancestor, so any handlers run once per level.
                    nCurrentNode.Checked = _CheckedState
                    nCurrentNode = CType(nCurrentNode.Parent, TreeNodeEx)
                End While
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            MsgBox(ex.Message)
        End Try
    End Sub
    Public Sub CheckingAllChilds(ByVal CheckedState As Boolean, Optional IncludeSubTree As Boolean = False)
        Try
            For Each node As TreeNodeEx In Me.Nodes
                node.Checked = CheckedState
                ' This method sets the first level of children itself and hands each deeper level
                ' to ChangeCheckedState.
                If IncludeSubTree AndAlso node.GetNodeCount(False) > 0 Then
                    ChangeCheckedState(CheckedState, IncludeSubTree, node)
                End If
            Next
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            MsgBox("BitsTreeNode.CheckingAllChilds:" & ControlChars.CrLf & ex.Message)
        End Try
    End Sub
    Private Sub ChangeCheckedState(ByVal CheckedState As Boolean, ByVal IncludeSubTree As Boolean, Optional ByVal CurrentNode As TreeNodeEx = Nothing)
        Try
            ' Guards the optional parameter, because a null node has no children to walk.
            If CurrentNode Is Nothing Then Exit Sub
            For Each nNode As TreeNodeEx In CurrentNode.Nodes
                nNode.Checked = CheckedState
                If IncludeSubTree AndAlso nNode.GetNodeCount(False) > 0 Then
                    Me.ChangeCheckedState(CheckedState, IncludeSubTree, nNode)
                End If
            Next
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            MsgBox("BitsTreeNode.ChangeCheckedState:" & ControlChars.CrLf & ex.Message)
        End Try
    End Sub

#Region " Node Methods  "
    ''' <summary>
    ''' Copies this <see cref="TreeNodeEx"/>, including its child nodes.
    ''' </summary>
    ''' <remarks>
    ''' The copy shares the same <b>RowInfo</b> data row as this node.
    ''' </remarks>
    ''' <returns>A copy of this Node object. You need to cast the output back to a <b>TreeNodeEx</b> object</returns>
    ''' <seealso cref="TreeViewControl"/>
    ''' <seealso cref="TreeNodeEx"/>
    Public Overrides Function Clone() As Object
        Dim OtherNode As TreeNodeEx = CType(MyBase.Clone(), TreeNodeEx)
        ' The cast depends on the base Clone producing an instance of this node's runtime type.
        ' DataIndex is not copied, so the clone starts at -1.
        OtherNode.RowInfo = RowInfo
        Return OtherNode
    End Function
#End Region

End Class
