''' <summary>
''' Điều khiển TreeView cấu trúc phân cấp
''' </summary>
Partial Public Class TreeViewControl

    Private teldaraLog As New CoreLib.LogHelper
#Region "---- New ----"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
    End Sub
#End Region

#Region "---- Set up (Node) ----"
    ''' <summary>
    ''' Gán giá trị cho TreeView
    ''' </summary>
    ''' <value>Giá trị dạng TreeNode/b>.</value>
    <System.ComponentModel.Category("Bits Propeties"), System.ComponentModel.Description("BitsTreeRoot: Node gốc đầu tiên của TreeView")> Public ReadOnly Property TreeRoot() As TreeNodeEx
        Get
            ' TopNode is the first fully visible node, so after scrolling this can be a node other
            ' than Nodes(0). A node that is not a TreeNodeEx fails the cast, is logged, and gives
            ' Nothing.
            If Not TopNode Is Nothing Then
                Try
                    Return CType(TopNode, TreeNodeEx)
                Catch ex As Exception
                    LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
                    Return Nothing
                End Try
            Else
                Return Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' Gán giá trị cho Node đang được chọn (SelectedNode)
    ''' </summary>
    ''' <value>Giá trị dạng TreeNode <para>Nếu chưa chọn Node nào, sử dụng SelectedItem để gán giá trị chỉ định.</para></value>
    <System.ComponentModel.Category("Bits Propeties"), System.ComponentModel.Description("BitsTreeNode đang được chọn (SelectedNode)")> Public Property SelectedNodeEx() As TreeNodeEx
        Get
            If Not SelectedNode Is Nothing Then
                Try
                    Return CType(SelectedNode, TreeNodeEx)
                Catch ex As Exception
                    LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
                    Return Nothing
                End Try
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal Value As TreeNodeEx)
            ' Assigning Nothing clears the selection.
            SelectedNode = Value
        End Set
    End Property
#End Region

#Region "---- RowInfo ----"
    Public Property SelectedInfo() As Object
        Get
            Return SelectedRow
        End Get
        Set(ByVal value As Object)
            SelectedRow = value
        End Set
    End Property
    ''' <summary>
    ''' Gán giá trị cho RowInfo của Node đang được chọn (SelectedNode.RowInfo)
    ''' </summary>
    ''' <value>Giá trị dạng DataRow</value>
    <System.ComponentModel.Category("Bits Propeties"), System.ComponentModel.Description("Thông tin về BitsTreeNode đang được chọn (Me.SelectedNode.RowInfo)")> Public Property SelectedRow() As DataRow
        Get
            If Not SelectedNode Is Nothing Then
                Try
                    Return CType(SelectedNode, TreeNodeEx).RowInfo
                Catch ex As Exception
                    LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
                    Return Nothing
                End Try
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal Value As DataRow)
            ' With no selected node the value is dropped. Only RowInfo changes; the node's text
            ' and image are not recomputed from the new row.
            If SelectedNode IsNot Nothing Then
                CType(SelectedNode, TreeNodeEx).RowInfo = Value
            End If
        End Set
    End Property
#End Region

#Region "---- Bits Property ----"
    Private mSourceData As Object
    ''' <summary>
    ''' Thông tin ban đầu truyền vào TreeView
    ''' </summary>
    ''' <value>Giá trị dạng DataTable</value>
    <System.ComponentModel.Category("Bits Propeties"), System.ComponentModel.Description("DataSource ban đầu truyền vào TreeView")> Public ReadOnly Property SourceData() As Object
        Get
            Return mSourceData
        End Get
    End Property
    ''' <summary>
    ''' Only OnAfterCheck reads this flag. The loaders never set it themselves, so a caller must set
    ''' it around a load to keep AfterCheck quiet while Checked is assigned from CheckedColumn.
    ''' </summary>
    Dim mIsBusy As Boolean = False
    ''' <summary>
    ''' Đánh dấu trạng thái bận - Tránh xung đột khi đang nạp dữ liệu
    ''' </summary>
    ''' <value>True/False</value>
    <System.ComponentModel.Category("Bits Propeties"), System.ComponentModel.Description("True/Fale: Đánh dấu trạng thái bận khi đang xử lý 1 tiến trình")> Public Property IsBusy() As Boolean
        Get
            Return mIsBusy
        End Get
        Set(ByVal value As Boolean)
            mIsBusy = value
        End Set
    End Property

    ''' <summary>
    ''' A value of 1 or True in this column gives the node the leaf image even if it has children.
    ''' DBNull counts as False.
    ''' </summary>
    Dim mCheckDetailColumn As String = ""
    ''' <summary>
    ''' Đặt trường dữ liệu xác định Item là Item5 chi tiết - Không còn chứa Item SCon nào. Tự động đặt ImageLeaf (Node lá) cho CheckDetail = 1 (True)
    ''' </summary>
    ''' <value>Dữ liệu kiểu String: Trường dữ liệu xác địng chứa Item Con</value>
    <System.ComponentModel.Category("Bits Propeties"), _
    System.ComponentModel.Description("Trường xác định Item có phải là chi tiết nhất không. Đặt ImageLeaf khi Trường thông tin này có giá trị là 1 hoặc True")> _
    Public Property CheckDetailColumn() As String
        Get
            Return mCheckDetailColumn
        End Get
        Set(ByVal value As String)
            mCheckDetailColumn = value
        End Set
    End Property

    Dim mCheckedColumn As String = ""
    ''' <summary>
    ''' Đặt trường dữ liệu thể hiện trạng thái của TreeView
    ''' </summary>
    ''' <value>Dữ liệu kiểu String: Trường dữ liệu thể hiện Checked</value>
    <System.ComponentModel.Category("Bits Propeties"), _
    System.ComponentModel.Description("Trường dữ liệu thể hiện Checked Sate")> _
    Public Property CheckedColumn() As String
        Get
            Return mCheckedColumn
        End Get
        Set(ByVal value As String)
            mCheckedColumn = value
        End Set
    End Property

    Dim mDisplayColumn As String = ""
    ''' <summary>
    ''' Đặt trường dữ liệu Text thể hiện thông tin hiển thị trên TreeView
    ''' </summary>
    ''' <value>Dữ liệu kiểu String: Trường dữ liệu thể hiện giá trị hiển thị trên TreeView</value>
    <System.ComponentModel.Category("Bits Propeties"), _
    System.ComponentModel.Description("Trường hiển thị thông tin")> _
    Public Property DisplayColumn() As String
        Get
            Return mDisplayColumn
        End Get
        Set(ByVal value As String)
            mDisplayColumn = value
        End Set
    End Property

    ''' <summary>
    ''' This is passed as the sort argument of DataTable.Select, so it takes the same syntax, for
    ''' example "Name ASC".
    ''' </summary>
    Dim mSortColumns As String = ""
    ''' <summary>
    ''' Đặt trường dữ liệu sắp xếp Node theo dữ liệu
    ''' </summary>
    ''' <value>Dữ liệu kiểu String: Trường dữ liệu sắp xếp Node theo dữ liệu</value>
    <System.ComponentModel.Category("Bits Propeties"), _
    System.ComponentModel.Description("Các trường sắp xếp Node theo dữ liệu")> _
    Public Property SortColumns() As String
        Get
            Return mSortColumns
        End Get
        Set(ByVal value As String)
            mSortColumns = value
        End Set
    End Property

    Dim mParentColumn As String = ""
    ''' <summary>
    ''' Đặt trường dữ liệu xác định ID của Cấp cha
    ''' </summary>
    ''' <value>Dữ liệu kiểu String : Trường dữ liệu xác định ID của Cấp cha</value>
    <System.ComponentModel.Category("Bits Propeties"), _
    System.ComponentModel.Description("Trường xác định thông tin là cha của các Node trực tiếp phụ thuộc (Thường là ParentID)")> _
    Public Property ParentColumn() As String
        Get
            Return mParentColumn
        End Get
        Set(ByVal value As String)
            mParentColumn = value
        End Set
    End Property

    Dim mIdentifyColumn As String = ""
    ''' <summary>
    ''' Đặt trường dữ liệu dang dùng để xác định ID của NODE
    ''' </summary>
    ''' <value>Dữ liệu kiểu String: Trường dữ liệu dang dùng để xác định ID của NODE</value>
    <System.ComponentModel.Category("Bits Propeties"), _
    System.ComponentModel.Description("Trường ID định danh cho mỗi Node (Thường là trường ID)")> _
    Public Property IdentifyColumn() As String
        Get
            Return mIdentifyColumn
        End Get
        Set(ByVal value As String)
            mIdentifyColumn = value
        End Set
    End Property


    Dim mImageKeyColumn As String = ""
    ''' <summary>
    ''' Đặt trường Xác định Image
    ''' </summary>
    ''' <value>Giá trị dạng Text, dùng để xác định ImageKey của NODE</value>
    <System.ComponentModel.Category("Bits Propeties"), _
    System.ComponentModel.Description("Trường xác định ImageKey cho Node")> _
    Public Property ImageKeyColumn() As String
        Get
            Return mImageKeyColumn
        End Get
        Set(ByVal value As String)
            mImageKeyColumn = value
        End Set
    End Property

    ''' <summary>
    ''' -1 means no root image of its own; the control's ImageIndex is used instead.
    ''' </summary>
    Dim mImageIndexRoot As Integer = -1
    ''' <summary>
    ''' Thiết lập ImageIndex cho Node gốc
    ''' </summary>
    ''' <value>Kiểu số Int thể hiện thứ tự Imagelist gốc.</value>
    <System.ComponentModel.Category("Bits Propeties"), _
    System.ComponentModel.Description("ImageIndex cho Node gốc")> _
    Public Property ImageIndexRoot() As Integer
        Get
            Return mImageIndexRoot
        End Get
        Set(ByVal value As Integer)
            mImageIndexRoot = value
        End Set
    End Property

    ''' <summary>
    ''' -1 means no leaf image of its own; the control's ImageIndex is used instead.
    ''' </summary>
    Dim mImageIndexLeaf As Integer = -1
    ''' <summary>
    ''' Thiết lập ImageIndex cho Node lá
    ''' </summary>
    ''' <value>Kiểu số Int thể hiện thứ tự Imagelist với Node lá.</value>
    <System.ComponentModel.Category("Bits Propeties"), _
    System.ComponentModel.Description("ImageIndex cho Node lá")> _
    Public Property ImageIndexLeaf() As Integer
        Get
            Return mImageIndexLeaf
        End Get
        Set(ByVal value As Integer)
            mImageIndexLeaf = value
        End Set
    End Property
#End Region

    Protected Overrides Sub OnAfterCheck(e As System.Windows.Forms.TreeViewEventArgs)
        ' While busy the base handler is skipped, so AfterCheck subscribers are not raised at all.
        If mIsBusy Then
            Exit Sub
        Else
            MyBase.OnAfterCheck(e)
        End If
    End Sub
#Region "---- Bits Method ----"
    ''' <summary>
    ''' Thêm một Node mới
    ''' </summary>
    <System.ComponentModel.Category("Bits Propeties"), System.ComponentModel.Description("Thêm 1 Node")> Public Sub AddBitsNode(ByVal _Text As String, Optional ByVal _ImageIndex As Int32 = -1)
        Try
            Dim NewNode As New TreeNodeEx(_Text)
            Me.BeginUpdate()
            Me.Nodes.Add(NewNode)
            Me.EndUpdate()
            ' A negative index means the image is worked out from the row and position by
            ' SetImageIndex.
            If _ImageIndex < 0 Then
                Me.SetImageIndex(NewNode)
            Else
                NewNode.ImageIndex = _ImageIndex
            End If
        Catch ex As Exception
            LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Thêm một Node mới với Infomation kèm sheo.
    ''' </summary>
    <System.ComponentModel.Category("Bits Propeties"), System.ComponentModel.Description("Thêm 1 Node")> Public Sub AddBitsNode(ByVal _RowInfo As DataRow, ByVal _Text As String, Optional ByVal _ImageIndex As Int32 = -1)
        Try
            Dim NewNode As New TreeNodeEx(_Text)
            NewNode.RowInfo = _RowInfo
            If mSourceData IsNot Nothing Then
                ' mSourceData is only ever assigned from DataTable parameters, so this cast holds.
                ' IndexOf gives -1 for a row that is not in the table's Rows.
                NewNode.DataIndex = CType(mSourceData, DataTable).Rows.IndexOf(_RowInfo)
            End If
            Me.BeginUpdate()
            Me.Nodes.Add(NewNode)
            Me.EndUpdate()
            If _ImageIndex < 0 Then
                Me.SetImageIndex(NewNode)
            Else
                NewNode.ImageIndex = _ImageIndex
            End If
        Catch ex As Exception
            LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            MsgBox(ex.Message)
        End Try
    End Sub
    <System.ComponentModel.Category("Bits Propeties"), System.ComponentModel.Description("Load Data có cấu trúc phân cấp vào TreeView với trường hiển thị là .Text và Tag chứa ROW các thông tin của 1 Row")> Public Overloads Sub AddTreeNode(ByVal dtDatasource As DataTable, ByVal DisplayColumn As String, ByVal IdentifyColumn As String, ByVal ParentColumn As String, Optional ByRef CurrentNode As TreeNodeEx = Nothing)
        Try
            ' These assignments persist and are used by later loads and by SearchNode.
            ' CheckDetailColumn keeps whatever it held before.
            mIdentifyColumn = IdentifyColumn
            mDisplayColumn = DisplayColumn
            mParentColumn = ParentColumn
            mSourceData = dtDatasource
            Me.BeginUpdate()
            Me.AddTreeNode(CType(mSourceData, DataTable), CurrentNode)
            Me.EndUpdate()
        Catch ex As Exception
            LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            MsgBox("Kiểm tra:" + ControlChars.NewLine + ex.Message)
        End Try
    End Sub

    Public Sub AddTreeNodeWithRoot(RootNodeText As String, dtDatasource As DataTable, DisplayColumn As String, IdentifyColumn As String, ParentColumn As String, Optional CheckDetailColumn As String = "")
        mSourceData = dtDatasource
        mIdentifyColumn = IdentifyColumn
        Me.mDisplayColumn = DisplayColumn
        Me.mParentColumn = ParentColumn
        Me.mCheckDetailColumn = CheckDetailColumn
        ' NewRow takes the table's schema, but the row is never added to Rows, so the root's
        ' DataIndex is -1.
        Dim RootRow = dtDatasource.NewRow
        ' Id 0 matches the root filter IsNULL(parent,0) = 0. Loading under this node therefore
        ' picks up rows whose parent is 0 or null.
        RootRow(Me.mIdentifyColumn) = 0
        Me.BeginUpdate()
        Me.AddBitsNode(RootRow, RootNodeText)
        ' The rows attach under the node that holds RootRow.
        Dim RootNode As TreeNodeEx = Nothing
        For Each n As TreeNode In Me.Nodes
            If TypeOf n Is TreeNodeEx AndAlso CType(n, TreeNodeEx).RowInfo Is RootRow Then RootNode = CType(n, TreeNodeEx)
        Next
        Me.AddTreeNode(CType(mSourceData, DataTable), RootNode)
        Me.EndUpdate()
        RootNode.Expand()
    End Sub

    <System.ComponentModel.Category("Bits Propeties"), System.ComponentModel.Description("Load Data có cấu trúc phân cấp vào TreeView với trường hiển thị là .Text và Tag chứa ROW các thông tin của 1 Row")> Public Overloads Sub AddTreeNode(ByVal dtDatasource As DataTable, ByVal DisplayColumn As String, ByVal IdentifyColumn As String, ByVal ParentColumn As String, ByVal CheckDetailColumn As String, Optional ByRef CurrentNode As TreeNodeEx = Nothing)
        mIdentifyColumn = IdentifyColumn
        mDisplayColumn = DisplayColumn
        mParentColumn = ParentColumn
        mCheckDetailColumn = CheckDetailColumn
        mSourceData = dtDatasource
        Me.BeginUpdate()
        Me.AddTreeNode(CType(mSourceData, DataTable), CurrentNode)
        Me.EndUpdate()
    End Sub
    <System.ComponentModel.Category("Bits Propeties"), System.ComponentModel.Description("Load Data có cấu trúc phân cấp vào TreeView với trường hiển thị là .Text và Tag chứa ROW các thông tin của 1 Row")> Public Overloads Sub AddTreeNode(ByVal dtDatasource As DataTable, Optional ByRef _CurrentNode As TreeNodeEx = Nothing)
        Try
            ' All three column names are required. This check runs before mSourceData is replaced,
            ' so an early exit keeps the previous source.
            If mIdentifyColumn = "" Or mDisplayColumn = "" Or mParentColumn = "" Then
                MsgBox("Hãy thiết lập đầy đủ các thông tin sau:" + ControlChars.NewLine + ControlChars.NewLine + "IdentifyColumn: Cột ID xác địng TreeNode" + ControlChars.NewLine + "DisplayColumn: Cột hiển thị thông tin trên TreeNode" + ControlChars.NewLine + "ParentColumn: Cột xác định ID cha của Node")
                Exit Sub
            End If
            mSourceData = dtDatasource
            'Khi nhận được danh sách dữ liệu gửi vào
            Dim dataRowArray As DataRow()
            If Not dtDatasource Is Nothing Then
                If dtDatasource.Rows.Count > 0 Then
                    'Khởi tạo Filter tìm kiếm
                    '----> Nếu nhận được _CurrentNode là thông tin Parent để tìm kiếm tiếp tục
                    Dim Filter As String = ""
                    If _CurrentNode IsNot Nothing Then
                        If _CurrentNode.RowInfo IsNot Nothing Then
                            ' The id value is concatenated into the filter expression. Example: a
                            ' parent column "ParentID" and an id of 5 give "IsNULL(ParentID,0) =
                            ' 5", so a null parent id is treated as 0.
                            Filter = "IsNULL(" + mParentColumn + ",0) = " & _CurrentNode.RowInfo(mIdentifyColumn)
                        End If
                    End If
                    'Nếu chưa có thiết lập _CurrentNode thì bắt đầu bằng thông tin 0 (Root)
                    If Filter = "" Then
                        ' With no parent node, the rows whose parent is null or 0 become top-level
                        ' nodes.
                        Filter = "IsNULL(" + mParentColumn + ",0) = 0"
                    End If
                    'Thực hiện tìm kiếm - Tải thông tin
                    If mSortColumns <> "" Then
                        dataRowArray = dtDatasource.Select(Filter, mSortColumns)
                    Else
                        dataRowArray = dtDatasource.Select(Filter)
                    End If
                    'Thực hiện nạp Dữ Liệu (Kiểm tra trả về Array Rows)
                    If dataRowArray.Length > 0 Then
                        Dim dr As DataRow
                        For Each dr In dataRowArray
                            'Gán giá trị cho Node
                            Dim _BitsNode As TreeNodeEx
                            _BitsNode = New TreeNodeEx(dr(mDisplayColumn).ToString)
                            '----> Trạng thái nếu chỉ định thông tin trạng thái Checked của Datarow
                            If mCheckedColumn <> "" Then
                                ' DBNull is read as 0, which means unchecked. Any other value is
                                ' converted to Boolean.
                                _BitsNode.Checked = IIf(IsDBNull(dr(mCheckedColumn)), 0, dr(mCheckedColumn))
                            End If
                            '----> Trạng thái Checked của Datarow
                            _BitsNode.RowInfo = dr
                            _BitsNode.Tag = dr
                            ' DataIndex is the row's position in the table at load time and does
                            ' not follow later inserts or deletes.
                            _BitsNode.DataIndex = dtDatasource.Rows.IndexOf(dr)
                            If _CurrentNode Is Nothing Then
                                Me.Nodes.Add(_BitsNode)
                            Else
                                _CurrentNode.Nodes.Add(_BitsNode)
                            End If
                            SetImageIndex(_BitsNode)
                            If Not _BitsNode.Parent Is Nothing Then SetImageIndex(_BitsNode.Parent)
                            ' Depth-first: each child's subtree is loaded before the next sibling.
                            ' Each level runs a Select over the whole table. Parent ids must form
                            ' a tree, because no visited set stops a chain that loops back.
                            Me.AddTreeNode(dtDatasource, _BitsNode)
                        Next
                    End If
                End If
            End If
        Catch ex As Exception
            LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            MsgBox("Kiểm tra:" + ControlChars.NewLine + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Function tìm kiếm Node theo Identify Key được chỉ định trong _IdentifyColumn
    ''' </summary>
    ''' <param name="Value">Giá trị ID cần tìm kiếm trên trường dữ liệu IdentifyColumn</param>
    ''' <param name="trNodeCollectios">Tập hợp Node tìm kiếm</param>
    ''' <param name="returnNode">Node trả về nếu tìm thấy</param>
    ''' <returns>Trả về BitsNode</returns>
    Public Function SearchNode(ByVal Value As Object, ByVal trNodeCollectios As TreeNodeCollection, Optional ByRef returnNode As TreeNodeEx = Nothing) As TreeNodeEx
        If returnNode IsNot Nothing Then Return returnNode
        Try
            Dim i As TreeNode
            For Each i In trNodeCollectios
                ' Nodes without a row, such as those made by the text-only AddBitsNode, are not
                ' matched, but their children are still searched.
                If CType(i, TreeNodeEx).RowInfo IsNot Nothing Then
                    ' The search is pre-order, so with duplicate ids the first node in tree order
                    ' is returned. Every node must be a TreeNodeEx, or the cast fails and Nothing
                    ' is returned.
                    If CType(i, TreeNodeEx).RowInfo(mIdentifyColumn) = Value Then
                        returnNode = CType(i, TreeNodeEx)
                        Return returnNode
                    Else
                        SearchNode(Value, i.Nodes, returnNode)
                    End If
                Else
                    SearchNode(Value, i.Nodes, returnNode)
                End If
                If returnNode IsNot Nothing Then Return returnNode
            Next
        Catch ex As Exception
            LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            MsgBox("BitsTreeView.SearchNode:" + ControlChars.NewLine + ex.Message)
            Return Nothing
        End Try
        Return returnNode
    End Function
    ''' <summary>
    ''' Thực hiện xoa bỏ Node có ID được chỉ định trong trường SRC_ID và thêm vào Node cha DEST_ID đã được chỉ định(Tham số Function)
    ''' </summary>
    ''' <param name="SRC_ID">Giá trị ID của Node cần chuyển - Navigate.Itervalue</param>
    ''' <param name="DEST_ID">Giá trị ID của Node Parent</param>
    ''' <param name="ExpandDestinationNode">Expand vị trí của Node phía đích đến</param>
    ''' <param name="CheckImageIndex">Điều chỉnh hình ảnh của Node thay đổi</param>
    ''' <returns>True: Thực hiện chuyển thành công; False: Không thực hiện chuyển</returns>
    Public Function MoveNode(ByVal SRC_ID As Object, ByVal DEST_ID As Object, Optional ByVal ExpandDestinationNode As Boolean = False, Optional ByVal CheckImageIndex As Boolean = False) As Boolean
        Try
            Dim SourceNode As TreeNodeEx = Me.SearchNode(SRC_ID, Me.Nodes)
            If SourceNode Is Nothing Then
                MsgBox("Chưa chọn mục cần chuyển")
                Return False
            End If
            Dim DestinationNode As TreeNodeEx
            Dim ParentSourceNode As TreeNodeEx = SourceNode.Parent
            ' A DEST_ID of 0 or less moves the node to the top level. This applies only when the
            ' node has a parent; a node that is already top-level goes on to a search for DEST_ID.
            If (ParentSourceNode IsNot Nothing) AndAlso DEST_ID <= 0 Then
                ' The tree holds a clone afterwards, so a reference to SourceNode held elsewhere
                ' now points to the removed node.
                Me.Nodes.Add(SourceNode.Clone)
                SourceNode.Remove()
                Me.TopNode.Expand()
            Else
                DestinationNode = Me.SearchNode(DEST_ID, Me.Nodes)
                If Not DestinationNode Is Nothing Then
                    'CheckImageIndex xác định tiếp Node phía đích(DestinationNode) là Node con nếu SourceNode có id đích không phụ thuộc DestinationNode.
                    If (DestinationNode.FullPath + Me.PathSeparator).StartsWith(SourceNode.FullPath + Me.PathSeparator, StringComparison.Ordinal) Then
                        MsgBox("Không chuyển được")
                        Return False
                    End If
                    ' If the node is already under the destination nothing moves, but the function
                    ' still expands and returns True.
                    If SourceNode.Parent IsNot DestinationNode Then
                        DestinationNode.Nodes.Add(SourceNode.Clone)
                        SourceNode.Remove()
                        If CheckImageIndex Then Me.SetImageIndex(DestinationNode)
                    End If
                    If ExpandDestinationNode Then
                        Me.ExpandNode(DestinationNode.FullPath)
                    End If
                Else
                    Return False
                End If
            End If
            ' The old parent may have lost its last child, so its leaf or branch image is
            ' recomputed.
            If CheckImageIndex Then
                If ParentSourceNode IsNot Nothing Then Me.SetImageIndex(ParentSourceNode)
            End If
        Catch ex As Exception
            LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            MsgBox("Move Node:" + ControlChars.NewLine + ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Order of precedence: the image key from ImageKeyColumn, then the leaf image from
    ''' CheckDetailColumn, then root, leaf or branch by position. The control's ImageIndex is the
    ''' fallback at each step.
    ''' </summary>
    Public Sub SetImageIndex(ByRef _Node As TreeNodeEx)
        Try
            ' Without an ImageList the node's image is left unchanged.
            If Me.ImageList Is Nothing Then Exit Sub
            If Not _Node.RowInfo Is Nothing Then
                If mImageKeyColumn <> "" Then
                    _Node.ImageKey = _Node.RowInfo(mImageKeyColumn).ToString()
                    ' An empty key from the row falls back to the control's ImageKey, then to its
                    ' ImageIndex.
                    If _Node.ImageKey = "" And _Node.ImageIndex < 0 Then
                        If Me.ImageList IsNot Nothing Then
                            If ImageKey IsNot Nothing AndAlso ImageKey <> String.Empty Then
                                _Node.ImageKey = ImageKey
                            Else
                                _Node.ImageIndex = Me.ImageIndex
                            End If
                        End If
                    End If
                End If
                ' Any non-empty key ends here, so the key overrides the root and leaf indices.
                If _Node.ImageKey <> "" Then Exit Sub
                If mCheckDetailColumn <> "" Then
                    If CType(IIf(IsDBNull(_Node.RowInfo(mCheckDetailColumn)), 0, _Node.RowInfo(mCheckDetailColumn)), Boolean) Then
                        If mImageIndexLeaf <> -1 Then
                            _Node.ImageIndex = mImageIndexLeaf
                        Else
                            _Node.ImageIndex = Me.ImageIndex
                        End If
                        Exit Sub
                    End If
                End If
            End If
            ' Top-level nodes take the root image regardless of children.
            If _Node.Parent Is Nothing Then
                If mImageIndexRoot <> -1 Then
                    _Node.ImageIndex = mImageIndexRoot
                Else
                    _Node.ImageIndex = Me.ImageIndex
                End If
            Else
                ' Only a node with no children gets the leaf image. A node with children uses the
                ' control's ImageIndex.
                If _Node.Nodes.Count = 0 Then
                    If mImageIndexLeaf <> -1 Then
                        _Node.ImageIndex = mImageIndexLeaf
                    Else
                        _Node.ImageIndex = Me.ImageIndex
                    End If
                Else
                    _Node.ImageIndex = Me.ImageIndex
                End If
            End If
        Catch ex As Exception
            LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            MsgBox("BitsTreeView.SetImageIndex()" + ControlChars.NewLine + ex.Message)
        End Try
    End Sub
#End Region

#Region "---- Bits Navigate ----"
    Public Sub ExpandNode(ByVal FullNodePath As String)
        Dim i As Int32 = 0
        Dim sTempKey As String = ""
        Dim sSeperator As String = Me.PathSeparator
        Try
            For i = 0 To Nodes.Count - 1
                ' Only the first path segment is matched here, against top-level node text. Equal
                ' length plus equal prefix makes this an exact, case-sensitive match.
                sTempKey = FullNodePath.Split(sSeperator)(0)
                If Nodes(i).Text.Length = sTempKey.Length Then
                    If Nodes(i).Text.Substring(0, sTempKey.Length) = sTempKey Then
                        ' Only the first top-level node with matching text is followed.
                        Me.OpenNodes(Nodes(i), FullNodePath, sSeperator, 1)
                        Exit Sub
                    End If
                End If
            Next
        Catch ex As Exception
            CoreLib.LogHelper.SaveException(ex, "BitsTreeView.ExpandNode()")
            MsgBox("ExpandNode:" + ControlChars.NewLine + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Walks down one path segment per call, expanding and scrolling to each matched node. A node
    ''' is selected only when every segment has matched; otherwise the walk stops at the deepest
    ''' match without selecting.
    ''' </summary>
    Private Sub OpenNodes(ByVal iNode As TreeNode, ByVal nPath As String, ByVal nPathSep As String, ByVal dirIndex As Int32)
        Dim i As Int32 = 0
        Dim MaxIndex As Int32 = 0
        Dim sTempKey As String = ""
        iNode.Expand()
        iNode.EnsureVisible()
        ' Example: "A\B\C" has MaxIndex 2. At node C, dirIndex is 3, so C is selected.
        MaxIndex = nPath.Split(nPathSep).Length - 1
        If MaxIndex >= dirIndex Then
            For i = 0 To dirIndex
                ' Builds the first dirIndex+1 segments with a trailing separator. Example: "A\B\C"
                ' with dirIndex 1 gives "A\B\", which matches the child whose FullPath is "A\B".
                sTempKey = sTempKey + nPath.Split(nPathSep)(i) + nPathSep
                ' DoEvents lets other handlers run mid-walk, including ones that change Nodes
                ' before the loop continues.
                System.Windows.Forms.Application.DoEvents()
            Next
            Try
                For i = 0 To iNode.Nodes.Count - 1
                    If iNode.Nodes(i).FullPath + nPathSep = sTempKey Then
                        OpenNodes(iNode.Nodes(i), nPath, nPathSep, dirIndex + 1)
                        Exit Sub
                    End If
                    System.Windows.Forms.Application.DoEvents()
                Next
            Catch ex As Exception
                LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
                MsgBox("OpenNodes:" + ControlChars.NewLine + ex.Message)
            End Try
        Else
            iNode.TreeView.SelectedNode = iNode
        End If
    End Sub

#End Region

#Region "---- Main Designer ----"
    'This class is used to Design mode. Developer (like you) can work properly on Form.Designer
    Friend Class BitsTreeViewDesigner
        Inherits System.Windows.Forms.Design.ControlDesigner
        Dim verbi As System.ComponentModel.Design.DesignerVerbCollection

        'show the About Bits Form
        Private Sub OnVerbBitsInformazion(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim formChiSono As New CoreLib.AboutForm()
            formChiSono.ShowDialog()
        End Sub 'OnVerbBitsInformations

        ' Add Verb to the smart tag of the control 
        Public Overrides ReadOnly Property Verbs() As System.ComponentModel.Design.DesignerVerbCollection

            Get
                ' The verb collection is built once and reused on later reads.
                If (verbi Is Nothing) Then
                    verbi = New System.ComponentModel.Design.DesignerVerbCollection()

                    ' Add the verb to the collection of verbs
                    verbi.Add(New System.ComponentModel.Design.DesignerVerb("About Bits", New EventHandler(AddressOf OnVerbBitsInformazion)))

                End If
                Return verbi
            End Get
        End Property
    End Class
#End Region
End Class
