' Turns the WinForms ComboBox into an owner-drawn list that shows up to four columns per item,
' read from DataRowView items (TableMapItem), from items with late-bound Col1 to Col4 members
' (BitsComboItem), or from plain objects (NormalItem). Binding through Datasource or Fill first
' runs InitDataIndex, which fills the shared mMappingColumns slots with a source column position
' and pixel width. BitsComboBox_DrawItem then lays the columns out from those slots and
' mColumnNum. The key and leave handlers keep typed text to item prefixes unless AutoFillStyle is
' FreeText, and PressedKey carries each accepted press to OnKeyUp. In FlatXP style, WndProc and
' the mouse and focus handlers paint a flat border and arrow straight onto the window.
Imports System.ComponentModel

''' <summary>
''' # Thêm các ComboboxItem (khai báo BitsComboBoxItem) hoặc DataTable vào ComboboxBit và chạy
''' Ở demo mục [Combobox Bits] chọn 'Combobox- 01'.
''' # Thẻ ở bên dưới là demo chọn ComboboxItem(BitsComboBoxItem) được vào theo dạng chuỗi, bôi đen, gán giá
''' trị selectedvalue vào một label, và chọn backcolor đậm nhạt
''' # Thẻ ở bên phải là demo 1 DataTable được bind vào Combo, và có chọn kiểu FreeText nghĩa là có thể gõ
''' nhập ký tự nằm ngoài ComboItem, event được chọn là keyup (khi Gõ ký tự hoặc xóa ký tự Event này sẽ được
''' goi), và một event khác phân tích sự kiện LostFocus
''' </summary>
''' <remarks></remarks>
Public Class BitsComboBox
    'CBS_OEMCONVERT	0x0080 
    '	Thuộc tính này được đặt để tự động chuyển văn bản được nhập bên trong điều khiển hộp liệt kê từ bộ ký tự ANSI sang bộ ký tự OEM và sau đó trở lại ANSI. Bạn có thể sử dụng thuộc tính này khi bạn có một điều khiển combobox thực hiện DIR với một tham số lọc theo người sử dụng.
    'CBS_SORT	0x0100 
    '	Thuộc tính này được đặt để tự động sắp xếp theo thứ tự alphabetical các chuỗi được thêm vào danh sách. Bạn có thể kiểm tra xem một hộp liệt kê có thuộc tính này bằng cách gọi hàm GetWholong và kiểm tra xem rằng cờ CBS_SORT được đặt.
    '    CBS_DISABLEDNOSCROLL	0x0800 
    '	Hộp liệt kê bờ dọc luôn hiển thị, kể cả khi từ danh sách không đủ lớn để chiếm cả hộp liệt kê dọc. Thuộc tính mặc định là khi từ danh sách là nhỏ, vạch cuộn giảm độ sáng.
    '    CBS_NOINTEGRALHEIGHT	0x0400 
    '	Thuộc tính này cho biết là hộp liệt kê này không được thay đổi để hiển thị chiều cao của từ trên cửa sổ. Bạn có thể chỉ cần sử dụng bơm này nếu bạn không có ý định đưa phòng ở chỉ hiển thị một phần của từng từ hoặc một từ trên nhiều dòng. Mặc định là tất cả các tổ hợp hộp liệt kê thả xuống để bạn không bỏ lỡ bất kỳ phần nào của một từ trên danh sách.
    '   Thuộc tính cũng giúp đáng kể giảm thời gian và lượng bộ nhớ cần thiết để khởi tạo hộp liệt kê.
    '    CBS_AUTOHSCROLL	0x0040 
    '	Thuộc tính này được đặt tự động để cho phép văn bản phía sau dòng hiện tại bên trong hộp chỉnh sửa sẽ tự động chạy đến bên phải khi người dùng nhập vào một ký tự. Bất cứ khi nào người dùng nhập một ký tự ở cuối mép phải của hộp chỉnh sửa, cửa sổ chỉnh sửa cuộn theo chiều ngang bằng cách một ký tự. Người sử dụng sau đó có thể di chuyển trở lại đầu của văn bản bằng cách nhấn phím HOME.
    '    CBS_DROPDOWN	0x0002 
    '	Hộp liệt kê có hộp chỉnh sửa không hiển thị, người sử dụng phải chọn một mục vào hộp liệt kê. thuộc tính này cũng tạo nên một hộp liệt kê xuống. Hộp chỉnh sửa thẻ tương tự như một điều khiển tĩnh trong đó nó tự động cập nhật với mục hiện tại (nếu có) được chọn bên trong các hộp thả xuống.
    '    CBS_DROPDOWNLIST	0x0003 
    'Tương tự như CBS_DROPDOWN ngoại trừ các hộp chỉnh sửa tĩnh, hiển thị không phải là một hộp chỉnh sửa.
    '    CBS_UPPERCASE	0x2000 
    '	Thuộc tính này được đặt để tự động chuyển đổi văn bản được nhập bên trong hộp chỉnh sửa thành chữ in hoa.
    '   CBS_LOWERCASE	0x4000 
    '	Thuộc tính này được đặt để tự động chuyển đổi văn bản được nhập bên trong hộp chỉnh sửa thành chữ in thường.
    Private Const CBS_UPPERCASE As Integer = 8192
    ''' <summary>
    ''' CreateParams ORs one of these two native combo style flags into the window style when
    ''' CharacterCasing is Lower or Upper, so the native edit part converts typed letters by itself.
    ''' Because they are window style bits, they only take effect when the handle is created, which
    ''' is why the CharacterCasing setter recreates the handle.
    ''' </summary>
    Private Const CBS_LOWERCASE As Integer = 16384
    ''' <summary>
    ''' Holds one slot per shown column, giving the source column position, the mapping name parsed
    ''' from DataColumns and the pixel width that DrawItem uses. The upper bound of 4 gives five
    ''' slots. InitDataIndex can cut the array down to a narrow table's column count and grows it
    ''' back to five on its next call. DrawItem indexes slots 0 to ColumnNum - 1, so at least that
    ''' many slots must exist whenever items are drawn.
    ''' </summary>
    Private mMappingColumns(4) As stDataColumn
    ''' <summary>
    ''' DataIndex is the column position read from each DataRowView, MappingName is a column name or
    ''' a position written as text, and Width is in pixels. A Width of 0 makes InitDataIndex measure
    ''' the column from sample rows, and a width still at 0 makes DrawItem skip that column.
    ''' </summary>
    Private Structure stDataColumn
        Dim DataIndex As Integer
        Dim MappingName As String
        Dim Width As Integer
    End Structure
    ''' <summary>
    ''' Set in OnKeyPress when the typed key is accepted (FreeText, Enter, a backspace over the
    ''' whole selected text, or a prefix match), then read and reset in OnKeyUp. OnKeyUp
    ''' autocompletes only while this is True, so rejected keys never trigger completion.
    ''' </summary>
    Private PressedKey As Boolean = False ' Gỏ phím
    ''' <summary>
    ''' Holds the border colour last drawn by the mouse and focus handlers. The mouse-leave case in
    ''' WndProc compares it with mHighlightBorderColor to decide whether a highlighted border must
    ''' be painted back to normal. OnCreateControl starts it at the normal colour.
    ''' </summary>
    Private currentColor As Color
    ''' <summary>
    ''' Width in pixels of the arrow box that ArrowBoxPosition returns. The painters widen their
    ''' fills by VerticalScrollBarWidth minus this value, so the flat fill also covers the rest of
    ''' the native button area to the left of the box.
    ''' </summary>
    Private arrowWidth As Integer = 12
    ''' <summary>
    ''' When True, DrawArrow uses an offset of 2 instead of 1, which makes the triangle one pixel
    ''' wider on each side and one pixel taller.
    ''' </summary>
    Private bUsingLargeFont As Boolean = False
    ''' <summary>
    ''' These are the fill colours of the arrow triangle: DrawArrow uses arrowDisableColor when its
    ''' Disable argument is True and arrowColor otherwise.
    ''' </summary>
    Private arrowColor As Color = Color.Black
    Private arrowDisableColor As Color = Color.LightGray
    ''' <summary>
    ''' DrawHighlightedArrow reads this value, and Color.Empty there falls back to the control's
    ''' BackColor.
    ''' </summary>
    Private customBorderColor As Color = Color.Empty
    Private borderColorDefault As Color = System.Drawing.SystemColors.Highlight
    Private dropDownArrowAreaNormalColor As Color = SystemColors.Control
    Private dropDownArrowAreaHotColor As Color = Color.Black
    Private dropDownArrowAreaPressedColor As Color = Color.Black
    ''' <summary>
    ''' Records which arrow look was painted last: DrawHighlightedArrow sets it to True and
    ''' DrawNormalArrow sets it to False. OnMouseEnter, OnGotFocus and the mouse-move case paint the
    ''' highlight only while it is False, and OnMouseLeave and OnLostFocus paint the normal look
    ''' only while it is True, so repeated events do not repaint. Because it starts as True, the
    ''' first highlight waits until a normal-look paint from WndProc has cleared it.
    ''' </summary>
    Private Highlighted As Boolean = True
    ''' <summary>
    ''' In table mode this is the column position that the closed combo shows. InitDataIndex sets it
    ''' to the DisplayMember's column, to 0 when that name is not in the table, and to -1 for
    ''' sources that are not tables. With -1, DrawItem uses slot 0's DataIndex instead.
    ''' </summary>
    Private mDisplayMIndex As Integer = 0
    Private MouseOver As Boolean = False

    ''' <summary>
    ''' Remembers the DropDownStyle that was in force when LockItem was turned on, because locking
    ''' forces DropDownList. Unlocking restores this value.
    ''' </summary>
    Private mCurrentDropDownStyle As ComboBoxStyle = ComboBoxStyle.DropDown

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private mIsBusy As Boolean = False
    <Category("Bits Propeties"), Description("True/Fale: Đánh dấu trạng thái bận khi đang xử lý 1 tiến trình")> _
    Public Property IsBusy() As Boolean
        Get
            Return mIsBusy
        End Get
        Set(ByVal value As Boolean)
            mIsBusy = value
        End Set
    End Property
    Private mLockItem As Boolean = False
    <Category("Bits Propeties"), Description("Khóa không cho chọn Item nếu giá trị = True")> _
    Public Property LockItem() As Boolean
        Get
            Return mLockItem
        End Get
        Set(ByVal value As Boolean)
            If mLockItem <> value Then
                ' The index is captured before OnLockItemChanged switches DropDownStyle, because
                ' recreating the native combo for a new style can move the selection. The check
                ' below puts the old index back if it changed.
                Dim oldSelectedIndex As Integer = Me.SelectedIndex
                If value = True Then ' Lock
                    ' The style is saved only when locking, so unlocking restores the style from
                    ' before the lock and never the forced DropDownList.
                    mCurrentDropDownStyle = DropDownStyle
                End If
                ' The field must change before OnLockItemChanged runs, because that method reads
                ' LockItem to choose between the lock and the unlock path.
                mLockItem = value
                ' Thực hiện Lock hoặc Enable
                OnLockItemChanged()
                If oldSelectedIndex <> Me.SelectedIndex Then
                    Me.SelectedIndex = oldSelectedIndex
                End If
                ' Repaints so that WndProc's paint case redraws the flat border in the enabled or
                ' disabled state.
                Me.Invalidate()
            End If
        End Set
    End Property


#Region "Searching"
    <Category("Bits Propeties"), Description("Thông tin về ComboBoxItem được chọn (SelectedItem). Thuộc tính này chỉ sử dụng ở chế độ TableMapItem")> _
    Public Property SelectedInfo() As DataRow
        Get
            Try
                ' In table mode every item is a DataRowView, so the getter returns the DataRow
                ' behind the selection. Other modes, or no selection, return Nothing. If the cast
                ' fails, the error is logged, shown in a message box, and Nothing is returned.
                If mLoadingType = enmDataSourceType.TableMapItem Then
                    If Me.SelectedItem IsNot Nothing Then
                        Return CType(Me.SelectedItem, DataRowView).Row
                    Else
                        Return Nothing
                    End If
                Else
                    Return Nothing
                End If

            Catch ex As Exception
                LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
                MsgBox("Không phải kiểu BitsComboItem" & vbCrLf & ex.Message)
                Return Nothing
            End Try
        End Get
        Set(value As DataRow)
            If mLoadingType = enmDataSourceType.TableMapItem Then
                If Me.SelectedItem IsNot Nothing Then
                    ' Setting copies the given row's ItemArray into the selected bound row, so the
                    ' data changes but the selection does not. Outside table mode, or with nothing
                    ' selected, the value is ignored. This setter has no handler, so any exception
                    ' from ItemArray reaches the caller.
                    CType(Me.SelectedItem, DataRowView).Row.ItemArray = value.ItemArray
                End If
            End If
        End Set
    End Property
    <Category("Bits Propeties"), Description("BitsComboItem được chọn (SelectedItem), Thuộc tính này chỉ dùng khi sử dụng DataSource chứa BitsComboItem")> _
    Public Property SelectedBits() As BitsComboItem
        Get
            Try
                Dim Thisitem As BitsComboItem
                If mLoadingType = enmDataSourceType.TableMapItem Then
                    If Me.SelectedItem IsNot Nothing Then
                        ' In table mode a new BitsComboItem is built on every read, from the
                        ' item's display text with the other three arguments empty, and the
                        ' DataRow is attached as RowInfo. The returned object is not in Items, but
                        ' its RowInfo is the live bound row.
                        Thisitem = New BitsComboItem(Me.GetItemText(Me.SelectedItem), "", "", "")

                        Thisitem.RowInfo = CType(Me.SelectedItem, System.Data.DataRowView).Row
                    Else
                        Return Nothing
                    End If
                Else
                    ' In the other modes the selected item is cast directly. No selection gives
                    ' Nothing, and an item of another type goes to the handler, which logs it,
                    ' shows a message box and returns Nothing.
                    Thisitem = CType(Me.SelectedItem, BitsComboItem)
                End If
                Return Thisitem
            Catch ex As Exception
                LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
                MsgBox("Không phải kiểu BitsComboItem" & vbCrLf & ex.Message)
                Return Nothing
            End Try
        End Get
        Set(value As BitsComboItem)
            ' SelectedItem selects only an object that Items holds or that compares equal to one
            ' of its items. In table mode a BitsComboItem is never one of the items.
            Me.SelectedItem = value
        End Set
    End Property
#End Region

#Region "Search Item"

    ''' <summary>
    ''' ItemText, this field's default, limits typing to prefixes of item text and clears
    ''' non-matching text on leave. FreeText accepts any key and still autocompletes when the text
    ''' prefixes an item, and OnLeave keeps its non-matching text.
    ''' </summary>
    Private mAutoFillStyle As enmAutoFillStyle = enmAutoFillStyle.ItemText
    ''' <summary>
    ''' Kiểu tự động gợi ý dữ liệu
    ''' </summary>
    ''' <remarks></remarks>
    <Category("Bits Propeties"), Description("Sử dụng ở chế độ DropDown, FreeText: Cho phép gõ ký tự tự do / ItemText: Chỉ nhận các ký tự có trong ComboItem")> _
    Public Property AutoFillStyle() As enmAutoFillStyle
        Get
            Return mAutoFillStyle
        End Get
        Set(ByVal value As enmAutoFillStyle)
            mAutoFillStyle = value
            ' Refresh makes the property grid read this control's properties again, so designer
            ' filtering reflects the new value.
            TypeDescriptor.Refresh(Me)
        End Set
    End Property

    Private mManagingFastMouseMoving As Boolean = True
    ''' <summary>
    ''' Có quản lý quá trình di chuyển nhanh quá Combo (FastMoveOver) trong trường hợp HightLight hay không
    ''' </summary>
    ''' <remarks></remarks>
    <Category("Bits Propeties"), Description("Đặt thuộc tính = 'True' để Hệ thống quản lý quá trình di chuyển Mouse nhanh qua Combo(FastMouseOver) trong trường hợp Highlighted")> _
     Public Property ManagingFastMouseMoving() As Boolean
        Get
            Return mManagingFastMouseMoving
        End Get
        Set(ByVal value As Boolean)
            mManagingFastMouseMoving = value
            ' Refresh makes the designer run PreFilterProperties again, and that method reads this
            ' value to make ManagingFastMouseMovingInterval editable or read-only.
            TypeDescriptor.Refresh(Me)
        End Set
    End Property
    ''' <summary>
    ''' Time in milliseconds. PreFilterProperties makes it read-only in the designer while
    ''' ManagingFastMouseMoving is False.
    ''' </summary>
    Private mManagingFastMouseMovingInterval As Integer = 30
    ''' <summary>
    ''' Quản lý quá trình Mouse chuyển nhanh qua Combo 1 khoảng thời gian (tham số Interval) thì mới thực hiện
    ''' </summary>
    ''' <remarks></remarks>
    <Category("Bits Propeties"), Description("Định lượng thời gian (milisecond) để xử lý Fast Mouve Moving")> _
     Public Property ManagingFastMouseMovingInterval() As Integer
        Get
            Return mManagingFastMouseMovingInterval
        End Get
        Set(ByVal value As Integer)
            mManagingFastMouseMovingInterval = value
        End Set
    End Property
#End Region


#Region "Dropdown Conrols Propeties"
    Private mNormalBorderColor As Color = Color.Black
    <Category("Bits Propeties"), Description("Màu viền khi không có hiệu ứng (Border is not Highlighted)")> _
     Public Property NormalBorderColor() As Color
        Get
            Return mNormalBorderColor
        End Get
        Set(ByVal value As Color)
            mNormalBorderColor = value
            ' Invalidate queues a paint. WndProc's paint case then draws the border in this colour
            ' whenever the pointer is outside the control and the control has no focus.
            Me.Invalidate()
        End Set
    End Property
    Private mDropDownForeColor As Color = Color.Black
    ''' <summary>
    ''' Màu chữ của Item hiện tại (SelectedItem) khi Combobox thả xuống
    ''' </summary>
    ''' <remarks></remarks>
    <Category("Bits Propeties"), Description("Màu chữ của Item hiện tại(SelectedItem) khi Combo thả xuống")> _
     Public Property DropDownForeColor() As Color
        Get
            ' DrawItem reads this on every call, so a change appears the next time the open list
            ' paints. Choosing FlatXP in BorderStyle resets it to black.
            Return mDropDownForeColor
        End Get
        Set(ByVal value As Color)
            mDropDownForeColor = value
        End Set
    End Property
    ''' <summary>
    ''' This is the fill behind the selected row and behind each later column of that row in the
    ''' open list. DrawHighlightedArrow also uses it for the arrow area while the list is closed.
    ''' Choosing FlatXP writes this same default back.
    ''' </summary>
    Private mDropDownBackColor As Color = Color.FromArgb(193, 210, 238)
    <Category("Bits Propeties"), Description("Màu nền của Item hiện tại(SelectedItem) khi Combo thả xuống")> _
     Public Property DropDownBackColor() As Color
        Get
            Return mDropDownBackColor
        End Get
        Set(ByVal value As Color)
            mDropDownBackColor = value
        End Set
    End Property

    ''' <summary>
    ''' This colour is used only while the list is open: DrawHighlightedArrow fills the arrow area
    ''' with it inside a frame in the highlight colour.
    ''' </summary>
    Private mDropDownArrowBackColor As Color = Color.FromArgb(136, 169, 223)
    <Category("Bits Propeties"), Description("Màu nền của nút mũi tên (DropDownArrow) khi Combo thả xuống")> _
     Public Property DropDownArrowBackColor() As Color
        Get
            Return mDropDownArrowBackColor
        End Get
        Set(ByVal value As Color)
            mDropDownArrowBackColor = value
        End Set
    End Property
#End Region

#Region "Bind, Map data"
    ''' <summary>
    ''' Builds the column layout for a source before it is bound. It parses DataColumns into
    ''' mMappingColumns, resolves each mapping to a column position, measures missing widths from
    ''' sample rows, sets DisplayMember when it is empty, and then matches the total column width to
    ''' DropDownWidth. Both callers ignore the Boolean result. An exception is logged and swallowed,
    ''' which can leave the slots partly updated.
    ''' </summary>
    Private Function InitDataIndex(ByVal dtDataSource As Object) As Boolean
        Try
            ' An earlier call on a narrow table can leave the array shorter than five slots. ReDim
            ' Preserve grows it back to five and keeps the existing slots.
            If mMappingColumns.Length < 5 Then
                ReDim Preserve mMappingColumns(4)
            End If
            'Khởi tạo DataIndex đầu tiên (IndexColumn)
            If mDataColumns IsNot Nothing Then
                If mDataColumns.Length > 0 Then
                    ' Each entry has the form "Name;Width". For example, "CustomerName;150" gives
                    ' MappingName CustomerName and Width 150, while "Code" alone or "Code;abc"
                    ' gives Width 0, which is measured later. A Nothing entry maps to its own
                    ' position written as text.
                    For ii As Integer = 0 To mDataColumns.Length - 1
                        If mDataColumns(ii) IsNot Nothing Then
                            'Phân tích Item xem item nào (Name;với) format tên; kích thước tương ứng =Name
                            Dim arrCol() As String = mDataColumns(ii).Split(";"c)
                            mMappingColumns(ii).DataIndex = ii
                            'Khởi tạo Thuộc tính MappingName và Width của Structure StDataColumn
                            If arrCol.Length >= 2 Then
                                mMappingColumns(ii).MappingName = arrCol(0)
                                If IsNumeric(arrCol(1)) Then
                                    mMappingColumns(ii).Width = CInt(arrCol(1))
                                Else
                                    mMappingColumns(ii).Width = 0
                                End If
                            ElseIf arrCol.Length >= 1 Then
                                mMappingColumns(ii).MappingName = arrCol(0)
                                mMappingColumns(ii).Width = 0
                            Else 'Nếu không có thuộc tính MappingName thì gán = Position (index)
                                mMappingColumns(ii).MappingName = CStr(ii)
                                mMappingColumns(ii).Width = 0
                            End If
                        Else
                            mMappingColumns(ii).MappingName = CStr(ii)
                            mMappingColumns(ii).Width = 0
                        End If
                    Next
                    ' The column count follows the number of DataColumns entries here, which
                    ' replaces any ColumnNum that was set earlier.
                    mColumnNum = mDataColumns.Length
                Else
                    mColumnNum = 1
                End If
            Else
                mColumnNum = 1
            End If
            'Nếu chọn kiểu hiển thị hai cột giá trị thì ta sẽ xét trước hiển thị là cột đầu tiên
            'nhưng nếu xét valuemember ta lại chọn cột thứ 2 thì giá trị hiển thị sẽ sai
            '-> Đơn giản nhất là nếu ta không chọn kiểu 2-3 cột hiển thị nghĩa là chỉ 1 cột hiển thị
            'và DisplayMember phải được đưa vào như thế mới khớp giữa giá trị hiển thị và DisplayMember
            'nhưng nếu chọn 2-3 cột thì DisplayMember xác đinh lấy giá trị column đó để từ đó tìm ra index ta sẽ
            'dùng (Mặc định qui định cột hiển thị sẽ là cột 1 (index=0))_
            'giữ nguyên giá trị khai báo DisplayMember nếu có gán trước đó để tí so sánh với index đại diện trong mảng ColumnIndex
            If mColumnNum = 1 Then
                ' With a single column, the slot width starts at DropDownWidth minus 20, so it is
                ' not measured from the data. The mapping is DisplayMember when that is set and
                ' position 0 otherwise. For example, a DropDownWidth of 200 gives Width 180, and
                ' the sizing step at the end adds 180 + 20 = 200, which leaves both unchanged.
                mMappingColumns(0).DataIndex = 0
                mMappingColumns(0).Width = Me.DropDownWidth - 20
                mDisplayMIndex = 0

                If Me.DisplayMember <> "" Then  'nếu đã gán nghĩa là lấy cột đó
                    mMappingColumns(0).MappingName = Me.DisplayMember
                Else                            'nếu chưa gán thì lấy vị trí cột đầu tiên
                    mMappingColumns(0).MappingName = CStr(0)
                End If
            End If
            ' Any slot that is still unnamed, including slots beyond the configured columns, maps
            ' to its own position, so slot 3 becomes "3". The numeric branches below read that
            ' text back as column 3.
            For idx As Integer = 0 To mMappingColumns.Length - 1
                If mMappingColumns(idx).MappingName Is Nothing OrElse mMappingColumns(idx).MappingName = "" Then
                    mMappingColumns(idx).DataIndex = idx
                    mMappingColumns(idx).MappingName = CStr(idx)
                End If
            Next
            Dim widthCaculate As Integer
            If dtDataSource IsNot Nothing Then

                '----Datasource là DataTable----
                Dim sourceTable As DataTable
                ' Only DataTable and DataView sources are measured. A DataView contributes its
                ' underlying Table, so the column lookup and the sample rows come from the whole
                ' table and ignore the view's filter and sort.
                If TypeOf dtDataSource Is DataTable Then
                    sourceTable = CType(dtDataSource, DataTable)
                ElseIf TypeOf dtDataSource Is DataView Then
                    sourceTable = dtDataSource.Table
                Else
                    sourceTable = Nothing
                End If

                If sourceTable IsNot Nothing Then
                    ' The slot array is cut down to the table's column count, so a 3-column table
                    ' leaves slots 0 to 2. The next mapping restores the full array.
                    If sourceTable.Columns.Count < mMappingColumns.Length Then
                        ReDim Preserve mMappingColumns(sourceTable.Columns.Count - 1)
                        ' ColumnNum is capped as well, so asking for four columns over a
                        ' two-column table shows two.
                        If mColumnNum > sourceTable.Columns.Count Then mColumnNum = sourceTable.Columns.Count
                    End If

                    Dim index As Integer
                    For jj As Integer = 0 To mColumnNum - 1

                        ' A numeric mapping is read as a column position through Val, and a name
                        ' is looked up with IndexOf. A name that is not in the table returns -1,
                        ' and the code below then uses column 0.
                        If IsNumeric(mMappingColumns(jj).MappingName) Then
                            index = CInt(Val(mMappingColumns(jj).MappingName))
                        Else
                            index = sourceTable.Columns.IndexOf(mMappingColumns(jj).MappingName)
                        End If
                        If index >= 0 Then
                            mMappingColumns(jj).DataIndex = index
                        Else
                            mMappingColumns(jj).DataIndex = 0
                        End If
                        If mMappingColumns(jj).Width = 0 Then

                            ' A zero width is measured from the longest text among the first 21
                            ' rows (indices 0 to 20), at 8 pixels per character plus 20. For
                            ' example, a longest value of 12 characters gives 12 * 8 + 20 = 116
                            ' pixels, and a table with no rows gives 20.
                            Dim maxLenth As Integer = 0
                            For _indexSample As Integer = 0 To sourceTable.Rows.Count - 1
                                If _indexSample > 20 Then Exit For
                                If maxLenth < sourceTable.Rows(_indexSample).Item(mMappingColumns(jj).DataIndex).ToString.Length Then
                                    maxLenth = sourceTable.Rows(_indexSample).Item(mMappingColumns(jj).DataIndex).ToString.Length
                                End If
                            Next
                            mMappingColumns(jj).Width = maxLenth * 8 + 20
                        End If
                    Next

                    ' An empty DisplayMember becomes the first column's name and leaves
                    ' mDisplayMIndex as it was set above. A DisplayMember that is already set is
                    ' located by name, and a name that is not in the table gives column 0.
                    If Me.DisplayMember = "" Then ' Nếu chưa gán text thì ta mặc định lấy DisplayMember
                        Me.DisplayMember = sourceTable.Columns(0).ColumnName
                    Else
                        mDisplayMIndex = sourceTable.Columns.IndexOf(Me.DisplayMember)
                        If mDisplayMIndex < 0 Then
                            mDisplayMIndex = 0
                        End If
                    End If
                Else
                    ' Sources that are not tables need numeric mappings, and a non-numeric mapping
                    ' falls back to its slot position. Setting mDisplayMIndex to -1 makes DrawItem
                    ' use slot 0. DisplayMember defaults to "Text", the member that the list then
                    ' reads from each item for display.
                    For jj As Integer = 0 To mMappingColumns.Length - 1
                        If IsNumeric(mMappingColumns(jj).MappingName) Then
                            mMappingColumns(jj).DataIndex = CInt(mMappingColumns(jj).MappingName)
                        Else  'Gán MappingColumnsName = Index (position)
                            mMappingColumns(jj).DataIndex = jj
                        End If
                    Next
                    mDisplayMIndex = -1
                    If Me.DisplayMember = "" Then
                        Me.DisplayMember = "Text"
                    End If
                End If

            Else
                ' A Nothing source takes the same path as a source that is not a table, which
                ' fixes the positions and defaults DisplayMember to "Text".
                For jj As Integer = 0 To mMappingColumns.Length - 1
                    If IsNumeric(mMappingColumns(jj).MappingName) Then
                        mMappingColumns(jj).DataIndex = CInt(mMappingColumns(jj).MappingName)
                    Else  'Gán MappingColumnsName = Index (position)
                        mMappingColumns(jj).DataIndex = jj
                    End If
                Next
                mDisplayMIndex = -1
                If Me.DisplayMember = "" Then
                    Me.DisplayMember = "Text"
                End If
            End If
            ' The last shown column absorbs any slack. When the column widths plus 20 exceed
            ' DropDownWidth, the list is widened; otherwise the last column grows by the
            ' difference. For example, two columns of 116 and 60 with a DropDownWidth of 250 give
            ' 116 + 60 + 20 = 196, so column 1 becomes 60 + 54 = 114.
            Select Case ColumnNum
                Case 1
                    widthCaculate = mMappingColumns(0).Width + 20
                    If Me.DropDownWidth < widthCaculate Then
                        Me.DropDownWidth = widthCaculate
                    Else
                        mMappingColumns(0).Width = mMappingColumns(0).Width + (Me.DropDownWidth - widthCaculate)
                    End If
                Case 2
                    widthCaculate = mMappingColumns(0).Width + mMappingColumns(1).Width + 20
                    If Me.DropDownWidth < widthCaculate Then
                        Me.DropDownWidth = widthCaculate
                    Else
                        mMappingColumns(1).Width = mMappingColumns(1).Width + (Me.DropDownWidth - widthCaculate)
                    End If
                Case 3
                    widthCaculate = mMappingColumns(0).Width + mMappingColumns(1).Width + mMappingColumns(2).Width + 20
                    If Me.DropDownWidth < widthCaculate Then
                        Me.DropDownWidth = widthCaculate
                    Else
                        mMappingColumns(2).Width = mMappingColumns(2).Width + (Me.DropDownWidth - widthCaculate)
                    End If
                Case 4
                    widthCaculate = mMappingColumns(0).Width + mMappingColumns(1).Width + mMappingColumns(2).Width + mMappingColumns(3).Width + 20
                    If Me.DropDownWidth < widthCaculate Then
                        Me.DropDownWidth = widthCaculate
                    Else
                        mMappingColumns(3).Width = mMappingColumns(3).Width + (Me.DropDownWidth - widthCaculate)
                    End If
            End Select
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Function

    ''' <summary>
    ''' Column specs, given as "Name;Width" strings or as position strings for item sources. Only
    ''' InitDataIndex reads them, so a change takes effect at the next Datasource or Fill call and
    ''' not at the Invalidate below.
    ''' </summary>
    Private mDataColumns() As String
    ''' <summary>
    ''' Thiết lập các cột hiển thị khi Combo thả xuống
    ''' </summary>
    ''' <remarks></remarks>
    <Category("Bits Propeties"), Description("Tên và độ rộng (Phân cách bởi dấu ;) của các cột dữ liệu trên DataSource khi Combo thả xuống/Nếu là BitsComboItem thì nhập Index các cột(Index nhỏ nhất=0)")> _
    Public Property DataColumns() As String()
        Get
            Return mDataColumns
        End Get
        Set(ByVal value As String())
            If value Is Nothing Then
                mDataColumns = Nothing
                mColumnNum = 1 'Default
            Else
                ' More than four entries shows a message box and keeps the first four. For
                ' example, six entries keep entries 0 to 3 and set ColumnNum to 4. ReDim Preserve
                ' copies into a new array, so the caller's array keeps all six.
                If value.Length > 4 Then
                    MsgBox("Số cột tối đa là 4")
                    mColumnNum = 4
                    mDataColumns = value
                    ReDim Preserve mDataColumns(3)
                Else
                    mDataColumns = value
                    ' An empty array counts as a single column, the same as Nothing.
                    If value.Length >= 1 Then
                        mColumnNum = value.Length
                    Else
                        mColumnNum = 1 'Default
                    End If
                End If
            End If
            Me.Invalidate()
        End Set
    End Property

    'Thuộc tính này là DataSource của combo
    'Chú thích: khi gán datasource vào combo, combo bắt buộc phải gán trước DisplayMember;
    'Việc gán sẽ được thực hiện ở đây, trong thủ tục property
    Private mColumnNum As Integer = 1
    ''' <summary>
    ''' Bao nhiêu cột được hiển thị khi combo thả xuống
    ''' </summary>
    ''' <remarks></remarks>
    <Category("Bits Propeties"), Description("Số cột hiển thị khi Combo thả xuống (max = 4)")> _
    Public Property ColumnNum() As Integer
        Get
            Return mColumnNum
        End Get
        Set(ByVal value As Integer)
            ' The value is clamped to the range 1 to 4 and then, when DataColumns is set, to its
            ' entry count. For example, 6 with three entries gives 3, and an empty DataColumns
            ' array caps the value at 0.
            If value > 4 Then
                value = 4
            ElseIf value < 1 Then
                value = 1
            End If
            If mDataColumns IsNot Nothing Then
                If value > mDataColumns.Length Then value = mDataColumns.Length
            End If
            ' Setting this after binding changes which slots DrawItem reads but not their widths,
            ' which InitDataIndex computed for the earlier count.
            mColumnNum = value
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' (EX: BitsComboBox1;Datasource = Table)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Datasource() As Object

        Get
            ' Visual Basic names ignore case, so this property hides the inherited DataSource, and
            ' every Me.DataSource or DataSource in this class calls it. Only MyBase reaches the
            ' inherited binding.
            Return MyBase.DataSource
        End Get
        Set(ByVal value As Object)
            ' BeginUpdate stops the list from repainting while InitDataIndex may change
            ' DropDownWidth and DisplayMember and the binding loads its items. Finally makes sure
            ' EndUpdate runs even when binding throws.
            BeginUpdate()
            Try
                If value IsNot Nothing Then
                    'bắt buộc phải đi trước để gán DisplayMemer và ValueMember
                    'Chú thích: Khi lưu trữ Item vào DataSource
                    'chú ý bắt buộc ta phải nhập đầy đủ dữ liệu, ví dụ dòng 1 có 5 cột dữ liệu, dòng duối là 4 cột, ta cũng
                    'phải insert 1 "" vào ở trường thiếu thì khi save nó mới đẩy row khác lên được.
                    InitDataIndex(value)
                End If

                ' Assigning Nothing skips InitDataIndex and clears the binding, so mMappingColumns
                ' keeps whatever the previous source set.
                MyBase.DataSource = value
            Finally
                EndUpdate()
            End Try
        End Set
    End Property

    Private mGridLineVertical As Boolean = False
    ''' <summary>
    ''' Có hiển thị đường phân cách dọc khi thả ComboBox hay không
    ''' </summary>
    ''' <remarks></remarks>
    <Category("Bits Propeties"), Description("Hiện đường kẻ phân cách các cột khi Combo thả xuống")> _
     Public Property GridLineVertical() As Boolean
        Get
            ' DrawItem reads this when it draws each row of the open list. The lines are drawn
            ' only between columns whose width is above 0.
            Return mGridLineVertical
        End Get
        Set(ByVal value As Boolean)
            mGridLineVertical = value
        End Set
    End Property

    ''' <summary>
    ''' When this is True, each row gets a line along its last pixel, and in FlatXP the frame around
    ''' the selected row is drawn one pixel shorter so that this line stays visible.
    ''' </summary>
    Private mGridLineHorizontal As Boolean = False
    ''' <summary>
    ''' Có hiện thị ký tự ngang giữa các item của Combobox hay không? (Giống như lưới các dòng của Grid)
    ''' </summary>
    ''' <remarks></remarks>
    <Category("Bits Propeties"), Description("Hiện đường kẻ ngang phân các các Item khi Combo thả xuống")> _
    Public Property GridLineHorizontal() As Boolean
        Get
            Return mGridLineHorizontal
        End Get
        Set(ByVal value As Boolean)
            mGridLineHorizontal = value
        End Set
    End Property
    Private mGridLineColor As Color = Color.LightGray
    <Category("Bits Propeties"), Description("Màu của đường kẻ (GridLine Color)")> _
     Public Property GridLineColor() As Color
        Get
            Return mGridLineColor
        End Get
        Set(ByVal value As Color)
            mGridLineColor = value
        End Set
    End Property
    Private mCharacterCasing As CharacterCasing = Windows.Forms.CharacterCasing.Normal
    <Category("Bits Propeties"), Description("Kiểu CharacterCase: Normal, UpperCase, LowerCase")> _
    Public Overloads Property CharacterCasing() As CharacterCasing
        Get
            Return mCharacterCasing
        End Get
        Set(ByVal value As CharacterCasing)
            If Not mCharacterCasing = value Then
                mCharacterCasing = value
                ' RecreateHandle is needed because the casing is applied through window style bits
                ' in CreateParams, and those are read only when the native window is created.
                Me.RecreateHandle()
            End If
        End Set
    End Property
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            ' Starts from the base parameters and adds at most one casing flag; Normal adds
            ' nothing.
            Dim cp As CreateParams = MyBase.CreateParams
            If mCharacterCasing = Windows.Forms.CharacterCasing.Lower Then
                cp.Style = cp.Style Or CBS_LOWERCASE
            ElseIf mCharacterCasing = Windows.Forms.CharacterCasing.Upper Then
                cp.Style = cp.Style Or CBS_UPPERCASE
            End If
            Return cp
        End Get
    End Property

    ''' <summary>
    ''' FlatXP is the default for controls created in code, while the designer's
    ''' OnSetComponentDefaults switches controls placed in the designer to Fixed3D.
    ''' </summary>
    Private mBorderStyle As enmBorderStyle = enmBorderStyle.FlatXP
    <Category("Bits Propeties"), Description("Kiểu Border: Là FlatXP hay kiểu thường")> _
    Public Shadows Property BorderStyle() As enmBorderStyle
        Get
            Return mBorderStyle
        End Get
        Set(ByVal value As enmBorderStyle)
            mBorderStyle = value
            ' Choosing FlatXP resets the highlight colour, mouse highlighting and the three
            ' drop-down colours to the flat defaults, which overwrites custom values. Choosing
            ' Fixed3D leaves these values as they are, but every custom border and arrow painter
            ' checks for FlatXP, so none of them draws.
            If value = enmBorderStyle.FlatXP Then
                HighlightBorderColor = Color.Blue
                HighlightBorderOnMouseEvents = True
                DropDownBackColor = Color.FromArgb(193, 210, 238)
                DropDownArrowBackColor = Color.FromArgb(136, 169, 223)
                DropDownForeColor = Color.Black
            End If

            Me.Invalidate()
            ' Refresh makes the designer run PreFilterProperties again, which marks the four
            ' flat-look properties read-only for Fixed3D and editable for FlatXP.
            TypeDescriptor.Refresh(Me)
        End Set
    End Property

    ''' <summary>
    ''' Decides how every member reads items. TableMapItem expects DataRowView items, BitsComboItem
    ''' expects items with late-bound Col1 to Col4 and Text members, and NormalItem shows any object
    ''' through ToString. It must match what is bound, because DrawItem and the Selected properties
    ''' cast items according to it.
    ''' </summary>
    Private mLoadingType As enmDataSourceType = enmDataSourceType.TableMapItem
    <Category("Bits Propeties"), Description("Kiểu DataSource: Là mảng ComboboxItem hay TableMapItem")> _
    Public Property LoadingType() As enmDataSourceType
        Get
            Return mLoadingType
        End Get
        Set(ByVal value As enmDataSourceType)
            mLoadingType = value
            TypeDescriptor.Refresh(Me)
        End Set
    End Property

    ''' <summary>
    ''' Used for the border and the arrow frame whenever the highlighted look is drawn, and for the
    ''' frame around the selected row in FlatXP. WndProc's mouse-leave case also compares
    ''' currentColor with this value.
    ''' </summary>
    Private mHighlightBorderColor As Color = Color.Blue
    ''' <summary>
    ''' Màu viền của Combo
    ''' </summary>
    ''' <remarks></remarks>
    <Category("Bits Propeties"), Description("Màu viền của Combo khi Combo nhận focused hoặc Mouse chuyển qua (MouseOver)")> _
     Public Property HighlightBorderColor() As Color
        Get
            Return mHighlightBorderColor
        End Get
        Set(ByVal value As Color)
            mHighlightBorderColor = value
        End Set
    End Property

    ''' <summary>
    ''' Off by default for controls created in code, and choosing FlatXP turns it on. While it is
    ''' off, WndProc always paints the normal look and the mouse and focus handlers draw nothing.
    ''' </summary>
    Private mHighlightBorderOnMouseEvents As Boolean = False
    ''' <summary>
    ''' Nếu là true thì khi MouseOver hoặc Focused thì Border sẽ bắt màu HighlightBorderColor
    ''' </summary>
    ''' <remarks></remarks>
    <Category("Bits Propeties"), Description("Nếu = True thì khi 'Focus' (GotFocus and MouseEnter) màu viền sẽ thay đổi (highlight)")> _
   Public Property HighlightBorderOnMouseEvents() As Boolean
        Get
            Return mHighlightBorderOnMouseEvents
        End Get
        Set(ByVal value As Boolean)
            mHighlightBorderOnMouseEvents = value
            TypeDescriptor.Refresh(Me)
        End Set
    End Property

    Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            If Not mLockItem Then
                If DropDownStyle <> ComboBoxStyle.DropDownList Then
                    ' In editable styles with ItemText filling, Delete and Backspace are marked
                    ' handled unless the whole text is selected. With the whole text selected, the
                    ' selection is cleared and the key is still marked handled. For example, text
                    ' "Hanoi" with only the autocompleted "noi" selected gives lengths 5 and 3, so
                    ' the key is blocked.
                    If mAutoFillStyle = enmAutoFillStyle.ItemText AndAlso (e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back) Then
                        If Me.Text.Length <> Me.SelectedText.Length Then
                            e.Handled = True
                        Else
                            While Me.SelectedIndex <> -1
                                Me.SelectedIndex = -1
                            End While
                            e.Handled = True
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            MsgBox("DOWN:" & ex.Message)
        End Try
        ' The base handler runs even for keys marked handled, so KeyDown subscribers still receive
        ' them with Handled already set.
        MyBase.OnKeyDown(e)
    End Sub

    ''' <summary>
    ''' Chưa hoàn thiện. Nếu gõ phím ngoài chuỗi KeyChars được phép thì xóa
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Predicts the text that the key would produce and rejects the key unless some item starts
        ' with that text; an accepted key sets PressedKey for OnKeyUp. For example, with items
        ' "Hanoi" and "Hue" and text "H", typing "x" predicts "Hx", FindString returns -1 and the
        ' key is dropped, while typing "a" predicts "Ha" and is accepted.
        Try

            If Not mLockItem Then
                If DropDownStyle <> ComboBoxStyle.DropDownList Then

                    ' FreeText accepts every key without prediction. PressedKey is still set, so
                    ' OnKeyUp can complete the text when it happens to prefix an item.
                    If mAutoFillStyle = enmAutoFillStyle.FreeText Then
                        PressedKey = True
                        Exit Try
                    End If

                    Dim KeyChar As String

                    ' Enter, and a backspace over the whole selected text, pass through without
                    ' prediction and leave OnKeyUp to act on the resulting text.
                    If Asc(e.KeyChar) = 13 Then     'Enter
                        PressedKey = True
                        Exit Try
                    End If
                    If Asc(e.KeyChar) = 8 Then ' Back space
                        If Me.SelectedText.Length = Me.Text.Length Then
                            PressedKey = True
                            Exit Try
                        End If
                    End If
                    ' With a selection, the typed character replaces the selected span. For
                    ' example, text "Hanoi" with "anoi" selected from position 1 and "u" typed
                    ' gives "H" after Remove(1, 4) and predicts "Hu".
                    If SelectionLength > 0 Then
                        Dim startPos As Integer = Me.SelectionStart
                        Dim selLen As Integer = Me.SelectionLength
                        Dim s As String = If(Me.AccessibilityObject.Value, Me.Text) ' Mono has none; .NET reports the text
                        ' The first access-key "&" is removed from a copy of Text. When that copy
                        ' matches the accessible value, ignoring case, the raw Text becomes the
                        ' base for the prediction instead of the accessible value.
                        Dim i As Long = InStr(Me.Text, "&")
                        Dim displayStringWithoutAccessKey As String
                        If i > 0 Then
                            displayStringWithoutAccessKey = Strings.Left(Me.Text, CInt(i - 1)) & Strings.Right(Me.Text, CInt(Len(Me.Text) - i))
                        Else
                            displayStringWithoutAccessKey = Me.Text
                        End If
                        If UCase(displayStringWithoutAccessKey) = UCase(Me.AccessibilityObject.Value) Then
                            s = Me.Text
                        End If
                        s = s.Remove(startPos, selLen)
                        s = s.Insert(startPos, e.KeyChar)
                        KeyChar = s
                    Else
                        Dim startPos As Integer = Me.SelectionStart
                        ' Without a selection, the character is inserted at the caret, so typing
                        ' "a" at position 1 of "H" predicts "Ha".
                        KeyChar = Me.Text.Insert(startPos, e.KeyChar)
                    End If 'Nếu có text bị chọn

                    ' FindString is the ComboBox prefix search: it ignores case and returns the
                    ' first matching item index, or -1 when no item matches.
                    Dim index As Integer = Me.FindString(KeyChar)
                    If index >= 0 Then
                        PressedKey = True
                    Else
                        e.Handled = True
                    End If
                End If
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            MsgBox("PRESS:" & ex.Message)
        Finally 'Trường hợp Try Exit Then qua Finally
            ' Finally runs on every path, including the Exit Try exits, so any key press that
            ' reaches this handler opens the list when it is closed.
            If Me.DroppedDown = False Then Me.DroppedDown = True   'Call DisplayItem để show item
        End Try
        ' The base runs last, so KeyPress subscribers see the key after Handled has been decided
        ' here.
        MyBase.OnKeyPress(e)

    End Sub
    ''' <summary>
    ''' Completes the text after an accepted key. Navigation and deletion keys return early;
    ''' otherwise the first item starting with the current text is selected and its remaining
    ''' characters are selected, so further typing replaces them. For example, text "Ha" matching
    ''' "Hanoi" selects that item with SelectionStart 2 and SelectionLength 3, which highlights
    ''' "noi".
    ''' </summary>
    Protected Overrides Sub OnKeyUp(ByVal e As System.Windows.Forms.KeyEventArgs)

        Try
            If Not mLockItem Then
                If DropDownStyle <> ComboBoxStyle.DropDownList Then
                    If PressedKey Then
                        Select Case e.KeyCode
                            ' These keys leave through Exit Sub, which skips the reset at the end,
                            ' so PressedKey stays set until a later key-up reaches that reset.
                            Case Keys.Back, Keys.End, Keys.Home, Keys.Left, Keys.Up, Keys.Right, Keys.Down, Keys.Delete
                                'Khi backspace gây ngắt lựa chọn select nên bắt bổ xung thêm
                                Exit Sub
                        End Select

                        Dim KeyChar As String = Me.Text
                        Dim index As Integer
                        If e.KeyCode = Keys.Back Then 'Gõ Back space thì tìm chuỗi FindStringExact
                            index = Me.FindStringExact(KeyChar)
                        Else                        'Gõ bình thường tìm chuỗi FindString
                            index = Me.FindString(KeyChar)
                        End If
                        If index >= 0 Then
                            ' Selecting the item replaces Text with the full item text, so the
                            ' typed length marks where the completed part starts.
                            Me.SelectedIndex = index
                            Dim ItemData As Object = Me.Items(index)
                            Dim FindText As String = Me.GetItemText(ItemData)
                            Dim newTextSelected As String = FindText.Substring(KeyChar.Length)
                            Me.SelectionStart = KeyChar.Length
                            Me.SelectionLength = newTextSelected.Length
                        Else
                            ' When no item starts with the text, the selection is cleared. OnLeave
                            ' performs the final check on the text when focus moves away.
                            While Me.SelectedIndex <> -1
                                Me.SelectedIndex = -1
                            End While
                            Me.SelectedItem = Nothing
                        End If
                    End If
                End If
            End If
            ' Resetting the flag here means that the next key-up completes only after another
            ' accepted key press.
            PressedKey = False
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            MsgBox("UP:" & ex.Message)
        End Try
    End Sub


    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        MyBase.OnMouseEnter(e)
        ' The highlight is painted directly on the window handle, without waiting for a paint
        ' message, and only while the normal look is showing. DrawHighlightedArrow then sets
        ' Highlighted, so entering again does not repaint.
        If HighlightBorderOnMouseEvents = True AndAlso Highlighted = False Then
            currentColor = HighlightBorderColor
            ' Each direct paint takes its own Graphics from the window handle and disposes it as
            ' soon as the drawing is done.
            Dim g As Graphics = Graphics.FromHwnd(Me.Handle)
            DrawBorder(g, currentColor)
            DrawHighlightedArrow(g, False)
            g.Dispose()
        End If
        MouseOver = True
    End Sub
    Protected Overrides Function ProcessKeyEventArgs(ByRef m As System.Windows.Forms.Message) As Boolean
        Return MyBase.ProcessKeyEventArgs(m)
    End Function
    Protected Overrides Function ProcessKeyPreview(ByRef m As System.Windows.Forms.Message) As Boolean
        ' Key preview is answered with this control's own ProcessKeyEventArgs instead of the base
        ' preview chain, so previewed key messages are raised as this control's key events, and
        ' True stops further processing.
        If MyBase.ProcessKeyEventArgs(m) Then
            Return True
        Else
            Return False
        End If
    End Function
    Protected Overrides Function IsInputKey(ByVal keydata As System.Windows.Forms.Keys) As Boolean
        If MyBase.IsInputKey(keydata) Then
            Return True
        Else
            Return False
        End If
    End Function
    Protected Overrides Sub OnMouseHover(ByVal e As System.EventArgs)
        MyBase.OnMouseHover(e)
        MouseOver = True
    End Sub
    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        MyBase.OnMouseLeave(e)
        ' While the control has focus the highlight stays after the mouse leaves. Otherwise the
        ' normal border and arrow are painted back only if the highlighted look is showing.
        If Me.Focused Then Exit Sub
        If HighlightBorderOnMouseEvents = True AndAlso Highlighted Then
            Dim g As Graphics = Graphics.FromHwnd(Me.Handle)
            DrawBorder(g, Me.mNormalBorderColor)
            DrawNormalArrow(g, True)
            g.Dispose()
        End If
        MouseOver = False
    End Sub
    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseMove(e)
        MouseOver = True
    End Sub
    Protected Overrides Sub OnLostFocus(ByVal e As System.EventArgs)
        Try
            'Do lúc redraw Item với rectangle lớn (2,8) nên việc reset lại bôi đen phải
            'Cung rectangle đó mới bôi đen hoàn toàn được lựa chọn được (ComboItem) nên text bôi đen sẽ khác
            'Nếu bôi đen ảnh hưởng sang bên cạnh quá nhiều khi tác ã Focus.
            SelectionLength = 0  'Để bôi đen trở lại bình thường khi textbox nhận Focus
            ' SelectionLength was just set to 0, so this moves the caret to position 0 and removes
            ' the selection highlight before focus goes.
            SelectionStart = SelectionLength

            ' Unlike OnMouseLeave, this repaints even when the pointer is still over the control,
            ' and it records the normal colour in currentColor so that WndProc's mouse-leave case
            ' has nothing to undo.
            If HighlightBorderOnMouseEvents = True AndAlso Highlighted Then
                currentColor = NormalBorderColor
                Dim g As Graphics = Graphics.FromHwnd(Me.Handle)
                DrawBorder(g, Me.mNormalBorderColor)
                DrawNormalArrow(g, True)
                g.Dispose()
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
        MyBase.OnLostFocus(e)
    End Sub
    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        Try
            MyBase.OnGotFocus(e)

            ' The base runs first, then the highlight is painted if the normal look is showing,
            ' the same way OnMouseEnter does it.
            If HighlightBorderOnMouseEvents = True AndAlso Highlighted = False Then
                currentColor = HighlightBorderColor
                Dim g As Graphics = Graphics.FromHwnd(Me.Handle)
                DrawBorder(g, currentColor)
                DrawHighlightedArrow(g, False)
                g.Dispose()
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Raised by OnLockItemChanged after the lock state, style and enabled state have been applied.
    ''' </summary>
    Public Event LockItemChanged As EventHandler

    ''' <summary>
    ''' Lock là gọi sự kiện chuyển đổi khi Item được lock (chỉ true hoặc false)
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub OnLockItemChanged()
        Try
            ' TabStop is turned off while locked so that Tab skips the control, and the text
            ' selection is cleared before the style switch.
            Me.TabStop = Not mLockItem
            Me.SelectionLength = 0
            'Lock thì hiển thị lựa chọn vào Lock Combo bằng thuộc tính: DropDundownStyle = DropDownList và Enabled = False
            If Me.LockItem Then
                ' Locking forces DropDownList and disables the control, so no typing or selection
                ' is possible. Unlocking restores the style saved by the LockItem setter and
                ' enables the control, which also enables a control that was disabled before it
                ' was locked.
                Me.DropDownStyle = ComboBoxStyle.DropDownList
                Me.Enabled = False
            Else    'UnLock
                Me.DropDownStyle = mCurrentDropDownStyle
                Me.Enabled = True
            End If
            RaiseEvent LockItemChanged(Me, New EventArgs)
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Try
            ' The base handles every message first, and only then is the flat border drawn over
            ' the native painting. Exceptions here are logged and swallowed, so a painting error
            ' never escapes from message handling.
            MyBase.WndProc(m)
            If Me.BorderStyle = enmBorderStyle.FlatXP Then
                Dim isMouseIn As Boolean

                Dim Anchor As Point
                Select Case m.Msg
                    ' For the two messages in this case, the pointer position is converted to
                    ' client coordinates. The highlighted look is drawn when mouse highlighting is
                    ' on and the pointer is inside or the control has focus; otherwise the normal
                    ' look is drawn. Because this runs on every paint, it replaces whatever a
                    ' mouse handler drew before.
                    Case &HF, &H133 'hover, paint
                        Anchor = Control.MousePosition
                        Anchor = Me.PointToClient(Anchor)
                        isMouseIn = Me.ClientRectangle.Contains(Anchor)

                        If HighlightBorderOnMouseEvents = True AndAlso (isMouseIn OrElse Me.Focused = True) Then
                            Dim g As Graphics = Graphics.FromHwnd(Me.Handle)
                            DrawBorder(g, HighlightBorderColor)
                            DrawHighlightedArrow(g, False)
                            g.Dispose()
                        Else
                            Dim g As Graphics = Graphics.FromHwnd(Me.Handle)
                            DrawBorder(g, mNormalBorderColor)
                            DrawNormalArrow(g, True)
                            g.Dispose()
                        End If
                    Case &H2A3  'mouse leave
                        'Trường hợp chúng ta xử lý bỏ hẳn
                        If Me.Focused = True Then Exit Sub

                        ' The normal look returns only when currentColor shows that the highlight
                        ' was drawn and the pointer really is outside the client area. Mouse-leave
                        ' is ignored while the control has focus, because focus keeps the
                        ' highlight.
                        If Me.currentColor.Equals(Me.mHighlightBorderColor) Then
                            Anchor = Control.MousePosition
                            Anchor = Me.PointToClient(Anchor)
                            isMouseIn = Me.ClientRectangle.Contains(Anchor)

                            If Not isMouseIn Then
                                Dim g As Graphics = Graphics.FromHwnd(Me.Handle)
                                DrawBorder(g, mNormalBorderColor)
                                DrawNormalArrow(g, True)
                                g.Dispose()
                            End If
                        End If
                    Case &H200 'mouse move
                        ' Mouse movement paints the highlight in the same way as OnMouseEnter,
                        ' which catches a pointer that arrived without an enter event.
                        If HighlightBorderOnMouseEvents = True AndAlso Highlighted = False Then
                            currentColor = HighlightBorderColor
                            Dim g As Graphics = Graphics.FromHwnd(Me.Handle)
                            DrawBorder(g, currentColor)
                            DrawHighlightedArrow(g, False)
                            g.Dispose()
                        End If
                    Case &H46 'WM_WINDOWPOSCHANGING	0x46 
                        'Được gửi cho các cửa sổ có kích thước, nằm, cấp đang được thay đổi.
                        If BorderStyle = enmBorderStyle.FlatXP Then
                            ' When the window is moved or resized with mouse highlighting on, the
                            ' arrow area is filled with DropDownBackColor and framed in the
                            ' highlight colour. Invalidate then queues a full repaint, which the
                            ' paint case above draws again.
                            If HighlightBorderOnMouseEvents = True Then
                                Dim g As Graphics = Graphics.FromHwnd(Me.Handle)
                                Dim brush As Brush = New SolidBrush(mDropDownBackColor)
                                ' w is the extra width of the native button beyond the custom
                                ' arrow box. For example, with a 17-pixel scroll bar width and
                                ' arrowWidth 12, w is 5, so the fill starts 5 pixels left of the
                                ' box and spans 18 pixels.
                                Dim w As Integer = SystemInformation.VerticalScrollBarWidth - arrowWidth
                                Dim boxLeft, boxTop, boxWidth, boxHeight As Integer
                                ArrowBoxPosition(boxLeft, boxTop, boxWidth, boxHeight)

                                g.FillRectangle(brush, New Rectangle(boxLeft - w, boxTop - 1, SystemInformation.VerticalScrollBarWidth + 1, boxHeight + 2))
                                Dim p As Pen = New Pen(HighlightBorderColor)
                                g.DrawRectangle(p, boxLeft - w - 1, boxTop - 2, SystemInformation.VerticalScrollBarWidth + 2, boxHeight + 4)

                                DrawArrow(g, False)
                                g.Dispose()
                                Me.Invalidate()
                            End If
                        End If
                End Select
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As System.EventArgs)
        Try
            ' On leaving, text that matches no item exactly, ignoring case, is rejected: in
            ' ItemText mode the text is cleared, and in every mode the selection is cleared. Text
            ' that equals an item is left as it is and does not change the selection.
            If Not mLockItem Then
                Dim index As Integer
                Dim KeyChar As String = Me.AccessibilityObject.Value ' Me.Text
                ' Mono's accessible object of a combo box has no value; the text is what .NET reports there.
                If KeyChar = "" Then KeyChar = Me.Text
                ' The same access-key comparison as in OnKeyPress decides whether the raw Text or
                ' the accessible value is matched against the items.
                Dim i As Long = InStr(Me.Text, "&")
                Dim displayStringWithoutAccessKey As String
                If i > 0 Then
                    displayStringWithoutAccessKey = Strings.Left(Me.Text, CInt(i - 1)) & Strings.Right(Me.Text, CInt(Len(Me.Text) - i))
                Else
                    displayStringWithoutAccessKey = Me.Text
                End If
                If UCase(displayStringWithoutAccessKey) = UCase(Me.AccessibilityObject.Value) Then
                    KeyChar = Me.Text
                End If
                'Nếu mất Forcus mà lựa chọn không trùng khớp- thì vào Text phải thế nào ra đó với mAutoFillStyle = enmAutoFillStyle.FreeText

                index = Me.FindStringExact(KeyChar)
                If index < 0 Then
                    'Đưa comboBox lui về trạng thái ban đầu
                    If mAutoFillStyle = enmAutoFillStyle.ItemText Then
                        Me.Text = "" ' Khi gỏ ký tự bị chuyển về ""
                    End If
                    ' index is -1 here, so the assignment and the loop both clear the selection,
                    ' and SelectedItem is then set to Nothing as well.
                    Me.SelectedIndex = index
                    While Me.SelectedIndex >= 0
                        Me.SelectedIndex = index
                    End While
                    Me.SelectedItem = Nothing
                End If
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            MsgBox(ex.Message)
        End Try
        ' The base runs after the text has been settled, so Leave subscribers see the final text
        ' and selection.
        MyBase.OnLeave(e)
    End Sub

    Protected Overrides Sub OnCreateControl()
        Try
            ' Owner drawing is switched on when the control is created, so BitsComboBox_DrawItem
            ' paints every item whatever DrawMode the designer stored.
            Me.DrawMode = DrawMode.OwnerDrawFixed
            ' currentColor starts at the normal colour, so WndProc's mouse-leave case has nothing
            ' to undo until a highlight has been drawn.
            currentColor = mNormalBorderColor
            Me.Invalidate()
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub

    Protected Overrides Sub OnHandleCreated(ByVal e As System.EventArgs)
        Try
            MyBase.OnHandleCreated(e)

        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Trong hệ thống code, ta xác nhận sử dụng Class BitsComboItem đã được viết sẳn (RowInfo là DataRow, sự dụng để lưu 1 DataRow nếu mục có sẳn trong DB)
    ''' và thuộc tính Tag (được sử dụng để xác nhận 1 sự kiện nào đó đã gán hay chưa!)
    ''' </summary>
    ''' <param name="ItemIndex">ItemIndex</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsBitsAssigned(ByVal ItemIndex As Integer) As Boolean
        ' Casts the item at the index to BitsComboItem, so this is only meaningful in
        ' BitsComboItem mode. An index outside Items raises, and an item of another type fails the
        ' cast; neither is handled here.
        If Me.Items.Item(ItemIndex) Is Nothing Then Return False
        Return CType(Me.Items.Item(ItemIndex), BitsComboItem).BitsAssigned
    End Function
    ''' <summary>
    ''' Nothing counts as not assigned; otherwise the item's own BitsAssigned flag is returned.
    ''' </summary>
    Public Function IsBitsAssigned(ByVal Item As BitsComboItem) As Boolean
        If Item Is Nothing Then Return False
        Return Item.BitsAssigned
    End Function
    ''' <summary>
    ''' Hàm FillSource để fill table tổng vào combobox Fill table hoặc ComboItem và chỗ trống thứ 2 là 
    ''' tên cột sẽ được xem như là giá trị (value của combobox) còn cột thức 1 là name của combobox
    ''' (Text xuất hiển thị của combobox. Ex: CustomerCode sẽ là Value, CustomerName sẽ là DisplayMember và là Text Xuất hiện của 
    ''' combobox)
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Fill DataSource cho Combo với trường hiển thị là vDisplayMember và trường xác định SelectedValue là vValueMember")> _
    Public Sub Fill(ByVal SourceData As Object, ByVal vDisplayMember As String, Optional ByVal vValueMember As String = "")
        Try
            BeginUpdate()
            ' DisplayMember and ValueMember are set before InitDataIndex, so the single-column
            ' mapping and the display column follow the given member. Binding through Datasource
            ' then runs InitDataIndex a second time on the same source. Its nested BeginUpdate
            ' adds to this one, so the list stays frozen until this method's EndUpdate.
            Me.DisplayMember = vDisplayMember
            ' An empty ValueMember makes SelectedValue return the selected item itself.
            Me.ValueMember = vValueMember
            If SourceData IsNot Nothing Then
                InitDataIndex(SourceData)
            End If
            Datasource = SourceData
            EndUpdate()
        Catch ex As Exception
            ' EndUpdate also runs on failure so the list is not left frozen, and the error is then
            ' logged and shown in a message box.
            EndUpdate()
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            MsgBox("Fill SourceTable:" & vbCrLf & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Tìm index của mảng ComboBoxItems chứa giá trị sSearchText xuất hiện trên cột tên ColumnName 
    ''' nào đó hoặc có thể tìm toàn bộ tổng bằng ColumnName = Nothing (Mặc định giá trị ColumnName = 
    ''' Nothing)
    ''' </summary>
    ''' <param name="sSearchText"></param>
    ''' <param name="ColumnIndex">Tìm Item trên cột nào Mặc định = Nothing nghĩa là tìm toàn bộ</param>
    ''' <param name="bMatchCase"></param>
    ''' <param name="bMatchWholeWord"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SearchItem(ByVal sSearchText As String, ByVal ColumnIndex As Integer, Optional ByVal bMatchCase As Boolean = False, Optional ByVal bMatchWholeWord As Boolean = False) As Integer
        ' Returns the index of the first item whose value in the column matches under VB Like, or
        ' -1 for empty text, an empty list, no match or any error. Without bMatchWholeWord a "*"
        ' is appended, which makes it a prefix match; with it the whole value must match. For
        ' example, "ha" finds "Hanoi" because both are lowered and "hanoi" Like "ha*".
        Try
            If Len(sSearchText) = 0 Then Return -1
            If Not Me.Items.Count > 0 Then Return -1
            Dim TempString As String
            If LoadingType = enmDataSourceType.TableMapItem Then

                '----Datasource là DataTable----
                If Me.DataSource IsNot Nothing Then
                    '----TypeofDatasource is DataTable-----
                    If ColumnIndex < 0 Then ColumnIndex = 0     'Lọc giá trị trên cột đầu tiên
                    For i As Integer = 0 To Items.Count - 1
                        Dim provider As DataRowView = CType(Items(i), DataRowView)
                        TempString = provider.Item(ColumnIndex).ToString
                        If bMatchCase = False Then
                            TempString = TempString.ToLower
                            sSearchText = sSearchText.ToLower
                        End If
                        If bMatchWholeWord = True Then
                            ' Like uses Visual Basic pattern syntax, so "?", "#", "*" and "[...]"
                            ' in the search text act as wildcards and not as literal characters.
                            If TempString Like sSearchText Then
                                Return i
                            End If
                        Else
                            If TempString Like sSearchText & "*" Then
                                Return i
                            End If
                        End If
                    Next
                    Return -1   ' Nothing
                Else    ' Datasource = Nothing
                    Return -1   'Nothing
                End If

            Else
                '----TypeofDatasource Is BitsComboItem (Kiểu Bits_Combo)-----
                For i As Integer = 0 To Items.Count - 1
                    ' Outside table mode ColumnIndex is ignored. Each item's Text member is read
                    ' late-bound, or ToString is used in NormalItem mode.
                    If LoadingType = enmDataSourceType.NormalItem Then
                        ' In NormalItem mode the item's ToString is compared. In BitsComboItem
                        ' mode the late-bound Text member is compared, so an item without that
                        ' member goes to the handler.
                        TempString = Items(i).ToString
                    Else
                        TempString = Items(i).Text
                    End If
                    If bMatchCase = False Then
                        TempString = TempString.ToLower
                        sSearchText = sSearchText.ToLower
                    End If
                    If bMatchWholeWord = True Then
                        If TempString Like sSearchText Then
                            Return i
                        End If
                    Else
                        If TempString Like sSearchText & "*" Then
                            Return i
                        End If
                    End If
                Next
                Return -1   'Nothing
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            MsgBox(ex.Message)
            Return -1   'Nothing
        End Try
    End Function
    ''' <summary>
    ''' Tìm index của mảng ComboBoxItems chứa giá trị sSearchText xuất hiện trên cột tên ColumnName 
    ''' nào đó hoặc có thể tìm toàn bộ tổng bằng ColumnName = Nothing (Mặc định giá trị ColumnName = 
    ''' Nothing)
    ''' </summary>
    ''' <param name="sSearchText"></param>
    ''' <param name="ColumnName">Tìm Item trên cột nào(Column name) Mặc định = Nothing nghĩa là tìm toàn bộ</param>
    ''' <param name="bMatchCase"></param>
    ''' <param name="bMatchWholeWord"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SearchItem(ByVal sSearchText As String, ByVal ColumnName As String, Optional ByVal bMatchCase As Boolean = False, Optional ByVal bMatchWholeWord As Boolean = False) As Integer
        ' Turns a column name into a position and passes it to the index overload. A DataTable or
        ' DataView source looks the name up, any other table-mode source reads the name as a
        ' number, and an unknown name becomes column 0. Outside table mode the name is ignored and
        ' column 0 is passed on, which that overload ignores as well.
        Try
            If Len(sSearchText) = 0 Then Return -1
            If Not Me.Items.Count > 0 Then Return -1
            Dim ColIndex As Integer
            If LoadingType = enmDataSourceType.TableMapItem Then

                '----Datasource là DataTable----
                If Me.DataSource IsNot Nothing Then
                    '----TypeofDatasource is DataTable-----
                    If TypeOf DataSource Is DataTable Then
                        ColIndex = CType(DataSource, DataTable).Columns.IndexOf(ColumnName)
                    ElseIf TypeOf DataSource Is DataView Then
                        ColIndex = CType(DataSource, DataView).Table.Columns.IndexOf(ColumnName)
                    Else
                        ' Val reads leading digits, so "2" gives 2 and a plain name gives 0.
                        ColIndex = CInt(Val(ColumnName))
                    End If

                Else    ' Datasource = Nothing   
                    Return -1   ' Nothing
                End If

            End If
            If ColIndex < 0 Then ColIndex = 0
            ' Assigning to the function name sets the return value. ColIndex is an Integer, so the
            ' call resolves to the index overload and never re-enters this one.
            SearchItem = SearchItem(sSearchText, ColIndex, bMatchCase, bMatchWholeWord)
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            MsgBox(ex.Message)
            Return -1   'Nothing
        End Try
    End Function
    ''' <summary>
    ''' Chọn Item phù hợp trên 1 cột nào đó
    ''' </summary>
    ''' <param name="sSearchText"></param>
    ''' <param name="ColumnIndex">Chọn Item trên cột nào</param>
    ''' <param name="bMatchCase"></param>
    ''' <param name="bMatchWholeWord"></param>
    ''' <remarks></remarks>
    Public Sub SelectItem(ByVal sSearchText As String, ByVal ColumnIndex As Integer, Optional ByVal bMatchCase As Boolean = False, Optional ByVal bMatchWholeWord As Boolean = False)
        Dim i As Integer = -1
        Try
            ' SearchItem catches its own errors and returns -1, so a failed search falls into the
            ' clearing branch here, the same as no match.
            i = SearchItem(sSearchText, ColumnIndex, bMatchCase, bMatchWholeWord)
            If i >= 0 Then
                Me.SelectedIndex = i
            Else
                While Me.SelectedIndex <> -1
                    Me.SelectedIndex = -1
                End While
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Me.SelectedIndex = -1
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Chọn Item phù hợp trên 1 cột với tên cột đã biết trước
    ''' </summary>
    ''' <param name="sSearchText"></param>
    ''' <param name="ColumnName"></param>
    ''' <param name="bMatchCase"></param>
    ''' <param name="bMatchWholeWord"></param>
    ''' <remarks></remarks>
    Public Sub SelectItem(ByVal sSearchText As String, ByVal ColumnName As String, Optional ByVal bMatchCase As Boolean = False, Optional ByVal bMatchWholeWord As Boolean = False)
        Dim i As Integer = -1
        Try
            ' Resolves the column by name through the string overload of SearchItem, then selects
            ' the match or clears the selection exactly as the index overload does.
            i = SearchItem(sSearchText, ColumnName, bMatchCase, bMatchWholeWord)
            If i >= 0 Then
                Me.SelectedIndex = i
            Else
                While Me.SelectedIndex <> -1
                    Me.SelectedIndex = -1
                End While
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Me.SelectedIndex = -1
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region "Drop and Draw Item and Border"


    ''' <summary>
    ''' Trả về ItemData nếu dataRowview bằng null hoặc DBNULL
    ''' </summary>
    ''' <param name="Value">Dữ liệu</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetItemData(ByVal Value As Object) As String

        ' A NULL database value arrives as DBNull, which CStr cannot convert, so it becomes an
        ' empty string; every other value goes through CStr.
        If IsDBNull(Value) Then
            Return ""
        Else
            Return CStr(Value)
        End If
    End Function

    Private Sub TimerEventProcessor(ByVal myObject As Object, ByVal myEventArgs As EventArgs)
    End Sub

    ''' <summary>
    ''' Returns the arrow box in client coordinates through ByRef arguments: arrowWidth wide, 2
    ''' pixels in from the right edge, and inset 2 pixels at the top and bottom. For example, a 120
    ''' by 21 client area gives left 120 - 12 - 2 = 106, top 2, width 12 and height 17.
    ''' </summary>
    Private Sub ArrowBoxPosition(ByRef left As Integer, _
                                 ByRef top As Integer, _
                                 ByRef width As Integer, _
                                 ByRef height As Integer)
        'Determine area on which to draw the arrow box
        'The box has a size slightly smaller than the
        'vertical scrollbar height and width
        Dim r As Rectangle = Me.ClientRectangle
        width = Me.arrowWidth
        left = r.Right - width - 2
        top = r.Top + 2
        height = r.Height - 4
    End Sub

    ''' <summary>
    ''' Paints the normal arrow area in FlatXP style: a Control-coloured fill over the native
    ''' button, border-coloured lines along the top and bottom of that area, the arrow, and then
    ''' Highlighted = False. With disable False it first calls DrawHighlightedArrow in erase mode
    ''' and fills a narrower box; with True it fills a box 4 pixels wider to the left. Every caller
    ''' in this class passes True.
    ''' </summary>
    Private Sub DrawNormalArrow(ByRef g As Graphics, ByVal disable As Boolean)

        Dim arrowBoxLeft, arrowBoxTop As Integer
        Dim arrowBoxWidth, arrowBoxHeight As Integer
        Try
            If BorderStyle = enmBorderStyle.FlatXP Then
                ArrowBoxPosition(arrowBoxLeft, arrowBoxTop, arrowBoxWidth, arrowBoxHeight)
                Dim bgbrush As Brush = New SolidBrush(SystemColors.Control)
                Dim w As Integer = SystemInformation.VerticalScrollBarWidth - arrowBoxWidth
                ' When the control is disabled, the wide fill over the native button is skipped,
                ' and only the box at the arrow is filled in the Else branch before the arrow is
                ' drawn.
                If Me.Enabled Then
                    Dim brush As Brush = New SolidBrush(SystemColors.Control)
                    g.FillRectangle(brush, New Rectangle(arrowBoxLeft - w, arrowBoxTop - 2, SystemInformation.VerticalScrollBarWidth, arrowBoxHeight + 4))
                End If
                If Me.Enabled Then
                    Dim p As Pen = New Pen(Me.mNormalBorderColor)
                    ' The two lines run from one scroll-bar width plus 2 pixels left of the right
                    ' edge to that edge, along the top and bottom rows, so the flat border stays
                    ' continuous over the button.
                    g.DrawLine(p, New Point(ClientRectangle.Right - SystemInformation.VerticalScrollBarWidth - 2, ClientRectangle.Top), _
                               New Point(ClientRectangle.Right, ClientRectangle.Top))

                    g.DrawLine(p, New Point(ClientRectangle.Right - SystemInformation.VerticalScrollBarWidth - 2, ClientRectangle.Bottom - 1), _
                               New Point(ClientRectangle.Right, ClientRectangle.Bottom - 1))
                    If Not disable Then
                        DrawHighlightedArrow(g, True)
                        g.FillRectangle(bgbrush, arrowBoxLeft, arrowBoxTop - 1, arrowBoxWidth + 1, arrowBoxHeight + 2)
                    Else
                        g.FillRectangle(bgbrush, arrowBoxLeft - 4, arrowBoxTop - 1, arrowBoxWidth + 5, arrowBoxHeight + 2)
                    End If
                    DrawArrow(g, False)
                Else
                    Dim p1 As Pen = New Pen(Me.mNormalBorderColor)
                    g.DrawLine(p1, New Point(ClientRectangle.Right - SystemInformation.VerticalScrollBarWidth - 2, ClientRectangle.Top), _
                               New Point(ClientRectangle.Right, ClientRectangle.Top))

                    g.DrawLine(p1, New Point(ClientRectangle.Right - SystemInformation.VerticalScrollBarWidth - 2, ClientRectangle.Bottom - 1), _
                               New Point(ClientRectangle.Right, ClientRectangle.Bottom - 1))
                    g.FillRectangle(bgbrush, arrowBoxLeft - 4, arrowBoxTop - 1, arrowBoxWidth + 5, arrowBoxHeight + 2)
                    DrawArrow(g, False)
                End If
                Highlighted = False
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' In FlatXP style, paints the highlighted arrow area and sets Highlighted = True. With Delete
    ''' True it only fills the box, one pixel larger on each side, with BackColor. While the list is
    ''' open it paints DropDownArrowBackColor in a highlight frame on a new Graphics and returns
    ''' before setting Highlighted. While the list is closed and the control is enabled it fills
    ''' DropDownBackColor.
    ''' </summary>
    Private Sub DrawHighlightedArrow(ByRef g As Graphics, ByVal Delete As Boolean)
        Dim ArrowBoxLeft As Integer
        Dim ArrowBoxTop As Integer
        Dim ArrowBoxWidth As Integer
        Dim ArrowBoxHeight As Integer

        Try
            If BorderStyle = enmBorderStyle.FlatXP Then
                ' Get ArrowBox Position info
                Me.ArrowBoxPosition(ArrowBoxLeft, ArrowBoxTop, ArrowBoxWidth, ArrowBoxHeight)
                Dim portion As Integer
                If Not Delete Then
                    If Me.DroppedDown Then
                        Dim graphic As Graphics = Me.CreateGraphics()
                        Dim tmpBrush As Brush
                        Dim tmpPen As Pen
                        tmpBrush = New SolidBrush(mDropDownArrowBackColor)
                        portion = SystemInformation.VerticalScrollBarWidth - ArrowBoxWidth
                        graphic.FillRectangle(tmpBrush, New Rectangle(ArrowBoxLeft - portion, ArrowBoxTop - 1, SystemInformation.VerticalScrollBarWidth + 1, ArrowBoxHeight + 2))

                        tmpPen = New Pen(HighlightBorderColor)
                        graphic.DrawRectangle(tmpPen, ArrowBoxLeft - portion - 1, ArrowBoxTop - 2, SystemInformation.VerticalScrollBarWidth + 2, ArrowBoxHeight + 4)

                        DrawArrow(graphic, False)

                        graphic.Dispose()
                        Return
                    Else
                        If Me.Enabled Then
                            Dim tmpBrush As Brush
                            Dim p As Integer
                            tmpBrush = New SolidBrush(mDropDownBackColor)
                            p = SystemInformation.VerticalScrollBarWidth - ArrowBoxWidth
                            g.FillRectangle(tmpBrush, New Rectangle(ArrowBoxLeft - p, ArrowBoxTop - 1, SystemInformation.VerticalScrollBarWidth + 1, ArrowBoxHeight + 2))
                            Dim tmpBorderColor As Color = customBorderColor
                            If tmpBorderColor.Equals(Color.Empty) Then
                                tmpBorderColor = Me.BackColor
                            End If
                        End If
                    End If

                Else 'Deleta arraw
                    Dim tmpBrush As Brush = New SolidBrush(Me.BackColor)
                    g.FillRectangle(tmpBrush, ArrowBoxLeft - 1, ArrowBoxTop - 1, ArrowBoxWidth + 2, ArrowBoxHeight + 2)
                End If

                ' The arrow is drawn again on the given Graphics whenever the control is enabled,
                ' because the fills above cover the box it sits in.
                If Me.Enabled Then
                    DrawArrow(g, False)
                End If

                Highlighted = True
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fills a small downward triangle centred in the arrow box. For a box at left 106, top 2,
    ''' width 12 and height 17 with hOffset 1, the points are (107, 10), (115, 10) and (111, 14).
    ''' CInt rounds halves to even, so 9.5 gives 10 and 13.5 gives 14.
    ''' </summary>
    Private Sub DrawArrow(ByVal g As Graphics, ByVal Disable As Boolean)
        Dim arrowBoxLeft As Integer
        Dim arrowBoxTop As Integer
        Dim arrowBoxWidth As Integer
        Dim arrowBoxHeight As Integer
        Try
            If BorderStyle = enmBorderStyle.FlatXP Then
                Me.ArrowBoxPosition(arrowBoxLeft, arrowBoxTop, arrowBoxWidth, arrowBoxHeight)

                Dim hOffset As Integer = 1
                If Me.bUsingLargeFont Then
                    hOffset = 2
                End If

                Dim points() As Point = New Point(2) {}
                points(0) = New Point(CInt(arrowBoxLeft + arrowBoxWidth / 2 - 2 - hOffset - 2), CInt(arrowBoxTop + arrowBoxHeight / 2 - 1))
                points(1) = New Point(CInt(arrowBoxLeft + arrowBoxWidth / 2 + 3 + hOffset - 1), CInt(arrowBoxTop + arrowBoxHeight / 2 - 1))
                points(2) = New Point(CInt(arrowBoxLeft + arrowBoxWidth / 2 - 1), CInt(arrowBoxTop + arrowBoxHeight / 2 - 1 + 3 + hOffset))

                If Disable Then
                    Dim brush2 As Brush = New SolidBrush(arrowDisableColor)
                    g.FillPolygon(brush2, points)
                Else
                    Dim brush2 As Brush = New SolidBrush(arrowColor)
                    g.FillPolygon(brush2, points)
                End If
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' In FlatXP style, draws a BackColor ring one pixel inside the edge, then the outer border in
    ''' DrawColor, then a second DrawColor rectangle whose right side forms the divider before the
    ''' arrow. For example, a width of 120 with a 17-pixel scroll bar puts the divider at x = 120 -
    ''' 17 - 3 = 100.
    ''' </summary>
    Private Sub DrawBorder(ByVal g As Graphics, ByVal DrawColor As Color)
        Try
            If Me.BorderStyle = enmBorderStyle.FlatXP Then
                'Draw background border
                g.DrawRectangle(New Pen(Me.BackColor, 1), _
                    Me.ClientRectangle.Left + 1, Me.ClientRectangle.Top + 1, _
                    Me.ClientRectangle.Width - 1, Me.ClientRectangle.Height - 3)

                'Draw combobox border
                Dim drawPen As Pen = New Pen(DrawColor, 1)
                g.DrawRectangle(drawPen, Me.ClientRectangle.Left, Me.ClientRectangle.Top, _
                    Me.ClientRectangle.Width - 1, Me.ClientRectangle.Height - 1)

                'Draw arrow button border
                g.DrawRectangle(drawPen, Me.ClientRectangle.Left, Me.ClientRectangle.Top, _
                    Me.ClientRectangle.Width - System.Windows.Forms.SystemInformation.VerticalScrollBarWidth - 3, Me.ClientRectangle.Height - 1)
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub
    Private Sub BitsComboBox_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles Me.DrawItem
        ' Index -1 arrives for the edit area when nothing is selected, and nothing is drawn then.
        If e.Index < 0 Then Return
        Dim gr As Graphics = e.Graphics
        Dim rect As Rectangle = e.Bounds

        Try  'BitsComboItem
            Dim rect2 As Rectangle = rect
            rect2.Width = rect2.Left + 100

            Dim brush As SolidBrush = New SolidBrush(CType(sender.ForeColor, Color))
            gr.FillRectangle(brush, rect2)
            Dim oStringFormat As New StringFormat
            oStringFormat.Alignment = StringAlignment.Near
            If LoadingType = enmDataSourceType.TableMapItem AndAlso Me.Datasource IsNot Nothing Then
                ' In table mode each item is a DataRowView, and every column is read from it by
                ' the DataIndex position stored in mMappingColumns.
                Dim dtview As System.Data.DataRowView = CType(Items(e.Index), System.Data.DataRowView)
                ' When the list is closed, only the combo's own text is drawn. mDisplayMIndex
                ' picks the column when it is 0 or more, slot 0's DataIndex is used otherwise, and
                ' nothing is drawn when slot 0 has width 0.
                If Not Me.DroppedDown Then

                    e.Graphics.FillRectangle(New SolidBrush(Me.BackColor), rect)

                    If mMappingColumns(0).Width > 0 Then
                        If e.Index < 0 Then
                            e.Graphics.DrawString("", Me.Font, New SolidBrush(Me.ForeColor), rect2.X, rect2.Y, oStringFormat)
                        Else
                            If mDisplayMIndex >= 0 Then
                                e.Graphics.DrawString(GetItemData(dtview.Item(mDisplayMIndex)).ToString, Me.Font, New SolidBrush(Me.ForeColor), rect2.X, rect2.Y, oStringFormat)
                            Else
                                e.Graphics.DrawString(GetItemData(dtview.Item(mMappingColumns(0).DataIndex)).ToString, Me.Font, New SolidBrush(Me.ForeColor), rect2.X, rect2.Y, oStringFormat)
                            End If
                        End If
                    End If
                    e.DrawFocusRectangle()
                Else
                    ' Only a state of exactly Selected is matched here. The next branch matches
                    ' Selected combined with NoFocusRect, NoAccelerator or both, and every other
                    ' combination, including one with Focus, falls to the unselected branch.
                    If e.State = DrawItemState.Selected Then

                        e.Graphics.FillRectangle(New SolidBrush(Me.DropDownBackColor), rect)

                        ' Each case draws column 0 at rect2.X. Then, for each later column with a
                        ' width above 0, it draws an optional grid line, fills from that column's
                        ' start to the row's end to cover text that overflowed from the column
                        ' before, and draws the column's text.
                        Select Case ColumnNum
                            Case 1
                                If mMappingColumns(0).Width > 0 Then
                                    e.Graphics.DrawString(GetItemData(dtview.Item(mMappingColumns(0).DataIndex)).ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X, rect2.Y, oStringFormat)
                                    If mGridLineHorizontal Then
                                        ' The horizontal line runs along the row's last pixel for
                                        ' DropDownWidth pixels, whatever the widths of the
                                        ' columns.
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X, rect2.Y + rect2.Height - 1, rect2.X + Me.DropDownWidth, rect2.Y + rect2.Height - 1)
                                    End If
                                End If

                            Case 2
                                If mMappingColumns(0).Width > 0 Then
                                    e.Graphics.DrawString(GetItemData(dtview.Item(mMappingColumns(0).DataIndex)).ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(1).Width > 0 Then
                                    If mGridLineVertical Then
                                        ' Vertical grid lines are a fixed 15 pixels tall from the
                                        ' row top, whatever the row height is.
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(Me.DropDownBackColor), rect2.X + mMappingColumns(0).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width + 1, rect.Height)
                                    e.Graphics.DrawString(GetItemData(dtview.Item(mMappingColumns(1).DataIndex)).ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X + mMappingColumns(0).Width, rect2.Y, oStringFormat)
                                End If
                                If mGridLineHorizontal Then
                                    e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X, rect2.Y + rect2.Height - 1, rect2.X + Me.DropDownWidth, rect2.Y + rect2.Height - 1)
                                End If
                            Case 3
                                If mMappingColumns(0).Width > 0 Then
                                    e.Graphics.DrawString(GetItemData(dtview.Item(mMappingColumns(0).DataIndex)).ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(1).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(Me.DropDownBackColor), rect2.X + mMappingColumns(0).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width + 1, rect.Height)
                                    e.Graphics.DrawString(GetItemData(dtview.Item(mMappingColumns(1).DataIndex)).ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X + mMappingColumns(0).Width, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(2).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(Me.DropDownBackColor), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width - mMappingColumns(1).Width + 1, rect.Height)
                                    e.Graphics.DrawString(GetItemData(dtview.Item(mMappingColumns(2).DataIndex)).ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width, rect2.Y, oStringFormat)
                                End If
                                If mGridLineHorizontal Then
                                    e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X, rect2.Y + rect2.Height - 1, rect2.X + Me.DropDownWidth, rect2.Y + rect2.Height - 1)
                                End If
                            Case 4
                                If mMappingColumns(0).Width > 0 Then
                                    e.Graphics.DrawString(GetItemData(dtview.Item(mMappingColumns(0).DataIndex)).ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(1).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(Me.DropDownBackColor), rect2.X + mMappingColumns(0).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width + 1, rect.Height)
                                    e.Graphics.DrawString(GetItemData(dtview.Item(mMappingColumns(1).DataIndex)).ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X + mMappingColumns(0).Width, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(2).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(Me.DropDownBackColor), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width - mMappingColumns(1).Width + 1, rect.Height)
                                    e.Graphics.DrawString(GetItemData(dtview.Item(mMappingColumns(2).DataIndex)).ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(3).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width + mMappingColumns(2).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width + mMappingColumns(2).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(Me.DropDownBackColor), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width + mMappingColumns(2).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width - mMappingColumns(1).Width - mMappingColumns(2).Width + 1, rect.Height)
                                    e.Graphics.DrawString(GetItemData(dtview.Item(mMappingColumns(3).DataIndex)).ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width + mMappingColumns(2).Width, rect2.Y, oStringFormat)
                                End If
                                If mGridLineHorizontal Then
                                    e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X, rect2.Y + rect2.Height - 1, rect2.X + Me.DropDownWidth, rect2.Y + rect2.Height - 1)
                                End If
                        End Select

                        If Me.BorderStyle = enmBorderStyle.FlatXP Then
                            If Me.GridLineHorizontal Then
                                ' With horizontal grid lines, the highlight frame is one pixel
                                ' shorter so that the line under the row remains visible.
                                e.Graphics.DrawRectangle(New Pen(Me.HighlightBorderColor, 1), rect.X, rect.Y, rect.Width - 1, rect.Height - 2)
                            Else
                                e.Graphics.DrawRectangle(New Pen(Me.HighlightBorderColor, 1), rect.X, rect.Y, rect.Width - 1, rect.Height - 1)
                            End If
                        End If
                        e.DrawFocusRectangle()
                    ElseIf e.State = (DrawItemState.NoFocusRect Or DrawItemState.Selected) Or e.State = (DrawItemState.NoAccelerator Or DrawItemState.Selected) Or e.State = (DrawItemState.NoAccelerator Or DrawItemState.NoFocusRect Or DrawItemState.Selected) Then
                        e.Graphics.FillRectangle(New SolidBrush(Me.DropDownBackColor), rect)

                        Select Case ColumnNum
                            Case 1
                                If mMappingColumns(0).Width > 0 Then
                                    e.Graphics.DrawString(GetItemData(dtview.Item(mMappingColumns(0).DataIndex)).ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X, rect2.Y, oStringFormat)
                                    If mGridLineHorizontal Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X, rect2.Y + rect2.Height - 1, rect2.X + Me.DropDownWidth, rect2.Y + rect2.Height - 1)
                                    End If
                                End If

                            Case 2
                                If mMappingColumns(0).Width > 0 Then
                                    e.Graphics.DrawString(GetItemData(dtview.Item(mMappingColumns(0).DataIndex)).ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(1).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(Me.DropDownBackColor), rect2.X + mMappingColumns(0).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width + 1, rect.Height)
                                    e.Graphics.DrawString(GetItemData(dtview.Item(mMappingColumns(1).DataIndex)).ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X + mMappingColumns(0).Width, rect2.Y, oStringFormat)
                                End If
                                If mGridLineHorizontal Then
                                    e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X, rect2.Y + rect2.Height - 1, rect2.X + Me.DropDownWidth, rect2.Y + rect2.Height - 1)
                                End If
                            Case 3
                                If mMappingColumns(0).Width > 0 Then
                                    e.Graphics.DrawString(GetItemData(dtview.Item(mMappingColumns(0).DataIndex)).ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(1).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(Me.DropDownBackColor), rect2.X + mMappingColumns(0).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width + 1, rect.Height)
                                    e.Graphics.DrawString(GetItemData(dtview.Item(mMappingColumns(1).DataIndex)).ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X + mMappingColumns(0).Width, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(2).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(Me.DropDownBackColor), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width - mMappingColumns(1).Width + 1, rect.Height)
                                    e.Graphics.DrawString(GetItemData(dtview.Item(mMappingColumns(2).DataIndex)).ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width, rect2.Y, oStringFormat)
                                End If
                                If mGridLineHorizontal Then
                                    e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X, rect2.Y + rect2.Height - 1, rect2.X + Me.DropDownWidth, rect2.Y + rect2.Height - 1)
                                End If
                            Case 4
                                If mMappingColumns(0).Width > 0 Then
                                    e.Graphics.DrawString(GetItemData(dtview.Item(mMappingColumns(0).DataIndex)).ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(1).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(Me.DropDownBackColor), rect2.X + mMappingColumns(0).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width + 1, rect.Height)
                                    e.Graphics.DrawString(GetItemData(dtview.Item(mMappingColumns(1).DataIndex)).ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X + mMappingColumns(0).Width, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(2).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(Me.DropDownBackColor), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width - mMappingColumns(1).Width + 1, rect.Height)
                                    e.Graphics.DrawString(GetItemData(dtview.Item(mMappingColumns(2).DataIndex)).ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(3).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width + mMappingColumns(2).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width + mMappingColumns(2).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(Me.DropDownBackColor), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width + mMappingColumns(2).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width - mMappingColumns(1).Width - mMappingColumns(2).Width + 1, rect.Height)
                                    e.Graphics.DrawString(GetItemData(dtview.Item(mMappingColumns(3).DataIndex)).ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width + mMappingColumns(2).Width, rect2.Y, oStringFormat)
                                End If
                                If mGridLineHorizontal Then
                                    e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X, rect2.Y + rect2.Height - 1, rect2.X + Me.DropDownWidth, rect2.Y + rect2.Height - 1)
                                End If
                        End Select
                        If Me.BorderStyle = enmBorderStyle.FlatXP Then
                            If Me.GridLineHorizontal Then
                                e.Graphics.DrawRectangle(New Pen(Me.HighlightBorderColor, 1), rect.X, rect.Y, rect.Width - 1, rect.Height - 2)
                            Else
                                e.Graphics.DrawRectangle(New Pen(Me.HighlightBorderColor, 1), rect.X, rect.Y, rect.Width - 1, rect.Height - 1)
                            End If
                        End If
                        e.DrawFocusRectangle()
                    Else
                        ' Unselected rows use the control's own BackColor and ForeColor, read
                        ' late-bound through sender, which is this control.
                        e.Graphics.FillRectangle(New SolidBrush(CType(sender.BackColor, Color)), rect)
                        If Me.BorderStyle = enmBorderStyle.FlatXP Then
                            If Me.GridLineHorizontal Then
                                e.Graphics.DrawRectangle(New Pen(Me.BackColor, 1), rect.X, rect.Y, rect.Width, rect.Height - 1)
                            Else
                                e.Graphics.DrawRectangle(New Pen(Me.BackColor, 1), rect.X, rect.Y, rect.Width, rect.Height)
                            End If
                        End If
                        Select Case ColumnNum
                            Case 1
                                If mMappingColumns(0).Width > 0 Then
                                    e.Graphics.DrawString(GetItemData(dtview.Item(mMappingColumns(0).DataIndex)).ToString, Me.Font, New SolidBrush(CType(sender.ForeColor, Color)), rect2.X, rect2.Y, oStringFormat)
                                End If
                                If mGridLineHorizontal Then
                                    e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X, rect2.Y + rect2.Height - 1, rect2.X + Me.DropDownWidth, rect2.Y + rect2.Height - 1)
                                End If
                            Case 2
                                If mMappingColumns(0).Width > 0 Then
                                    e.Graphics.DrawString(GetItemData(dtview.Item(mMappingColumns(0).DataIndex)).ToString, Me.Font, New SolidBrush(CType(sender.ForeColor, Color)), rect2.X, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(1).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(CType(sender.BackColor, Color)), rect2.X + mMappingColumns(0).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width + 1, rect.Height)
                                    e.Graphics.DrawString(GetItemData(dtview.Item(mMappingColumns(1).DataIndex)).ToString, Me.Font, New SolidBrush(CType(sender.ForeColor, Color)), rect2.X + mMappingColumns(0).Width, rect2.Y, oStringFormat)
                                End If
                                If mGridLineHorizontal Then
                                    e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X, rect2.Y + rect2.Height - 1, rect2.X + Me.DropDownWidth, rect2.Y + rect2.Height - 1)
                                End If
                            Case 3
                                If mMappingColumns(0).Width > 0 Then
                                    e.Graphics.DrawString(GetItemData(dtview.Item(mMappingColumns(0).DataIndex)).ToString, Me.Font, New SolidBrush(CType(sender.ForeColor, Color)), rect2.X, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(1).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(CType(sender.BackColor, Color)), rect2.X + mMappingColumns(0).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width + 1, rect.Height)
                                    e.Graphics.DrawString(GetItemData(dtview.Item(mMappingColumns(1).DataIndex)).ToString, Me.Font, New SolidBrush(CType(sender.ForeColor, Color)), rect2.X + mMappingColumns(0).Width, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(2).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(CType(sender.BackColor, Color)), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width - mMappingColumns(1).Width + 1, rect.Height)
                                    e.Graphics.DrawString(GetItemData(dtview.Item(mMappingColumns(2).DataIndex)).ToString, Me.Font, New SolidBrush(CType(sender.ForeColor, Color)), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width, rect2.Y, oStringFormat)
                                End If
                                If mGridLineHorizontal Then
                                    e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X, rect2.Y + rect2.Height - 1, rect2.X + Me.DropDownWidth, rect2.Y + rect2.Height - 1)
                                End If
                            Case 4
                                If mMappingColumns(0).Width > 0 Then
                                    e.Graphics.DrawString(GetItemData(dtview.Item(mMappingColumns(0).DataIndex)).ToString, Me.Font, New SolidBrush(CType(sender.ForeColor, Color)), rect2.X, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(1).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(CType(sender.BackColor, Color)), rect2.X + mMappingColumns(0).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width + 1, rect.Height)
                                    e.Graphics.DrawString(GetItemData(dtview.Item(mMappingColumns(1).DataIndex)).ToString, Me.Font, New SolidBrush(CType(sender.ForeColor, Color)), rect2.X + mMappingColumns(0).Width, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(2).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(CType(sender.BackColor, Color)), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width - mMappingColumns(1).Width + 1, rect.Height)
                                    e.Graphics.DrawString(GetItemData(dtview.Item(mMappingColumns(2).DataIndex)).ToString, Me.Font, New SolidBrush(CType(sender.ForeColor, Color)), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(3).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width + mMappingColumns(2).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width + mMappingColumns(2).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(CType(sender.BackColor, Color)), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width + mMappingColumns(2).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width - mMappingColumns(1).Width - mMappingColumns(2).Width + 1, rect.Height)
                                    e.Graphics.DrawString(GetItemData(dtview.Item(mMappingColumns(3).DataIndex)).ToString, Me.Font, New SolidBrush(CType(sender.ForeColor, Color)), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width + mMappingColumns(2).Width, rect2.Y, oStringFormat)
                                End If
                                If mGridLineHorizontal Then
                                    e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X, rect2.Y + rect2.Height - 1, rect2.X + Me.DropDownWidth, rect2.Y + rect2.Height - 1)
                                End If
                        End Select
                        e.DrawFocusRectangle()
                    End If
                End If
            ElseIf LoadingType = enmDataSourceType.BitsComboItem Then
                ' Items are read late-bound through Col1 to Col4, chosen by column number and not
                ' by DataIndex, so the positions in DataColumns do not reorder them. The closed
                ' combo always shows Col1, provided slot 0 has a width.
                If Not Me.DroppedDown Then
                    e.Graphics.FillRectangle(New SolidBrush(Me.BackColor), rect)
                    If mMappingColumns(0).Width > 0 Then
                        e.Graphics.DrawString(Me.Items(e.Index).Col1.ToString, Me.Font, New SolidBrush(Me.ForeColor), rect2.X, rect2.Y, oStringFormat)
                    End If
                    e.DrawFocusRectangle()
                Else
                    If e.State = DrawItemState.Selected Then

                        e.Graphics.FillRectangle(New SolidBrush(Me.DropDownBackColor), rect)

                        Select Case ColumnNum
                            Case 1
                                If mMappingColumns(0).Width > 0 Then
                                    e.Graphics.DrawString(Me.Items(e.Index).Col1.ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X, rect2.Y, oStringFormat)
                                    If mGridLineHorizontal Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X, rect2.Y + rect2.Height - 1, rect2.X + Me.DropDownWidth, rect2.Y + rect2.Height - 1)
                                    End If
                                End If

                            Case 2
                                If mMappingColumns(0).Width > 0 Then
                                    e.Graphics.DrawString(Me.Items(e.Index).Col1.ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(1).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(Me.DropDownBackColor), rect2.X + mMappingColumns(0).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width + 1, rect.Height)
                                    e.Graphics.DrawString(Me.Items(e.Index).Col2.ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X + mMappingColumns(0).Width, rect2.Y, oStringFormat)
                                End If
                                If mGridLineHorizontal Then
                                    e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X, rect2.Y + rect2.Height - 1, rect2.X + Me.DropDownWidth, rect2.Y + rect2.Height - 1)
                                End If
                            Case 3
                                If mMappingColumns(0).Width > 0 Then
                                    e.Graphics.DrawString(Me.Items(e.Index).Col1.ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(1).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(Me.DropDownBackColor), rect2.X + mMappingColumns(0).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width + 1, rect.Height)
                                    e.Graphics.DrawString(Me.Items(e.Index).Col2.ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X + mMappingColumns(0).Width, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(2).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(Me.DropDownBackColor), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width - mMappingColumns(1).Width + 1, rect.Height)
                                    e.Graphics.DrawString(Me.Items(e.Index).Col3.ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width, rect2.Y, oStringFormat)
                                End If
                                If mGridLineHorizontal Then
                                    e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X, rect2.Y + rect2.Height - 1, rect2.X + Me.DropDownWidth, rect2.Y + rect2.Height - 1)
                                End If
                            Case 4
                                If mMappingColumns(0).Width > 0 Then
                                    e.Graphics.DrawString(Me.Items(e.Index).Col1.ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(1).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(Me.DropDownBackColor), rect2.X + mMappingColumns(0).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width + 1, rect.Height)
                                    e.Graphics.DrawString(Me.Items(e.Index).Col2.ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X + mMappingColumns(0).Width, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(2).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(Me.DropDownBackColor), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width - mMappingColumns(1).Width + 1, rect.Height)
                                    e.Graphics.DrawString(Me.Items(e.Index).Col3.ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(3).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width + mMappingColumns(2).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width + mMappingColumns(2).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(Me.DropDownBackColor), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width + mMappingColumns(2).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width - mMappingColumns(1).Width - mMappingColumns(2).Width + 1, rect.Height)
                                    ' The fourth column reads Col4, so every item must expose all
                                    ' four members when ColumnNum is 4; otherwise the late-bound
                                    ' call fails into the handler.
                                    e.Graphics.DrawString(Me.Items(e.Index).Col4.ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width + mMappingColumns(2).Width, rect2.Y, oStringFormat)
                                End If
                                If mGridLineHorizontal Then
                                    e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X, rect2.Y + rect2.Height - 1, rect2.X + Me.DropDownWidth, rect2.Y + rect2.Height - 1)
                                End If
                        End Select

                        If Me.BorderStyle = enmBorderStyle.FlatXP Then
                            If Me.GridLineHorizontal Then
                                e.Graphics.DrawRectangle(New Pen(Me.HighlightBorderColor, 1), rect.X, rect.Y, rect.Width - 1, rect.Height - 2)
                            Else
                                e.Graphics.DrawRectangle(New Pen(Me.HighlightBorderColor, 1), rect.X, rect.Y, rect.Width - 1, rect.Height - 1)
                            End If
                        End If
                        e.DrawFocusRectangle()

                    ElseIf e.State = (DrawItemState.NoFocusRect Or DrawItemState.Selected) Or e.State = (DrawItemState.NoAccelerator Or DrawItemState.Selected) Or e.State = (DrawItemState.NoAccelerator Or DrawItemState.NoFocusRect Or DrawItemState.Selected) Then
                        e.Graphics.FillRectangle(New SolidBrush(Me.DropDownBackColor), rect)

                        Select Case ColumnNum
                            Case 1
                                If mMappingColumns(0).Width > 0 Then
                                    e.Graphics.DrawString(Me.Items(e.Index).Col1.ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X, rect2.Y, oStringFormat)
                                    If mGridLineHorizontal Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X, rect2.Y + rect2.Height - 1, rect2.X + Me.DropDownWidth, rect2.Y + rect2.Height - 1)
                                    End If
                                End If
                            Case 2
                                If mMappingColumns(0).Width > 0 Then
                                    e.Graphics.DrawString(Me.Items(e.Index).Col1.ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(1).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(Me.DropDownBackColor), rect2.X + mMappingColumns(0).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width + 1, rect.Height)
                                    e.Graphics.DrawString(Me.Items(e.Index).Col2.ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X + mMappingColumns(0).Width, rect2.Y, oStringFormat)
                                End If
                                If mGridLineHorizontal Then
                                    e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X, rect2.Y + rect2.Height - 1, rect2.X + Me.DropDownWidth, rect2.Y + rect2.Height - 1)
                                End If
                            Case 3
                                If mMappingColumns(0).Width > 0 Then
                                    e.Graphics.DrawString(Me.Items(e.Index).Col1.ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(1).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(Me.DropDownBackColor), rect2.X + mMappingColumns(0).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width + 1, rect.Height)
                                    e.Graphics.DrawString(Me.Items(e.Index).Col2.ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X + mMappingColumns(0).Width, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(2).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(Me.DropDownBackColor), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width - mMappingColumns(1).Width + 1, rect.Height)
                                    e.Graphics.DrawString(Me.Items(e.Index).Col3.ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width, rect2.Y, oStringFormat)
                                End If
                                If mGridLineHorizontal Then
                                    e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X, rect2.Y + rect2.Height - 1, rect2.X + Me.DropDownWidth, rect2.Y + rect2.Height - 1)
                                End If
                            Case 4
                                If mMappingColumns(0).Width > 0 Then
                                    e.Graphics.DrawString(Me.Items(e.Index).Col1.ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(1).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(Me.DropDownBackColor), rect2.X + mMappingColumns(0).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width + 1, rect.Height)
                                    e.Graphics.DrawString(Me.Items(e.Index).Col2.ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X + mMappingColumns(0).Width, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(2).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(Me.DropDownBackColor), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width - mMappingColumns(1).Width + 1, rect.Height)
                                    e.Graphics.DrawString(Me.Items(e.Index).Col3.ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(3).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width + mMappingColumns(2).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width + mMappingColumns(2).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(Me.DropDownBackColor), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width + mMappingColumns(2).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width - mMappingColumns(1).Width - mMappingColumns(2).Width + 1, rect.Height)
                                    e.Graphics.DrawString(Me.Items(e.Index).Col4.ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width + mMappingColumns(2).Width, rect2.Y, oStringFormat)
                                End If
                                If mGridLineHorizontal Then
                                    e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X, rect2.Y + rect2.Height - 1, rect2.X + Me.DropDownWidth, rect2.Y + rect2.Height - 1)
                                End If
                        End Select
                        If Me.BorderStyle = enmBorderStyle.FlatXP Then
                            If Me.GridLineHorizontal Then
                                e.Graphics.DrawRectangle(New Pen(Me.HighlightBorderColor, 1), rect.X, rect.Y, rect.Width - 1, rect.Height - 2)
                            Else
                                e.Graphics.DrawRectangle(New Pen(Me.HighlightBorderColor, 1), rect.X, rect.Y, rect.Width - 1, rect.Height - 1)
                            End If
                        End If

                        e.DrawFocusRectangle()
                    Else
                        e.Graphics.FillRectangle(New SolidBrush(CType(sender.BackColor, Color)), rect)
                        If Me.BorderStyle = enmBorderStyle.FlatXP Then
                            If Me.GridLineHorizontal Then
                                e.Graphics.DrawRectangle(New Pen(Me.BackColor, 1), rect.X, rect.Y, rect.Width, rect.Height - 1)
                            Else
                                e.Graphics.DrawRectangle(New Pen(Me.BackColor, 1), rect.X, rect.Y, rect.Width, rect.Height)
                            End If
                        End If
                        Select Case ColumnNum
                            Case 1
                                If mMappingColumns(0).Width > 0 Then
                                    e.Graphics.DrawString(Me.Items(e.Index).Col1.ToString, Me.Font, New SolidBrush(CType(sender.ForeColor, Color)), rect2.X, rect2.Y, oStringFormat)
                                End If
                                If mGridLineHorizontal Then
                                    e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X, rect2.Y + rect2.Height - 1, rect2.X + Me.DropDownWidth, rect2.Y + rect2.Height - 1)
                                End If
                            Case 2
                                If mMappingColumns(0).Width > 0 Then
                                    e.Graphics.DrawString(Me.Items(e.Index).Col1.ToString, Me.Font, New SolidBrush(CType(sender.ForeColor, Color)), rect2.X, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(1).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(CType(sender.BackColor, Color)), rect2.X + mMappingColumns(0).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width + 1, rect.Height)
                                    e.Graphics.DrawString(Me.Items(e.Index).Col2.ToString, Me.Font, New SolidBrush(CType(sender.ForeColor, Color)), rect2.X + mMappingColumns(0).Width, rect2.Y, oStringFormat)
                                End If
                                If mGridLineHorizontal Then
                                    e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X, rect2.Y + rect2.Height - 1, rect2.X + Me.DropDownWidth, rect2.Y + rect2.Height - 1)
                                End If
                            Case 3
                                If mMappingColumns(0).Width > 0 Then
                                    e.Graphics.DrawString(Me.Items(e.Index).Col1.ToString, Me.Font, New SolidBrush(CType(sender.ForeColor, Color)), rect2.X, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(1).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(CType(sender.BackColor, Color)), rect2.X + mMappingColumns(0).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width + 1, rect.Height)
                                    e.Graphics.DrawString(Me.Items(e.Index).Col2.ToString, Me.Font, New SolidBrush(CType(sender.ForeColor, Color)), rect2.X + mMappingColumns(0).Width, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(2).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(CType(sender.BackColor, Color)), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width - mMappingColumns(1).Width + 1, rect.Height)
                                    e.Graphics.DrawString(Me.Items(e.Index).Col3.ToString, Me.Font, New SolidBrush(CType(sender.ForeColor, Color)), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width, rect2.Y, oStringFormat)
                                End If
                                If mGridLineHorizontal Then
                                    e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X, rect2.Y + rect2.Height - 1, rect2.X + Me.DropDownWidth, rect2.Y + rect2.Height - 1)
                                End If
                            Case 4
                                If mMappingColumns(0).Width > 0 Then
                                    e.Graphics.DrawString(Me.Items(e.Index).Col1.ToString, Me.Font, New SolidBrush(CType(sender.ForeColor, Color)), rect2.X, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(1).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(CType(sender.BackColor, Color)), rect2.X + mMappingColumns(0).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width + 1, rect.Height)
                                    e.Graphics.DrawString(Me.Items(e.Index).Col2.ToString, Me.Font, New SolidBrush(CType(sender.ForeColor, Color)), rect2.X + mMappingColumns(0).Width, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(2).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(CType(sender.BackColor, Color)), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width - mMappingColumns(1).Width + 1, rect.Height)
                                    e.Graphics.DrawString(Me.Items(e.Index).Col3.ToString, Me.Font, New SolidBrush(CType(sender.ForeColor, Color)), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width, rect2.Y, oStringFormat)
                                End If
                                If mMappingColumns(3).Width > 0 Then
                                    If mGridLineVertical Then
                                        e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width + mMappingColumns(2).Width - 2, rect2.Y, rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width + mMappingColumns(2).Width - 2, rect2.Y + 15)
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(CType(sender.BackColor, Color)), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width + mMappingColumns(2).Width - 1, rect2.Y, rect.Width - mMappingColumns(0).Width - mMappingColumns(1).Width - mMappingColumns(2).Width + 1, rect.Height)
                                    e.Graphics.DrawString(Me.Items(e.Index).Col4.ToString, Me.Font, New SolidBrush(CType(sender.ForeColor, Color)), rect2.X + mMappingColumns(0).Width + mMappingColumns(1).Width + mMappingColumns(2).Width, rect2.Y, oStringFormat)
                                End If
                                If mGridLineHorizontal Then
                                    e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X, rect2.Y + rect2.Height - 1, rect2.X + Me.DropDownWidth, rect2.Y + rect2.Height - 1)
                                End If
                        End Select
                        e.DrawFocusRectangle()
                    End If
                End If
            ElseIf LoadingType = enmDataSourceType.NormalItem Then

                ' Plain items are drawn through ToString in a single column whatever ColumnNum is,
                ' and the widths in mMappingColumns are not consulted.
                If Not Me.DroppedDown Then
                    e.Graphics.FillRectangle(New SolidBrush(Me.BackColor), rect)
                    e.Graphics.DrawString(Me.Items(e.Index).ToString, Me.Font, New SolidBrush(Me.ForeColor), rect2.X, rect2.Y, oStringFormat)
                    e.DrawFocusRectangle()
                Else
                    If e.State = DrawItemState.Selected Then
                        e.Graphics.FillRectangle(New SolidBrush(Me.DropDownBackColor), rect)
                        e.Graphics.DrawString(Me.Items(e.Index).ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X, rect2.Y, oStringFormat)
                        If mGridLineHorizontal Then
                            e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X, rect2.Y + rect2.Height - 1, rect2.X + Me.DropDownWidth, rect2.Y + rect2.Height - 1)
                        End If
                        ' The same FlatXP highlight frame as in the other modes, shortened by one
                        ' pixel when horizontal grid lines are on.
                        If Me.BorderStyle = enmBorderStyle.FlatXP Then
                            If Me.GridLineHorizontal Then
                                e.Graphics.DrawRectangle(New Pen(Me.HighlightBorderColor, 1), rect.X, rect.Y, rect.Width - 1, rect.Height - 2)
                            Else
                                e.Graphics.DrawRectangle(New Pen(Me.HighlightBorderColor, 1), rect.X, rect.Y, rect.Width - 1, rect.Height - 1)
                            End If
                        End If
                        e.DrawFocusRectangle()
                    ElseIf e.State = (DrawItemState.NoFocusRect Or DrawItemState.Selected) Or e.State = (DrawItemState.NoAccelerator Or DrawItemState.Selected) Or e.State = (DrawItemState.NoAccelerator Or DrawItemState.NoFocusRect Or DrawItemState.Selected) Then
                        e.Graphics.FillRectangle(New SolidBrush(Me.DropDownBackColor), rect)
                        e.Graphics.DrawString(Me.Items(e.Index).ToString, Me.Font, New SolidBrush(Me.DropDownForeColor), rect2.X, rect2.Y, oStringFormat)
                        If mGridLineHorizontal Then
                            e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X, rect2.Y + rect2.Height - 1, rect2.X + Me.DropDownWidth, rect2.Y + rect2.Height - 1)
                        End If
                        If Me.BorderStyle = enmBorderStyle.FlatXP Then
                            If Me.GridLineHorizontal Then
                                e.Graphics.DrawRectangle(New Pen(Me.HighlightBorderColor, 1), rect.X, rect.Y, rect.Width - 1, rect.Height - 2)
                            Else
                                e.Graphics.DrawRectangle(New Pen(Me.HighlightBorderColor, 1), rect.X, rect.Y, rect.Width - 1, rect.Height - 1)
                            End If
                        End If
                        e.DrawFocusRectangle()
                    Else
                        e.Graphics.FillRectangle(New SolidBrush(CType(sender.BackColor, Color)), rect)
                        If Me.BorderStyle = enmBorderStyle.FlatXP Then
                            If Me.GridLineHorizontal Then
                                e.Graphics.DrawRectangle(New Pen(Me.BackColor, 1), rect.X, rect.Y, rect.Width, rect.Height - 1)
                            Else
                                e.Graphics.DrawRectangle(New Pen(Me.BackColor, 1), rect.X, rect.Y, rect.Width, rect.Height)
                            End If
                        End If
                        e.Graphics.DrawString(Me.Items(e.Index).ToString, Me.Font, New SolidBrush(CType(sender.ForeColor, Color)), rect2.X, rect2.Y, oStringFormat)
                        If mGridLineHorizontal Then
                            e.Graphics.DrawLine(New Pen(Me.GridLineColor, 1), rect2.X, rect2.Y + rect2.Height - 1, rect2.X + Me.DropDownWidth, rect2.Y + rect2.Height - 1)
                        End If
                        e.DrawFocusRectangle()
                    End If
                End If

            End If

        Catch ex As Exception
            ' Errors such as a column position beyond the row's columns, or a missing late-bound
            ' member, are logged and shown in a message box, and the item stays partly drawn.
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Design-time designer that offers FlatXP, Fixed3D and an about verb, and filters properties
    ''' by border style. It sets BorderStyle through a PropertyDescriptor, so the change passes
    ''' through the designer's change notification and is serialized like an edit made in the grid.
    ''' </summary>
    Friend Class BitsComboDesigner
        Inherits System.Windows.Forms.Design.ControlDesigner

        ''' <summary>
        ''' Built on the first access to Verbs and then kept, so afterwards the check marks change
        ''' only through the verb handlers.
        ''' </summary>
        Private verbi As System.ComponentModel.Design.DesignerVerbCollection

        Private Sub OnVerbFlatXP(ByVal sender As Object, ByVal e As EventArgs)

            'deseleziona gli altri verbs
            For Each verb As System.ComponentModel.Design.DesignerVerb In Me.Verbs

                ' Unchecks every verb, including the about verb, before the clicked verb is
                ' checked, so the two style verbs behave like a pair of radio choices.
                verb.Checked = False

            Next

            ' seleziona il verb
            CType(sender, System.ComponentModel.Design.DesignerVerb).Checked = True

            'prende la proprietà "BorderStyle"
            Dim pd As System.ComponentModel.PropertyDescriptor = TypeDescriptor.GetProperties(Me.Control)("BorderStyle")
            ' Setting through the descriptor runs the BorderStyle setter, which for FlatXP also
            ' resets the flat colours and refreshes the property grid.
            pd.SetValue(Me.Control, BitsComboBox.enmBorderStyle.FlatXP)

        End Sub

        Private Sub OnVerbFixed3D(ByVal sender As Object, ByVal e As EventArgs)

            'deseleziona gli altri verbs
            For Each verb As System.ComponentModel.Design.DesignerVerb In Me.Verbs

                verb.Checked = False

            Next

            'seleziona il verb
            CType(sender, System.ComponentModel.Design.DesignerVerb).Checked = True

            'prende la proprietà "BorderStyle"
            Dim pd As System.ComponentModel.PropertyDescriptor = TypeDescriptor.GetProperties(Me.Control)("BorderStyle")
            pd.SetValue(Me.Control, BitsComboBox.enmBorderStyle.Fixed3D)

        End Sub
        ''' <summary>
        ''' Hiển thị hộp thoại About
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub OnVerbInformazioniSu(ByVal sender As System.Object, ByVal e As System.EventArgs)

            ' Shows the about form modally, which blocks the designer until the form is closed.
            Dim AboutF As New TELDARA.CoreLib.AboutForm
            AboutF.ShowDialog()

        End Sub
        Public Overrides ReadOnly Property Verbs() As System.ComponentModel.Design.DesignerVerbCollection
            Get

                If verbi Is Nothing Then

                    verbi = New System.ComponentModel.Design.DesignerVerbCollection

                    'aggiunge i verbs
                    verbi.Add(New System.ComponentModel.Design.DesignerVerb("FlatXP", AddressOf OnVerbFlatXP))
                    verbi.Add(New System.ComponentModel.Design.DesignerVerb("Fixed3D", AddressOf OnVerbFixed3D))
                    verbi.Add(New System.ComponentModel.Design.DesignerVerb("About Bits", AddressOf OnVerbInformazioniSu))

                    ' Determina Style cho combo lúc đầu
                    Dim pd As System.ComponentModel.PropertyDescriptor = TypeDescriptor.GetProperties(Me.Control)("BorderStyle")
                    ' The current BorderStyle is read once, when the collection is built, to
                    ' pre-check the matching verb. Aliases share the same values, so a control set
                    ' to FixedSingle gets the FlatXP verb checked.
                    Dim bs As enmBorderStyle = CType(CInt(pd.GetValue(Me.Component)), enmBorderStyle)
                    If bs = enmBorderStyle.FlatXP Then
                        verbi(0).Checked = True
                    ElseIf bs = enmBorderStyle.Fixed3D Then
                        verbi(1).Checked = True
                    End If

                End If

                Return verbi

            End Get
        End Property


        ''' <summary>
        ''' Replaces four flat-look property descriptors with read-only copies under Fixed3D and
        ''' editable copies under FlatXP, and makes the interval read-only while
        ''' ManagingFastMouseMoving is False. It reads current values from the component, so it
        ''' relies on the TypeDescriptor.Refresh calls in the setters to run again after a change.
        ''' </summary>
        Protected Overrides Sub PreFilterProperties(ByVal properties As System.Collections.IDictionary)
            MyBase.PreFilterProperties(properties)

            ' attro marks a descriptor read-only and attrr marks it writable. CreateProperty
            ' copies a descriptor with that attribute added, and the property grid follows it.
            Dim attro As Attribute() = New Attribute() {New System.ComponentModel.ReadOnlyAttribute(True)}
            Dim attrr As Attribute() = New Attribute() {New System.ComponentModel.ReadOnlyAttribute(False)}


            Dim pdHo As PropertyDescriptor = CType(properties("HighlightBorderOnMouseEvents"), PropertyDescriptor)
            Dim pdTo As PropertyDescriptor = CType(properties("HighlightBorderColor"), PropertyDescriptor)
            Dim pdNo As PropertyDescriptor = CType(properties("NormalBorderColor"), PropertyDescriptor)
            Dim pdDb As PropertyDescriptor = CType(properties("DropDownArrowBackColor"), PropertyDescriptor)

            Dim pddBs As PropertyDescriptor = CType(properties("BorderStyle"), PropertyDescriptor)
            ' The value is read through CInt, so any alias of the two border styles lands on one
            ' of the two cases.
            Dim bc As enmBorderStyle = CType(CInt(pddBs.GetValue(Me.Component)), enmBorderStyle)

            Select Case bc
                Case enmBorderStyle.FlatXP
                    'associa le nuove props all'oggetto
                    properties("HighlightBorderOnMouseEvents") = System.ComponentModel.TypeDescriptor.CreateProperty(pdHo.ComponentType, pdHo, attrr)
                    properties("HighlightBorderColor") = System.ComponentModel.TypeDescriptor.CreateProperty(pdTo.ComponentType, pdTo, attrr)
                    properties("NormalBorderColor") = System.ComponentModel.TypeDescriptor.CreateProperty(pdNo.ComponentType, pdNo, attrr)
                    properties("DropDownArrowBackColor") = System.ComponentModel.TypeDescriptor.CreateProperty(pdDb.ComponentType, pdDb, attrr)
                Case enmBorderStyle.Fixed3D
                    properties("HighlightBorderOnMouseEvents") = System.ComponentModel.TypeDescriptor.CreateProperty(pdHo.ComponentType, pdHo, attro)
                    properties("HighlightBorderColor") = System.ComponentModel.TypeDescriptor.CreateProperty(pdTo.ComponentType, pdTo, attro)
                    properties("NormalBorderColor") = System.ComponentModel.TypeDescriptor.CreateProperty(pdNo.ComponentType, pdNo, attro)
                    properties("DropDownArrowBackColor") = System.ComponentModel.TypeDescriptor.CreateProperty(pdDb.ComponentType, pdDb, attro)
            End Select

            Dim pdFw As PropertyDescriptor = CType(properties("ManagingFastMouseMovingInterval"), PropertyDescriptor)
            Dim pWr As Boolean
            Dim pdRw As PropertyDescriptor = CType(properties("ManagingFastMouseMoving"), PropertyDescriptor)
            pWr = CBool(pdRw.GetValue(Me.Component))
            If pWr Then
                'associa le nuove props all'oggetto
                properties("ManagingFastMouseMovingInterval") = System.ComponentModel.TypeDescriptor.CreateProperty(pdFw.ComponentType, pdFw, attrr)
            Else
                properties("ManagingFastMouseMovingInterval") = System.ComponentModel.TypeDescriptor.CreateProperty(pdFw.ComponentType, pdFw, attro)
            End If


        End Sub

        ''' <summary>
        ''' Runs when a new control is placed in the designer. It sets the text to the control's
        ''' name, the look to Fixed3D, table rows as the source and free typing, which overrides the
        ''' FlatXP and ItemText defaults of the fields. Concatenating an empty string turns a
        ''' Nothing name into an empty string.
        ''' </summary>
        Public Overrides Sub OnSetComponentDefaults()

            CType(Me.Component, BitsComboBox).Text = CType(Me.Component, BitsComboBox).Name & ""
            CType(Me.Component, BitsComboBox).BorderStyle = enmBorderStyle.Fixed3D
            CType(Me.Component, BitsComboBox).LoadingType = BitsComboBox.enmDataSourceType.TableMapItem
            CType(Me.Component, BitsComboBox).AutoFillStyle = enmAutoFillStyle.FreeText

        End Sub

    End Class

#Region "Enumeration"

    ''' <summary>
    ''' Only the values 0 and 1 exist, and every other name below is an alias of one of them. So
    ''' comparisons with FlatXP or Fixed3D in this class also match the aliases, and Fixed3D, value
    ''' 0, is what an unset variable of this type holds.
    ''' </summary>
    Public Enum enmBorderStyle
        Fixed3D = 0
        FlatXP = 1
        ' Names the parts' designers set: single-line borders are drawn flat, the others 3D.
        Flat = FlatXP
        FlatStyle = FlatXP
        FixedFlat = FlatXP
        FixedSingle = FlatXP
        [Single] = FlatXP
        Simple = FlatXP
        Underline = FlatXP
        None = Fixed3D
        [Default] = Fixed3D
        Normal = Fixed3D
        System = Fixed3D
        Etched = Fixed3D
        Manual = Fixed3D
        _3D = Fixed3D
    End Enum
    ''' <summary>
    ''' Only three values exist: 0 for BitsComboItem, 1 for TableMapItem and 2 for NormalItem. Every
    ''' other name is an alias, so DataView or SQL behaves exactly like TableMapItem in each
    ''' comparison here, and ListItem or None behaves like NormalItem.
    ''' </summary>
    Public Enum enmDataSourceType
        BitsComboItem = 0
        TableMapItem = 1
        NormalItem = 2
        ' Names the parts' designers set: a table source maps rows, the others hold items.
        DataTable = TableMapItem
        DataView = TableMapItem
        Table = TableMapItem
        DataSet = TableMapItem
        Data = TableMapItem
        DataSource = TableMapItem
        BindingSource = TableMapItem
        Query = TableMapItem
        SQL = TableMapItem
        SqlQuery = TableMapItem
        Clause = TableMapItem
        Grid = TableMapItem
        GridControl = TableMapItem
        GridData = TableMapItem
        DonVi = TableMapItem
        UseGlobal_pbs_Base_DonVi = TableMapItem
        t_DIC_TAB_LIST = TableMapItem
        DataCollection = TableMapItem
        PopulateMember = TableMapItem
        Application = TableMapItem
        AutoDetect = TableMapItem
        DefaultBITS = TableMapItem
        NotLoadOnce = TableMapItem
        StaticSource = TableMapItem
        UserDefine = TableMapItem
        ComboBoxItem = NormalItem
        ListItem = NormalItem
        ListItemCollection = NormalItem
        List = NormalItem
        ArrayList = NormalItem
        ComboBox = NormalItem
        Manual = NormalItem
        FromProgrammer = NormalItem
        Program = NormalItem
        None = NormalItem
    End Enum
    ''' <summary>
    ''' FreeText is 0 and ItemText is 1, and each alias maps to one of them. So Prefix or
    ''' AutoComplete gives ItemText's prefix-only typing, while None or Disabled gives free typing,
    ''' and an unset variable of this type holds FreeText.
    ''' </summary>
    Public Enum enmAutoFillStyle
        FreeText = 0
        ItemText = 1
        ' Names the parts' designers set: completing ones accept item text only, the others any text.
        Suggest = ItemText
        Append = ItemText
        AutoAlwaysSuggest = ItemText
        Auto = ItemText
        AutoComplete = ItemText
        AutoCompleteMode = ItemText
        AutoFill = ItemText
        AutoFillCode = ItemText
        CheckEntry = ItemText
        Combobox = ItemText
        Contains = ItemText
        [Default] = ItemText
        DefaultAutoComplete = ItemText
        Filter = ItemText
        LeftMatch = ItemText
        Prefix = ItemText
        Start = ItemText
        StartWith = ItemText
        None = FreeText
        Manual = FreeText
        Normal = FreeText
        Disable = FreeText
        Disabled = FreeText
    End Enum
#End Region

End Class
