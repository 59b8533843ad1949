' Extends a list view so it can be filled from a DataTable or DataView, either flat or as an
' indented tree built from ID and parent-ID columns. Each fill stores the source, then
' InitDataIndex turns the DataColumns strings into mHeaderColumns and resolves the level, indent
' and detail column indices. NewBitsItem and SetImageIndex read that shared state to build each
' ListViewItemEx with its texts, row, key, image, font and back color, and DoRedrawCaptionMode
' applies captions last. Caption snapshots, caption tables and several text searches then work on
' the filled list, either returning an item index or selecting matches.
Imports System.ComponentModel.Design
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Windows.Forms.Design
Imports System.Drawing.Font
Imports TELDARA.CoreLib
Imports TELDARA.LogManager

Partial Public Class ListViewControl

    Private teldaraLog As New LogHelper()

    ''' <summary>
    ''' Header font and colors back the Header properties below; their setters repaint and refresh
    ''' the property grid, while HeaderPointColor's setter only stores the value.
    ''' </summary>
    Private mHeaderFont As Font = New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point, CType(177, Byte))
    Private mHeaderPointColor As Color = SystemColors.Highlight
    Private mHeaderBackColor As Color = SystemColors.Control
    Private mHeaderForeColor As Color = System.Drawing.Color.Black

    ''' <summary>
    ''' Rebuilt by InitDataIndex on each fill, one entry per displayed column in display order.
    ''' NewBitsItem sizes each item's text array from it, DoRedrawCaptionMode copies captions from
    ''' it, and an empty array makes NewBitsItem refuse to build row items.
    ''' </summary>
    Private mHeaderColumns() As stHeaderColumn
    ''' <summary>
    ''' Snapshot written by BackupCaption and replayed by RestoreCaption; fills do not touch it, so
    ''' a restore puts back the captions that existed at the last backup.
    ''' </summary>
    Private mHeaderColumnsBackup() As stHeaderColumn

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Describes one displayed column. DataIndex is the position in the source row's ItemArray
    ''' whose value the column shows, Name is a data column name or a numeric ordinal, and a Width
    ''' of -1 keeps the designed width because only widths of 0 or more are applied.
    ''' </summary>
    Private Structure stHeaderColumn
        Public DataIndex As Integer
        Public Name As String
        Public Text As String
        Public Width As Integer
        Public TextAlign As HorizontalAlignment
    End Structure

    ''' <summary>
    ''' Decides whether DoRedrawCaptionMode rewrites captions from mHeaderColumns: NoChange leaves
    ''' them, AlwaysFromDataColumns applies them each time that method runs, and OnceFromDataColumns
    ''' applies them once and then switches the property back to NoChange.
    ''' </summary>
    Public Enum enmRedrawCaptionModeMode
        NoChange = 0
        OnceFromDataColumns = 1
        AlwaysFromDataColumns = 2
        ' Names the parts' designers set; each leaves the captions as designed.
        None = NoChange
        [False] = NoChange
        [Default] = NoChange
        Auto = NoChange
        Detail = NoChange
        ListView = NoChange
        GrossSubtotals = NoChange
        ReloadSelectedRow = NoChange
    End Enum

    ''' <summary>
    ''' Raised by the three Fill overloads for the length of a fill and lowered on each of their
    ''' exit paths, including their Catch blocks; FillAsTree does not touch it.
    ''' </summary>
    <CategoryAttribute("Bits Propeties"), DescriptionAttribute("True/Fale: Đánh dấu trạng thái bận khi đang xử lý 1 tiến trình")>
    Public Property IsBusy() As Boolean
        Get
            Return mIsBusy
        End Get
        Set(value As Boolean)
            mIsBusy = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the focused item typed as ListViewItemEx, or Nothing when no item has focus. A
    ''' focused item of another ListViewItem type makes DirectCast throw; that is logged, shown in a
    ''' message box, and Nothing is returned.
    ''' </summary>
    <CategoryAttribute("Bits Propeties"), DescriptionAttribute("BitsListViewItem đang được chọn (FocusedItem)")>
    Public ReadOnly Property FocusedItemEx() As ListViewItemEx
        Get
            If FocusedItem IsNot Nothing Then
                Try
                    Return DirectCast(FocusedItem, ListViewItemEx)
                Catch ex As Exception
                    LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
                    MsgBox("Không phải kiểu BitsListViewItem" & vbCrLf & ex.Message)
                    Return Nothing
                End Try
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Untyped alias of SelectedRow. The setter casts with DirectCast, so a value that is not a
    ''' DataRow throws InvalidCastException to the caller, while Nothing passes through and clears
    ''' the focused item's row.
    ''' </summary>
    Public Property SelectedInfo() As Object
        Get
            Return Me.SelectedRow
        End Get
        Set(value As Object)
            Me.SelectedRow = DirectCast(value, DataRow)
        End Set
    End Property

    ''' <summary>
    ''' Reads or replaces the DataRow that NewBitsItem attached to the focused item. With no focused
    ''' item the getter returns Nothing and the setter does nothing; the getter reports a wrong item
    ''' type like FocusedItemEx, but the setter's cast is not caught.
    ''' </summary>
    <CategoryAttribute("Bits Propeties"), DescriptionAttribute("Thông tin về BitsListViewItem đang được chọn (FocusedItem.RowInfo)")>
    Public Property SelectedRow() As DataRow
        Get
            If FocusedItem IsNot Nothing Then
                Try
                    Return DirectCast(FocusedItem, ListViewItemEx).RowInfo
                Catch ex As Exception
                    LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
                    MsgBox("Không phải kiểu BitsListViewItem" & vbCrLf & ex.Message)
                    Return Nothing
                End Try
            End If
            Return Nothing
        End Get

        Set(value As DataRow)
            If FocusedItem IsNot Nothing Then
                DirectCast(FocusedItem, ListViewItemEx).RowInfo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Holds what the last Fill or FillAsTree stored: a DataTable, a DataView or Nothing.
    ''' InitDataIndex reads this source to map column names to indices, so a fill must store it
    ''' before calling that method.
    ''' </summary>
    <CategoryAttribute("Bits Propeties"), DescriptionAttribute("DataSource ban đầu Fill vào ListView")>
    Public ReadOnly Property SourceData() As Object
        Get
            Return mSourceData
        End Get
    End Property

    ''' <summary>
    ''' Each entry is split on ';' by InitDataIndex into Name;Caption;Width;Align. For example
    ''' "Code;Item code;80;1" shows data column Code with caption Item code, width 80 and right
    ''' alignment; "Code;Item code" keeps the designed width, and Align values other than 0, 1 or 2
    ''' fall back to left.
    ''' </summary>
    <CategoryAttribute("Bits Propeties"), DescriptionAttribute("MappingName;Caption;Width -> Định dạng của HeaderColums (Phân cách bởi dấu ;)")>
    Public Property DataColumns() As String()
        Get
            Return mDataColumns
        End Get
        Set(value As String())
            mDataColumns = value
        End Set
    End Property

    ''' <summary>
    ''' Read by DoRedrawCaptionMode at the end of each fill; OnceFromDataColumns is written back to
    ''' NoChange there after it has been applied.
    ''' </summary>
    <CategoryAttribute("Bits Propeties"), DescriptionAttribute("Fill dữ liệu trên số cột đã thiết kế và không định dạng lại Caption")>
    Public Property RedrawCaptionMode() As enmRedrawCaptionModeMode
        Get
            Return mRedrawCaptionMode
        End Get
        Set(value As enmRedrawCaptionModeMode)
            mRedrawCaptionMode = value
        End Set
    End Property

    ''' <summary>
    ''' Number of IndentChar characters added per level above 1, so NewBitsItem pads (level - 1) *
    ''' Indent characters. Negative values are stored as 0, which turns indenting off.
    ''' </summary>
    <CategoryAttribute("Bits Propeties"), DescriptionAttribute("Số ký tự IndentChar chèn theo Level của Item")>
    Public Property Indent() As Integer
        Get
            Return mIndent
        End Get
        Set(value As Integer)
            If value < 0 Then value = 0
            mIndent = value
        End Set
    End Property

    <CategoryAttribute("Bits Propeties"), DescriptionAttribute("Ký tự chèn theo Level của Item")>
    Public Property IndentChar() As String
        Get
            Return mIndentChar
        End Get
        Set(value As String)
            mIndentChar = value
        End Set
    End Property

    ''' <summary>
    ''' Name or numeric ordinal of the data column whose displayed text gets the indent prefix.
    ''' InitDataIndex resolves it to mIdxIndentCol; an empty string or unknown name gives -1, so no
    ''' cell is indented.
    ''' </summary>
    <CategoryAttribute("Bits Propeties"), DescriptionAttribute("Cột được xử lý TAB theo Level của Item")>
    Public Property IndentColumn() As String
        Get
            Return mIndentColumn
        End Get
        Set(value As String)
            mIndentColumn = value
        End Set
    End Property

    ''' <summary>
    ''' Name or ordinal of the data column holding each row's level. It drives the indent width, the
    ''' level back colors and, when no detail column is set, the image index; an empty value
    ''' resolves to -1 and turns all three off.
    ''' </summary>
    <CategoryAttribute("Bits Propeties"), DescriptionAttribute("Cột xác định bậc (Level) của Item")>
    Public Property LevelColumn() As String
        Get
            Return mLevelColumn
        End Get
        Set(value As String)
            mLevelColumn = value
        End Set
    End Property

    ''' <summary>
    ''' When on and a level column resolves, NewBitsItem colors rows of level 1 or lower LightCyan,
    ''' level 2 Azure, level 3 MintCream and deeper levels White.
    ''' </summary>
    <CategoryAttribute("Bits Propeties"), DescriptionAttribute("Sử dụng màu phân cấp cho Item theo bậc(Level) của Item")>
    Public Property UseLevelColor() As Boolean
        Get
            Return mUseLevelColor
        End Get
        Set(value As Boolean)
            mUseLevelColor = value
        End Set
    End Property

    ''' <summary>
    ''' Applies ItemFontDetail to rows whose detail column is truthy and ItemFontGeneral to the
    ''' others; without a resolved CheckDetailColumn no font is set even when this is True.
    ''' </summary>
    <CategoryAttribute("Bits Propeties"), DescriptionAttribute("Thiết lập Font cho Item theo FontMainItem và FontDetailItem")>
    Public Property ItemFontSet() As Boolean
        Get
            Return mItemFontSet
        End Get
        Set(value As Boolean)
            mItemFontSet = value
        End Set
    End Property

    ''' <summary>
    ''' Data column whose value becomes the item's ImageKey. An empty value falls back to the first
    ''' key of the image list that matches the current View, and a non-empty key skips the
    ''' index-based image rules.
    ''' </summary>
    <CategoryAttribute("Bits Propeties"), DescriptionAttribute("Trường xác định ImageKey cho Item")>
    Public Property ImageKeyColumn() As String
        Get
            Return mImageKeyColumn
        End Get
        Set(value As String)
            mImageKeyColumn = value
        End Set
    End Property

    <CategoryAttribute("Bits Propeties"), DescriptionAttribute("Xác định Image cho Item")>
    Public Property ImageIndex() As Integer
        Get
            Return mImageIndex
        End Get
        Set(value As Integer)
            mImageIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Used instead of ImageIndex for rows whose detail column is truthy, but only when it is 0 or
    ''' more and differs from ImageIndex.
    ''' </summary>
    <CategoryAttribute("Bits Propeties"), DescriptionAttribute("ImageIndex cho Item chi tiết nhất")>
    Public Property ImageIndexDetail() As Integer
        Get
            Return mImageIndexDetail
        End Get
        Set(value As Integer)
            mImageIndexDetail = value
        End Set
    End Property

    <CategoryAttribute("Bits Propeties"), DescriptionAttribute("Xác định Image trạng thái khi ItemFocused")>
    Public Property StateImageIndex() As Integer
        Get
            Return mStateImageIndex
        End Get
        Set(value As Integer)
            mStateImageIndex = value
        End Set
    End Property

    ''' <summary>
    ''' A row counts as detail when this column converts to True: True and nonzero numbers do, while
    ''' 0, False and DBNull do not. The result picks both the detail image and the detail font.
    ''' </summary>
    <CategoryAttribute("Bits Propeties"), DescriptionAttribute("Trường xác định Item có phải là chi tiết nhất không. Đặt ImageLeaf khi Trường thông tin này có giá trị là 1 hoặc True")>
    Public Property CheckDetailColumn() As String
        Get
            Return mCheckDetailColumn
        End Get
        Set(value As String)
            mCheckDetailColumn = value
        End Set
    End Property

    ''' <summary>
    ''' Turning it on stretches the last column so the columns nearly fill the control; turning it
    ''' off only stores the flag and repaints, leaving the current widths in place.
    ''' </summary>
    <CategoryAttribute("Bits Propeties"), DescriptionAttribute("Sử dụng màu phân cấp cho Item theo bậc(Level) của Item")>
    Public Property ExtendLastCol() As Boolean
        Get
            Return mExtendLastCol
        End Get
        Set(value As Boolean)
            mExtendLastCol = value
            Dim w As Integer
            If mExtendLastCol Then
                If Me.Columns.Count > 0 Then
                    For i As Integer = 0 To Me.Columns.Count - 1
                        w += Columns.Item(i).Width
                    Next
                    If w < Me.Width Then
                        ' Stretching leaves a 20-pixel gap. Example: control 500 wide, columns 100
                        ' and 150 (sum 250): cWidth = 500 - 250 - 20 = 230, the last column grows
                        ' to 380 and the total becomes 480. With a sum of 495, cWidth would be
                        ' -15, clamped to -10, so the last column shrinks by 10; sums at or above
                        ' the width are left alone.
                        Dim cWidth As Integer = Me.Width - w - 20
                        If cWidth < -10 Then cWidth = -10
                        Columns.Item(Columns.Count - 1).Width += cWidth
                    End If
                End If
            End If
            Invalidate()

        End Set
    End Property

    ''' <summary>
    ''' Column copied into each item's KeyValue by FillAsTree and the DataTable and DataView Fill
    ''' overloads; when empty they use the row's first column instead. The three-argument Fill
    ''' overload assigns no KeyValue.
    ''' </summary>
    <CategoryAttribute("Bits Propeties"), DescriptionAttribute("Cột xác định giá trị KeyValue của BitsListViewItem")>
    Public Property ValueMember() As String
        Get
            Return mValueMember
        End Get
        Set(value As String)
            mValueMember = value
        End Set
    End Property

    ''' <summary>
    ''' KeyValue of the focused item, or Nothing without focus; a focused item that is not a
    ''' ListViewItemEx is logged and reported the same way as in FocusedItemEx.
    ''' </summary>
    <CategoryAttribute("Bits Propeties"), DescriptionAttribute("Cột xác định giá trị Value của BitsListViewItem khi ValueMember <> """)>
    Public ReadOnly Property FocusedKeyValue() As Object
        Get
            If FocusedItem Is Nothing Then
                Return Nothing
            End If
            Try
                Return DirectCast(FocusedItem, ListViewItemEx).KeyValue
            Catch ex As Exception
                LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
                MsgBox("Không phải kiểu BitsListViewItem" & vbCrLf & ex.Message)
                Return Nothing
            End Try
        End Get
    End Property

    Public Property FixedStringForLastItem As String
        Get
            Return String.Empty
        End Get
        Set(value As String)
        End Set
    End Property

    ''' <summary>
    ''' The setter bounds the requested index: above the last column it becomes the last index, with
    ''' no columns it becomes -1, and any negative result switches Sorting to None before the
    ''' repaint.
    ''' </summary>
    <CategoryAttribute("Bits Propeties"), DescriptionAttribute("Xác định cột được sắp xếp, thứ tự bắt đầu là 0")>
    Public Property SortColumn() As Integer
        Get
            Return 0
        End Get
        Set(ByVal value As Integer)
            If value >= Columns.Count Then value = Columns.Count - 1
            If Columns.Count <= 0 Then value = -1
            If value < 0 Then Sorting = SortOrder.None

            Invalidate()
            TypeDescriptor.Refresh(Me)

        End Set
    End Property

    <CategoryAttribute("Bits Propeties"), DescriptionAttribute("True/False: Định dạng/Không định dạng tiêu đề cột")>
    Public Property HeaderEffect() As Boolean
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Each header setter repaints with Invalidate and calls TypeDescriptor.Refresh so a property
    ''' grid showing the control reloads its values.
    ''' </summary>
    <CategoryAttribute("Bits Propeties"), DescriptionAttribute("Màu nền của tiêu đề cột")>
    Public Property HeaderBackColor() As Color
        Get
            Return mHeaderBackColor
        End Get
        Set(ByVal value As Color)
            mHeaderBackColor = value
            Invalidate()
            TypeDescriptor.Refresh(Me)
        End Set
    End Property

    <CategoryAttribute("Bits Propeties"), DescriptionAttribute("Màu chữ của tiêu đề cột")>
    Public Property HeaderForeColor() As Color
        Get
            Return mHeaderForeColor
        End Get
        Set(ByVal value As Color)
            mHeaderForeColor = value
            Invalidate()
            TypeDescriptor.Refresh(Me)
        End Set
    End Property

    <CategoryAttribute("Bits Propeties"), DescriptionAttribute("Font chữ của tiêu đề cột")>
    Public Property HeaderFont() As Font
        Get
            Return mHeaderFont
        End Get
        Set(ByVal value As Font)
            mHeaderFont = value
            Invalidate()
            TypeDescriptor.Refresh(Me)
        End Set
    End Property

    ''' <summary>
    ''' Font for non-detail rows when ItemFontSet is on; mItemFontDetail below plays the same part
    ''' for detail rows, and both start as 9-point Arial.
    ''' </summary>
    Private mItemFontGeneral As Font = New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point, CType(177, Byte))

    <CategoryAttribute("Bits Propeties"), DescriptionAttribute("Font chữ của Item không phải chi tiết")>
    Public Property ItemFontGeneral() As Font
        Get
            Return mItemFontGeneral
        End Get
        Set(ByVal value As Font)
            mItemFontGeneral = value
            Invalidate()
            TypeDescriptor.Refresh(Me)
        End Set
    End Property
    Private mItemFontDetail As Font = New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point, CType(177, Byte))

    <CategoryAttribute("Bits Propeties"), DescriptionAttribute("Font chữ của Item chi tiết nhất")>
    Public Property ItemFontDetail() As Font
        Get
            Return mItemFontDetail
        End Get
        Set(ByVal value As Font)
            mItemFontDetail = value
            Invalidate()
            TypeDescriptor.Refresh(Me)
        End Set
    End Property

    <CategoryAttribute("Bits Propeties"), DescriptionAttribute("Màu HeaderPointColor")>
    Public Property HeaderPointColor() As Color
        Get
            Return mHeaderPointColor
        End Get

        Set(ByVal value As Color)
            mHeaderPointColor = value
        End Set
    End Property

#Region " Functions "

#Region " Xac định lại cấu trúc của cột dữ liệu theo mDataColumns "

    ''' <summary>
    ''' Builds mHeaderColumns and the level, indent and detail indices from mSourceData, DataColumns
    ''' and the designed columns. It returns False when there is no source, or when a DataColumns
    ''' name is neither a data column nor a number, leaving mHeaderColumns empty, and the fills then
    ''' stop. A Width field that is not a number throws out of here into the caller's Catch.
    ''' </summary>
    Private Function InitDataIndex() As Boolean
        If mSourceData Is Nothing Then
            ReDim mHeaderColumns(-1)
            Return False
        End If

        ' When DataColumns is Nothing this block is skipped and mHeaderColumns keeps the array a
        ' previous call built, which the table branch below then reuses.
        If mDataColumns IsNot Nothing Then
            ' An empty DataColumns array clears the entries, so the table branch below mirrors the
            ' designed columns instead.
            If mDataColumns.Length > 0 Then
                ReDim mHeaderColumns(mDataColumns.Length - 1)
                Dim sData() As String
                For i As Integer = 0 To mDataColumns.Length - 1
                    ' Fields are positional, so a caption cannot contain ';'. Entries with fewer
                    ' fields take defaults: Width -1 keeps the designed width, and the one- and
                    ' two-field cases leave TextAlign at the fresh array's default, Left.
                    sData = mDataColumns(i).Split(";")
                    ' DataIndex starts as the entry's own position and is replaced below by the
                    ' matching data column index.
                    mHeaderColumns(i).DataIndex = i
                    If sData.Length >= 4 Then
                        mHeaderColumns(i).Name = sData(0)
                        mHeaderColumns(i).Text = sData(1)
                        mHeaderColumns(i).Width = CInt(sData(2))
                        ' Val reads the leading number, so "1" gives 1 and plain text gives 0.
                        ' HorizontalAlignment has Left = 0, Right = 1 and Center = 2, so any other
                        ' number is stored as Left.
                        Dim vTA As Integer = Val(sData(3))
                        If vTA = 0 Or vTA = 1 Or vTA = 2 Then
                            mHeaderColumns(i).TextAlign = CType(vTA, HorizontalAlignment)
                        Else
                            mHeaderColumns(i).TextAlign = HorizontalAlignment.Left
                        End If
                    ElseIf sData.Length >= 3 Then
                        mHeaderColumns(i).Name = sData(0)
                        mHeaderColumns(i).Text = sData(1)
                        mHeaderColumns(i).Width = CInt(sData(2))
                        mHeaderColumns(i).TextAlign = HorizontalAlignment.Left
                    ElseIf sData.Length >= 2 Then
                        mHeaderColumns(i).Name = sData(0)
                        mHeaderColumns(i).Text = sData(1)
                        mHeaderColumns(i).Width = -1
                    ElseIf sData.Length >= 1 Then
                        mHeaderColumns(i).Name = sData(0)
                        mHeaderColumns(i).Text = ""
                        mHeaderColumns(i).Width = -1
                    Else
                        mHeaderColumns(i).Name = ""
                        mHeaderColumns(i).Text = ""
                        mHeaderColumns(i).Width = -1
                    End If
                Next
            Else
                ReDim mHeaderColumns(-1)
            End If
        End If

        Dim vTmpTable As DataTable = Nothing

        If TypeOf mSourceData Is DataTable Then
            vTmpTable = DirectCast(mSourceData, DataTable)
        ElseIf TypeOf mSourceData Is DataView Then
            ' mSourceData is typed Object, so .Table is bound at run time; both branches end with
            ' the DataTable whose column names are looked up.
            vTmpTable = mSourceData.Table
        End If

        If vTmpTable IsNot Nothing Then 'KIỂU DATA FILL VÀO CÓ MAPPING CÁC COLUMNS
            If mHeaderColumns IsNot Nothing AndAlso mHeaderColumns.Length > 0 Then
                ' Adds list view columns, 60 wide and headed by the entry's Name, until there is
                ' one per entry. Extra designed columns are kept, but the items built from these
                ' entries carry no text for them.
                While Columns.Count < mHeaderColumns.Length
                    Columns.Add(mHeaderColumns(Columns.Count).Name, 60, HorizontalAlignment.Left)
                End While
                Dim vIdx As Integer
                For i As Integer = 0 To mHeaderColumns.Length - 1
                    ' Example: DataColumns {"Code;Code;80", "2;Name"} against data columns ID,
                    ' Code and Title: Code is found at index 1, and "2", which is no column name
                    ' but is numeric, maps to ordinal 2 (Title). A name that is neither stops the
                    ' fill with a message.
                    vIdx = vTmpTable.Columns.IndexOf(mHeaderColumns(i).Name)
                    If vIdx >= 0 Then
                        mHeaderColumns(i).DataIndex = vIdx
                    Else
                        If IsNumeric(mHeaderColumns(i).Name) Then
                            mHeaderColumns(i).DataIndex = CInt(mHeaderColumns(i).Name)
                        Else
                            MsgBox("ColumnHeader thiết lập chưa đúng")
                            ReDim mHeaderColumns(-1)
                            Return False
                        End If
                    End If
                Next
            Else
                ' Without entries the designed columns are mirrored one to one: list view column i
                ' shows data column i, and its current text, width and alignment become the
                ' entry's values.
                ReDim mHeaderColumns(Columns.Count - 1)
                For i As Integer = 0 To Columns.Count - 1
                    mHeaderColumns(i).DataIndex = Columns.Item(i).Index
                    mHeaderColumns(i).Name = Columns.Item(i).Index
                    mHeaderColumns(i).Text = Columns.Item(i).Text
                    mHeaderColumns(i).Width = Columns.Item(i).Width
                    mHeaderColumns(i).TextAlign = Columns.Item(i).TextAlign
                Next
            End If
            ' Each of the three helper columns may be given as a numeric ordinal or a name.
            ' IndexOf returns -1 for an unknown name and an empty setting is -1, which NewBitsItem
            ' and SetImageIndex treat as the feature being off.
            If LevelColumn <> "" Then
                If IsNumeric(LevelColumn) Then
                    ' Val reads the leading digits, so an ordinal written as "3" gives 3.
                    mIdxLevelCol = Val(LevelColumn)
                Else
                    mIdxLevelCol = vTmpTable.Columns.IndexOf(LevelColumn)
                End If
            Else
                mIdxLevelCol = -1
            End If
            If IndentColumn <> "" Then
                If IsNumeric(IndentColumn) Then
                    mIdxIndentCol = Val(IndentColumn)
                Else
                    mIdxIndentCol = vTmpTable.Columns.IndexOf(IndentColumn)
                End If
            Else
                mIdxIndentCol = -1
            End If
            If CheckDetailColumn <> "" Then
                If IsNumeric(CheckDetailColumn) Then
                    mIdxCheckDetailCol = Val(CheckDetailColumn)
                Else
                    mIdxCheckDetailCol = vTmpTable.Columns.IndexOf(CheckDetailColumn)
                End If
            Else
                mIdxCheckDetailCol = -1
            End If
        Else
            ' Any other source type mirrors the designed columns; the three helper indices keep
            ' the values from the previous call.
            ReDim mHeaderColumns(Columns.Count - 1)
            For i As Integer = 0 To Columns.Count - 1
                mHeaderColumns(i).DataIndex = Columns.Item(i).Index
                mHeaderColumns(i).Name = Columns.Item(i).Index
                mHeaderColumns(i).Text = Columns.Item(i).Text
                mHeaderColumns(i).Width = Columns.Item(i).Width
                mHeaderColumns(i).TextAlign = Columns.Item(i).TextAlign
            Next
        End If
        Return True
    End Function

#End Region


#Region " Backup and Restore Bits Caption "

    ''' <summary>
    ''' Records each column's current text, width and alignment for RestoreCaption. With no columns
    ''' it stores an empty array, which RestoreCaption treats the same as no backup.
    ''' </summary>
    Public Sub BackupCaption()
        ReDim mHeaderColumnsBackup(Columns.Count - 1)
        For i As Integer = 0 To Columns.Count - 1
            mHeaderColumnsBackup(i).Name = Columns.Item(i).Index
            mHeaderColumnsBackup(i).Text = Columns.Item(i).Text
            mHeaderColumnsBackup(i).Width = Columns.Item(i).Width
            mHeaderColumnsBackup(i).TextAlign = Columns.Item(i).TextAlign
        Next
    End Sub

    ''' <summary>
    ''' Writes the backed-up text, width and alignment back onto the columns by position; columns
    ''' beyond the backup keep their settings. Without a backup it shows a message and returns, and
    ''' errors are logged and shown, not rethrown.
    ''' </summary>
    <CategoryAttribute("Bits Propeties"), DescriptionAttribute("Phục hồi định dạng tiêu đề cột")>
    Public Sub RestoreCaption()
        Try
            Dim vBoo As Boolean = True
            If mHeaderColumnsBackup Is Nothing Then
                vBoo = False
            Else
                If mHeaderColumnsBackup.Length <= 0 Then vBoo = False
            End If

            If Not vBoo Then
                MsgBox("Phải Backup Caption trước khi Restore!")
                Exit Sub
            End If

            Dim vTmpWidth As Integer = 0
            For i As Integer = 0 To Me.Columns.Count - 1
                If i < mHeaderColumnsBackup.Length Then
                    Columns.Item(i).Text = mHeaderColumnsBackup(i).Text
                    If mHeaderColumnsBackup(i).Width >= 0 Then
                        Columns.Item(i).Width = mHeaderColumnsBackup(i).Width
                    End If
                    ' Left, Right and Center are the only named HorizontalAlignment values, so the
                    ' Else branch only catches numbers outside that set.
                    If mHeaderColumnsBackup(i).TextAlign = HorizontalAlignment.Left Or mHeaderColumnsBackup(i).TextAlign = HorizontalAlignment.Right Or mHeaderColumnsBackup(i).TextAlign = HorizontalAlignment.Center Then
                        Columns.Item(i).TextAlign = mHeaderColumnsBackup(i).TextAlign
                    Else
                        Columns.Item(i).TextAlign = HorizontalAlignment.Left
                    End If
                End If

                ' The width total grows as the loop runs, so it is complete only at the last
                ' column, where the same 20-pixel gap and -10 floor as ExtendLastCol apply.
                If mExtendLastCol Then
                    'BIẾN BẤT KỲ CỘT NÀO LÀ CỘT CUỐI CÙNG
                    vTmpWidth += Columns.Item(i).Width
                    If i = Me.Columns.Count - 1 Then
                        If vTmpWidth < Me.Width Then
                            Dim lWidth As Integer = Me.Width - vTmpWidth - 20
                            If lWidth < -10 Then lWidth = -10
                            Columns.Item(i).Width += lWidth
                        End If
                    End If
                End If


            Next
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            MsgBox("RestoreCaption:" & vbCrLf & ex.Message)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Runs at the end of each fill. It first stretches the last column when ExtendLastCol is on,
    ''' then, unless the mode is NoChange, copies non-empty captions, widths of 0 or more and
    ''' alignments from mHeaderColumns onto the columns by position.
    ''' </summary>
    <CategoryAttribute("Bits Propeties"), DescriptionAttribute("Định dạng tiêu đề cột")>
    Private Sub DoRedrawCaptionMode()
        Try
            If mExtendLastCol Then
                'BIẾN BẤT KỲ CỘT NÀO LÀ CỘT CUỐI CÙNG
                Dim vTmpWidth As Integer = 0

                If Me.Columns.Count > 0 Then
                    For i As Integer = 0 To Me.Columns.Count - 1
                        vTmpWidth += Columns.Item(i).Width
                    Next

                    If vTmpWidth < Me.Width Then
                        Dim lWidth As Integer = Me.Width - vTmpWidth - 20
                        If lWidth < -10 Then lWidth = -10
                        Columns.Item(Columns.Count - 1).Width += lWidth
                    End If
                End If
            End If

            ' The stretch happens before the caption pass, so when the pass sets a width on the
            ' last column, that width replaces the stretched one.
            If mRedrawCaptionMode = enmRedrawCaptionModeMode.NoChange Then Exit Sub

            ' With no entries there is nothing to apply, and a OnceFromDataColumns mode stays
            ' pending for the next fill because the reset below is not reached.
            If mHeaderColumns.Length <= 0 Then Exit Sub

#Region " Đăt lại Text và Width của  ListViewCaption "

            For i As Integer = 0 To Columns.Count - 1
                If i < mHeaderColumns.Length Then
                    If mHeaderColumns(i).Text <> "" Then
                        Columns.Item(i).Text = mHeaderColumns(i).Text
                    End If
                    If mHeaderColumns(i).Width >= 0 Then
                        Columns.Item(i).Width = mHeaderColumns(i).Width
                    End If
                    If mHeaderColumns(i).TextAlign = HorizontalAlignment.Left Or mHeaderColumns(i).TextAlign = HorizontalAlignment.Right Or mHeaderColumns(i).TextAlign = HorizontalAlignment.Center Then
                        Columns.Item(i).TextAlign = mHeaderColumns(i).TextAlign
                    Else
                        Columns.Item(i).TextAlign = HorizontalAlignment.Left
                    End If
                End If
            Next

#End Region

            ' Resetting here makes OnceFromDataColumns apply a single time; later fills keep
            ' whatever captions were set afterwards.
            If mRedrawCaptionMode = enmRedrawCaptionModeMode.OnceFromDataColumns Then
                mRedrawCaptionMode = enmRedrawCaptionModeMode.NoChange
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            MsgBox("DoRedrawCaptionMode:" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Table layout shared by GetCaptionTable and FormatCaption. New rows default to Index -1,
    ''' which FormatCaption skips, so a row added but never given an index has no effect; Width
    ''' defaults to 60 and TextAlign to Left.
    ''' </summary>
    Private Function InitColumnTable() As DataTable
        Try
            Dim dataTable As New DataTable()
            dataTable.Columns.Add("Index", GetType(Short))
            dataTable.Columns("Index").DefaultValue = -1
            dataTable.Columns.Add("Name", GetType(String))
            dataTable.Columns("Name").DefaultValue = "Name"
            dataTable.Columns.Add("Text", GetType(String))
            dataTable.Columns("Text").DefaultValue = "HeaderText"
            dataTable.Columns.Add("Width", GetType(Integer))
            dataTable.Columns("Width").DefaultValue = 60
            dataTable.Columns.Add("TextAlign", GetType(Integer))
            dataTable.Columns("TextAlign").DefaultValue = HorizontalAlignment.Left

            Return dataTable
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            MsgBox("InitColumnShowTable:" & vbCrLf & ex.Message)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Snapshot of the current columns in the InitColumnTable layout, one row per column with Index
    ''' set to its position; both Name and Text take the column's caption. A caller can edit Text,
    ''' Width or TextAlign and pass the table to FormatCaption.
    ''' </summary>
    Public Function GetCaptionTable() As DataTable
        Dim i As Integer
        Dim dtCaption As DataTable = InitColumnTable()
        For i = 0 To Columns.Count - 1
            Dim r As DataRow = dtCaption.NewRow

            r("Index") = i
            r("Name") = Columns(i).Text
            r("Text") = Columns(i).Text
            r("Width") = Columns(i).Width
            r("TextAlign") = Columns(i).TextAlign

            dtCaption.Rows.Add(r)
        Next
        Return dtCaption
    End Function

    ''' <summary>
    ''' Applies each row of a caption table to the column whose position equals the row's Index;
    ''' rows with an Index outside 0 to Columns.Count - 1 are ignored. Values are late-bound, so a
    ''' DBNull Text or Width throws, which is caught, logged and shown.
    ''' </summary>
    <CategoryAttribute("Bits Propeties"), DescriptionAttribute("Định dạng tiêu đề cột")>
    Public Sub FormatCaption(dtCaption As DataTable)
        Try
            If dtCaption Is Nothing Then Exit Sub

            For i As Integer = 0 To dtCaption.Rows.Count - 1
                If dtCaption.Rows(i)("Index") >= 0 AndAlso dtCaption.Rows(i)("Index") < Columns.Count Then
                    Columns.Item(dtCaption.Rows(i)("Index")).Text = dtCaption.Rows(i)("Text")
                    Columns.Item(dtCaption.Rows(i)("Index")).Width = dtCaption.Rows(i)("Width")
                    Columns.Item(dtCaption.Rows(i)("Index")).TextAlign = dtCaption.Rows(i)("TextAlign")
                End If
            Next
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            MsgBox("FormatCaption:" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Chooses the item's image from its RowInfo. Order: a key from ImageKeyColumn wins; otherwise,
    ''' with a small image list, a truthy detail column picks the detail image, else a level column
    ''' picks image level - 1, else ImageIndex is used. Nothing happens when neither image list is
    ''' set, and errors are logged and shown.
    ''' </summary>
    Public Sub SetImageIndex(ByRef _Item As ListViewItemEx)
        Try
            If LargeImageList Is Nothing And SmallImageList Is Nothing Then Exit Sub
            If _Item.RowInfo IsNot Nothing Then
                If mImageKeyColumn <> "" Then
                    ' ToString turns a DBNull cell into an empty key, which triggers the fallback
                    ' below.
                    _Item.ImageKey = _Item.RowInfo(mImageKeyColumn).ToString() 'Cột xác định ImageKey
                    If _Item.ImageKey = "" Then
                        ' An empty key falls back to the first key of the list that matches the
                        ' view: the large list for LargeIcon and Tile, the small list for Details,
                        ' List and SmallIcon. An empty image list throws on Keys(0), which the
                        ' Catch handles.
                        If LargeImageList IsNot Nothing And (View = View.LargeIcon Or View = View.Tile) Then
                            _Item.ImageKey = LargeImageList.Images.Keys(0)
                        ElseIf SmallImageList IsNot Nothing And (View = View.Details Or View = View.List Or View = View.SmallIcon) Then
                            _Item.ImageKey = SmallImageList.Images.Keys(0)
                        End If
                    End If
                End If

                ' A key from the row or the fallback ends the method here, so the index-based
                ' rules apply only when no key was found.
                If _Item.ImageKey <> "" Then Exit Sub

                If SmallImageList IsNot Nothing Then
                    If mIdxCheckDetailCol >= 0 Then
                        ' IIf turns DBNull into 0 and the cell is then used as a Boolean, so True
                        ' or any nonzero number selects the detail image.
                        If IIf(IsDBNull(_Item.RowInfo(mIdxCheckDetailCol)), 0, _Item.RowInfo(mIdxCheckDetailCol)) Then
                            If mImageIndexDetail >= 0 And mImageIndexDetail <> mImageIndex Then
                                _Item.ImageIndex = mImageIndexDetail
                            Else
                                _Item.ImageIndex = mImageIndex
                            End If
                        Else
                            _Item.ImageIndex = mImageIndex
                        End If
                    ElseIf mIdxLevelCol >= 0 Then
                        If Not IsDBNull(_Item.RowInfo(mIdxLevelCol)) Then
                            ' Levels count from 1 while image indices count from 0. Example: level
                            ' 3 with two small images gives 2, capped to 1; level 0 gives -1.
                            Dim vIdx As Integer = Val(_Item.RowInfo(mIdxLevelCol))
                            vIdx -= 1
                            If vIdx >= SmallImageList.Images.Count Then vIdx = SmallImageList.Images.Count - 1
                            _Item.ImageIndex = vIdx
                        Else
                            _Item.ImageIndex = mImageIndex
                        End If
                    Else
                        _Item.ImageIndex = mImageIndex 'StateImage
                    End If
                End If
            Else
                ' An item without a row, such as one NewBitsItem has just built, gets the plain
                ' ImageIndex.
                _Item.ImageIndex = mImageIndex
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            MsgBox("SetImageIndex()" & vbCrLf & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Adds each row whose parent column equals the current row's identify value, then recurses
    ''' into it, so descendants follow their parent directly in depth-first order. The rows must
    ''' form a tree, since a row that is its own ancestor recurses without end.
    ''' </summary>
    <CategoryAttribute("Bits Propeties"), DescriptionAttribute("Load Data có cấu trúc phân cấp vào TreeView ")>
    Private Sub AddTreeItem(ByVal dtDatasource As DataTable, Optional ByVal vCurrentRowInfo As DataRow = Nothing)
        Try
            Dim vChildItem As ListViewItemEx
            Dim dRowInfor As DataRow
            Dim dRowArray() As DataRow
            Dim sFilter As String = ""
            ' The identify value is concatenated as text into a DataTable.Select expression in
            ' which a null parent counts as 0, e.g. IsNULL(ParentID,0) = 12 for a row whose ID is
            ' 12.
            If vCurrentRowInfo IsNot Nothing Then sFilter = "IsNULL(" & mParentColumn & ",0) = " & vCurrentRowInfo(mIdentifyColumn)
            If sFilter = "1=0" Then
                sFilter = "IsNULL(" & mParentColumn & ",0) =  =-1"
            End If
            ' Select returns the matching rows in table order; an empty result ends this branch of
            ' the recursion.
            dRowArray = dtDatasource.Select(sFilter)
            If dRowArray.Length > 0 Then
                If ValueMember <> "" Then
                    For Each dRowInfor In dRowArray
                        vChildItem = NewBitsItem(dRowInfor)
                        vChildItem.KeyValue = dRowInfor(ValueMember)
                        Items.Add(vChildItem)
                        SetImageIndex(vChildItem)
                        AddTreeItem(dtDatasource, dRowInfor)
                    Next
                Else
                    For Each dRowInfor In dRowArray
                        vChildItem = NewBitsItem(dRowInfor)
                        vChildItem.KeyValue = dRowInfor(0)
                        Items.Add(vChildItem)
                        SetImageIndex(vChildItem)
                        AddTreeItem(dtDatasource, dRowInfor)
                    Next
                End If
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            MsgBox("AddTreeItem DataTable:" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one ListViewItemEx for a row: a text per entry, the indent prefix, image, font and
    ''' level color, with the row stored in RowInfo. Without a row it returns a bare item. It
    ''' returns Nothing when no entries exist or any step throws, and logs errors here without a
    ''' message box.
    ''' </summary>
    Public Function NewBitsItem(Optional ByVal vRowInfo As DataRow = Nothing) As ListViewItemEx
        Try
            Dim BitsItem As New ListViewItemEx()
            If vRowInfo IsNot Nothing Then
                '1. TẠO ITEM TỰ ĐỘNG THEO mHeaderColumns vì GRID VÀ COMBO CŨNG SỬ DỤNG 
                If mHeaderColumns.Length <= 0 Then
                    MsgBox("Chưa thiết lập cột hiển thị")
                    Return Nothing
                End If
                ' One text per entry, so the item has as many cells as mHeaderColumns has entries,
                ' whatever the number of list view columns.
                Dim vTxt(mHeaderColumns.Length - 1) As String
                Dim sIndent As String = ""
                If mIdxLevelCol >= 0 Then
                    ' Level 1 gets no indent. Example: level 3, Indent 6 and IndentChar "-" give
                    ' 12 dashes, later prefixed to the indent column's text.
                    If Not IsDBNull(vRowInfo(mIdxLevelCol)) AndAlso vRowInfo(mIdxLevelCol) >= 1 Then
                        sIndent = sIndent.PadLeft((vRowInfo(mIdxLevelCol) - 1) * mIndent, mIndentChar)
                    End If
                End If
                Dim iMaxDataIndex As Integer = vRowInfo.ItemArray.Length - 1
                For i As Integer = 0 To mHeaderColumns.Length - 1
                    ' The guard compares the data index with the row width. An index past the
                    ' row's last column gets an empty cell.
                    If mHeaderColumns(i).DataIndex <= iMaxDataIndex Then
                        ' Dates show as the culture's short date, Booleans as "x" or an empty
                        ' cell, and other values through ToString, so DBNull shows as an empty
                        ' cell.
                        If TypeOf vRowInfo(mHeaderColumns(i).DataIndex) Is DateTime Then
                            vTxt(i) = Convert.ToDateTime(vRowInfo(mHeaderColumns(i).DataIndex)).ToShortDateString
                        ElseIf TypeOf vRowInfo(mHeaderColumns(i).DataIndex) Is Boolean Then
                            vTxt(i) = IIf(vRowInfo(mHeaderColumns(i).DataIndex) = True, "x", "")
                        Else
                            vTxt(i) = vRowInfo(mHeaderColumns(i).DataIndex).ToString
                        End If
                    Else
                        vTxt(i) = ""
                    End If
                    ' The prefix goes only to the displayed column whose DataIndex is the resolved
                    ' indent column; if that data column is not displayed, no cell is indented.
                    If mIdxIndentCol >= 0 Then
                        If mHeaderColumns(i).DataIndex = mIdxIndentCol Then
                            vTxt(i) = sIndent & vTxt(i)
                        End If
                    End If
                Next
                ' Replaces the bare item from the top with one built from the texts. RowInfo has
                ' not yet been taken from vRowInfo when SetImageIndex runs next, so the row-based
                ' image choice relies on the second SetImageIndex call the fills make after adding
                ' the item.
                BitsItem = New ListViewItemEx(vTxt)

                '2. SET BITS IMAGE
                SetImageIndex(BitsItem)

                '3. SET BITS FONT
                If mItemFontSet Then
                    ' Fonts are set only when a detail column resolves, using the same truthiness
                    ' test as SetImageIndex.
                    If mIdxCheckDetailCol >= 0 Then
                        If IIf(IsDBNull(vRowInfo(mIdxCheckDetailCol)), 0, vRowInfo(mIdxCheckDetailCol)) Then
                            BitsItem.Font = mItemFontDetail
                        Else
                            BitsItem.Font = mItemFontGeneral
                        End If
                    End If
                End If

                '4. BITS PHÂN BIỆT BẬC CỦA ITEM BẰNG MÀU NỀN => SET MÀU TẠI ĐÂY CHO PHÙ HỢP VỚI LEVEL TỪ 1...3
                If mUseLevelColor Then
                    ' Levels are compared as numbers, so a level of 2.5 takes MintCream; a DBNull
                    ' level keeps the default back color.
                    If mIdxLevelCol >= 0 Then
                        If UseLevelColor AndAlso Not IsDBNull(vRowInfo(mIdxLevelCol)) Then
                            If vRowInfo(mIdxLevelCol) <= 1 Then
                                BitsItem.BackColor = Color.LightCyan
                            ElseIf vRowInfo(mIdxLevelCol) <= 2 Then
                                BitsItem.BackColor = Color.Azure
                            ElseIf vRowInfo(mIdxLevelCol) <= 3 Then
                                BitsItem.BackColor = Color.MintCream
                            Else
                                BitsItem.BackColor = Color.White 'màu nền khác
                            End If
                        End If
                    End If
                End If
            Else
                BitsItem = New ListViewItemEx()
            End If
            ' RowInfo is set last in both the row and the no-row case, so SetImageIndex and
            ' callers find the row from here on.
            BitsItem.RowInfo = vRowInfo
            Return BitsItem
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Return Nothing
        End Try

    End Function
    

    ''' <summary>
    ''' Fills the list as an indented tree. Roots are rows whose parent column is null or 0, or,
    ''' when vCurrentRowInfo is given, the children of that row, and each root is followed by its
    ''' subtree from AddTreeItem. Unlike Fill it neither holds repainting with BeginUpdate nor sets
    ''' IsBusy.
    ''' </summary>
    <DescriptionAttribute("Fill DataTableSource với ImageLevel và màu nền tương ứng của Item")>
    Public Sub FillAsTree(dtDatasource As DataTable, vIdentifyColumn As String, vParentColumn As String, Optional ByVal vCurrentRowInfo As DataRow = Nothing)
        Try
            mIdentifyColumn = vIdentifyColumn
            mParentColumn = vParentColumn
            Items.Clear()
            mSourceData = dtDatasource
            ' Items are already cleared and the new source stored, so an empty or missing table
            ' leaves an empty list.
            If mSourceData Is Nothing OrElse mSourceData.Rows.Count <= 0 Then Exit Sub
            If mIdentifyColumn = "" Or mParentColumn = "" Then
                MsgBox("Hãy thiết lập đầy đủ các thông tin sau:" & vbCrLf & vbCrLf _
                       & "IdentifyColumn: Cột ID xác địng" & vbCrLf _
                       & "ParentColumn: Cột xác định ID cha")
                Exit Sub
            End If

            '1. KHỞI TẠO CHỈ SỐ CỘT
            If Not InitDataIndex() Then Exit Sub

            '2. LOAD ITEM CAPTION THEO ID GỐC
            Dim vRoot As ListViewItemEx
            Dim dRowInfor As DataRow
            Dim dRowArray() As DataRow
            Dim sFilter As String = ""
            ' Example: with parent column ParentID and no start row, the filter is
            ' IsNULL(ParentID,0) = 0, so rows whose ParentID is null or 0 become roots.
            If vCurrentRowInfo IsNot Nothing Then sFilter = "IsNULL(" & mParentColumn & ",0) = " & vCurrentRowInfo(mIdentifyColumn)
            If sFilter = "" Then sFilter = "IsNULL(" & mParentColumn & ",0) = 0"

            dRowArray = dtDatasource.Select(sFilter)
            If dRowArray.Length > 0 Then
                If ValueMember <> "" Then
                    For Each dRowInfor In dRowArray
                        vRoot = NewBitsItem(dRowInfor)
                        vRoot.KeyValue = dRowInfor(ValueMember)
                        Items.Add(vRoot)
                        SetImageIndex(vRoot)
                        AddTreeItem(dtDatasource, dRowInfor)
                    Next
                Else
                    For Each dRowInfor In dRowArray
                        vRoot = NewBitsItem(dRowInfor)
                        vRoot.KeyValue = dRowInfor(0)
                        Items.Add(vRoot)
                        SetImageIndex(vRoot)
                        AddTreeItem(dtDatasource, dRowInfor)
                    Next
                End If
            End If

            '3. DEFINE CAPTION 
            DoRedrawCaptionMode()
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            MsgBox("FillAsTree SourceTable:" & vbCrLf & ex.Message)
        End Try
    End Sub

   
    ''' <summary>
    ''' Flat fill with one item per table row in row order. BeginUpdate holds repainting until
    ''' EndUpdate, and each exit path, including the Catch, calls EndUpdate and lowers IsBusy so the
    ''' control is not left frozen or marked busy.
    ''' </summary>
    <DescriptionAttribute("Fill DataTableSource với ImageLevel và màu nền tương ứng của Item")>
    Public Sub Fill(ByVal dtTableSource As DataTable)
        Try
            'i. PHÂN TÍCH MAPPING CÁC CỘT VÀ INDEX TRÊN DATA NGUỒN

            'ii. FILL CÁC CỘT CHO ITEM VÀ ĐẶT CÁC THÔNG TIN LIÊN QUAN ĐẾN IMAGE CHO ITEM
            BeginUpdate()
            IsBusy = True
            Items.Clear()
            mSourceData = dtTableSource
            ' InitDataIndex must run after mSourceData is stored because it reads that source;
            ' OrElse makes it run only for a non-empty table.
            If mSourceData Is Nothing OrElse mSourceData.Rows.Count <= 0 OrElse Not InitDataIndex() Then
                EndUpdate()
                IsBusy = False
                Exit Sub
            End If
            Dim vBitsItem As ListViewItemEx
            Dim vRowInfor As DataRow
            If ValueMember <> "" Then
                For Each vRowInfor In mSourceData.Rows
                    vBitsItem = NewBitsItem(vRowInfor)
                    ' KeyValue comes from ValueMember, or from the row's first column when
                    ' ValueMember is empty. SetImageIndex runs again once the item holds its row,
                    ' because NewBitsItem chose the image before RowInfo was set.
                    vBitsItem.KeyValue = vRowInfor(ValueMember)
                    Items.Add(vBitsItem)
                    SetImageIndex(vBitsItem)
                Next
            Else
                For Each vRowInfor In mSourceData.Rows
                    vBitsItem = NewBitsItem(vRowInfor)
                    vBitsItem.KeyValue = vRowInfor(0) 'Cột đầu tiên được sử dụng làm thông tin xác định
                    Items.Add(vBitsItem)
                    SetImageIndex(vBitsItem)
                Next
            End If

            '3. DEFINE CAPTION 
            DoRedrawCaptionMode()
            EndUpdate()
            IsBusy = False
        Catch ex As Exception
            EndUpdate()
            IsBusy = False
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            MsgBox("Fill SourceTable:" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the DataTable fill but walks the view, so only rows passing its RowFilter appear, in
    ''' its Sort order. Items still hold the underlying DataRow, and InitDataIndex maps names
    ''' against the view's Table.
    ''' </summary>
    <CategoryAttribute("Bits Propeties"), DescriptionAttribute("Fill DataTableSource với ImageLevel và màu nền tương ứng của Item")>
    Public Sub Fill(ByVal dvDataViewSource As DataView)
        Try
            'i. PHÂN TÍCH MAPPING CÁC CỘT VÀ INDEX TRÊN DATA NGUỒN

            'ii. FILL CÁC CỘT CHO ITEM VÀ ĐẶT CÁC THÔNG TIN LIÊN QUAN ĐẾN IMAGE CHO ITEM
            BeginUpdate()
            IsBusy = True
            Items.Clear()
            mSourceData = dvDataViewSource
            If mSourceData Is Nothing OrElse mSourceData.Count <= 0 OrElse Not InitDataIndex() Then
                EndUpdate()
                IsBusy = False
                Exit Sub
            End If
            Dim vBitsItem As ListViewItemEx
            Dim vRowInfo As DataRowView
            If ValueMember <> "" Then
                For Each vRowInfo In mSourceData
                    vBitsItem = NewBitsItem(vRowInfo.Row)
                    vBitsItem.KeyValue = vRowInfo.Row(ValueMember)
                    Items.Add(vBitsItem)
                    SetImageIndex(vBitsItem)
                Next
            Else
                For Each vRowInfo In mSourceData
                    vBitsItem = NewBitsItem(vRowInfo.Row)
                    ' Without ValueMember, the key is the first column of the row view.
                    vBitsItem.KeyValue = vRowInfo(0)
                    Items.Add(vBitsItem)
                    SetImageIndex(vBitsItem)
                Next
            End If

            '3. DEFINE CAPTION 
            DoRedrawCaptionMode()
            EndUpdate()
            IsBusy = False
        Catch ex As Exception
            EndUpdate()
            IsBusy = False
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            MsgBox("Fill SourceTable:" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the level column, the level-color flag and the indent column as the control's
    ''' settings, which replaces those properties for later fills as well, then fills flat like the
    ''' other overloads. Items from this overload get no KeyValue.
    ''' </summary>
    <DescriptionAttribute("Fill DataTableSource với ImageLevel và màu nền tương ứng của Item")>
    Public Sub Fill(ByVal dtTableSource As DataTable, vLevelColumn As String, Optional ByVal vUseLevelColor As Boolean = False, Optional ByVal vIndentColumn As String = "")
        Try
            'i. PHÂN TÍCH MAPPING CÁC CỘT VÀ INDEX TRÊN DATA NGUỒN
            BeginUpdate()
            IsBusy = True
            mLevelColumn = vLevelColumn
            mUseLevelColor = vUseLevelColor
            mIndentColumn = vIndentColumn


            'ii. FILL CÁC CỘT CHO ITEM VÀ ĐẶT CÁC THÔNG TIN LIÊN QUAN ĐẾN IMAGE CHO ITEM
            mSourceData = dtTableSource
            Items.Clear()
            mSourceData = dtTableSource
            If mSourceData Is Nothing OrElse mSourceData.Rows.Count <= 0 OrElse Not InitDataIndex() Then
                IsBusy = False
                EndUpdate()
                Exit Sub
            End If
            Dim vRowInfor As DataRow
            Dim vBitsItem As ListViewItemEx
            For Each vRowInfor In mSourceData.Rows
                vBitsItem = NewBitsItem(vRowInfor)
                Items.Add(vBitsItem)
                SetImageIndex(vBitsItem)
            Next

            '3. DEFINE CAPTION 
            DoRedrawCaptionMode()
            IsBusy = False
            EndUpdate()
        Catch ex As Exception
            IsBusy = False
            EndUpdate()
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            MsgBox("Fill SourceTable:" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the item at the given position and repaints at once; an index out of range is logged
    ''' and shown instead of being thrown.
    ''' </summary>
    Public Sub REMOVE_ITEM(ByVal idx As Integer)
        Try
            Items.Item(idx).Remove()
            Me.Refresh()
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            MsgBox("REMOVE_ITEM:" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the index of the first item whose text, or for Column &gt; 0 any subitem, matches
    ''' sSearchText as a Like pattern of the same length, or -1. Example: "A?C" matches "ABC", but
    ''' "A*" does not match "ABC" because the lengths differ. A negative Column matches nothing.
    ''' </summary>
    Public Function IndexIN(ByVal sSearchText As String, ByVal Column As Integer, Optional ByVal bMatchCase As Boolean = False) As Long

        ' Any runtime error jumps to L0 and yields -1. With no columns, Columns.Count - 1 is -1,
        ' which does not fit the Byte iTotalColumn, so the search returns -1 at once.
        On Error GoTo L0
        Dim i As Integer = 0, iTotalColumn As Byte

        'Tim theo tu doan, chuoi  - Kieu Like
        iTotalColumn = Columns.Count - 1
        If Len(sSearchText) = 0 Then
            Return -1
        End If
        For i = 0 To Items.Count - 1
            'Match case
            If bMatchCase Then
                If Column = 0 Then 'Tim o Column Dau tien
                    If Items.Item(i).Text Like sSearchText And Len(Items.Item(i).Text) = Len(sSearchText) Then
                        Return i
                    End If
                Else
                    If Column > 0 Then 'Tim o Cac Subitem
                        ' Column is reused as the loop variable, so any positive value means every
                        ' subitem is searched. The case-sensitive loop starts at SubItems(0), the
                        ' item's own text, while the case-insensitive loop starts at 1.
                        For Column = 0 To iTotalColumn
                            If Items.Item(i).SubItems.Item(Column).Text Like sSearchText And Len(Items.Item(i).SubItems.Item(Column).Text) = Len(sSearchText) Then
                                Return i
                            End If
                        Next
                    End If
                End If
            Else ' Ko match case
                If Not bMatchCase Then
                    If Column = 0 Then 'Tim o Column Dau ti
                        ' Both sides are lowercased for the case-insensitive test, while the
                        ' length check compares the original strings.
                        If Items.Item(i).Text.ToLower Like sSearchText.ToLower And Len(Items.Item(i).Text) = Len(sSearchText) Then
                            Return i
                        End If
                    Else
                        If Column > 0 Then
                            For Column = 1 To iTotalColumn 'Tim o Cac SubItem
                                If Items.Item(i).SubItems.Item(Column).Text.ToLower Like sSearchText.ToLower And Len(Items.Item(i).SubItems.Item(Column).Text) = Len(sSearchText) Then
                                    Return i
                                End If
                            Next
                        End If
                    End If
                End If
            End If
        Next
        Return -1
L0:
        Return -1
    End Function

    ''' <summary>
    ''' Same matching as IndexIN but tests the item text and then the subitems of each item,
    ''' returning the first matching index or -1. An item with fewer subitems than there are columns
    ''' raises an error, and L0 then returns -1.
    ''' </summary>
    Public Function IndexOf(ByVal sSearchText As String, Optional ByVal bMatchCase As Boolean = False) As Long
        On Error GoTo L0
        Dim i As Integer = 0, iTotalColumn As Byte, j As Byte = 0
        'Tim theo tu doan, chuoi  - Kieu Like
        iTotalColumn = Columns.Count - 1
        If Len(sSearchText) = 0 Then
            Return -1
        End If
        For i = 0 To Items.Count - 1
            'Match case
            If bMatchCase Then
                If Items.Item(i).Text Like sSearchText And Len(Items.Item(i).Text) = Len(sSearchText) Then
                    Return i
                Else
                    For j = 0 To iTotalColumn
                        If Items.Item(i).SubItems.Item(j).Text Like sSearchText And Len(Items.Item(i).SubItems.Item(j).Text) = Len(sSearchText) Then
                            Return i
                        End If
                    Next
                End If
            Else
                If Not bMatchCase Then
                    If Items.Item(i).Text.ToLower Like sSearchText.ToLower And Len(Items.Item(i).Text) = Len(sSearchText) Then
                        Return i
                    Else
                        For j = 1 To iTotalColumn
                            If Items.Item(i).SubItems.Item(j).Text.ToLower Like sSearchText.ToLower And Len(Items.Item(i).SubItems.Item(j).Text) = Len(sSearchText) Then
                                Return i
                            End If
                        Next
                    End If
                End If
            End If
        Next
        Return -1
L0:
        Return -1
    End Function

    ''' <summary>
    ''' Looser than IndexIN. Case-sensitive mode uses the Like pattern without the length check, so
    ''' "AB*" finds "ABC"; case-insensitive mode instead looks for sSearchText anywhere in the text
    ''' with InStr, so "an" finds "Bananas". Returns the first matching index or -1.
    ''' </summary>
    Public Function GetClosestIndexIN(ByVal sSearchText As String, ByVal Column As Integer, Optional ByVal bMatchCase As Boolean = False) As Long
        On Error GoTo L0
        Dim i As Integer = 0, iTotalColumn As Byte
        'Tim theo tu doan, chuoi  - Kieu Like
        iTotalColumn = Columns.Count - 1
        If Len(sSearchText) = 0 Then
            Return -1
        End If
        For i = 0 To Items.Count - 1
            'Match case
            If bMatchCase Then
                If Column = 0 Then 'Tim o Column Dau tien
                    If Items.Item(i).Text Like sSearchText Then
                        Return i 'Phat hien ket qua dau tien thi ket thuc va return index
                    End If
                Else
                    If Column > 0 Then 'Tim o Cac Subitem
                        For Column = 0 To iTotalColumn
                            If Items.Item(i).SubItems.Item(Column).Text Like sSearchText Then
                                Return i
                            End If
                        Next
                    End If
                End If
            Else ' Ko match case
                If Not bMatchCase Then
                    If Column = 0 Then 'Tim o Column Dau ti
                        If InStr(Items.Item(i).Text.ToLower, sSearchText.ToLower) <> 0 Then
                            Return i
                        End If
                    Else
                        If Column > 0 Then
                            For Column = 1 To iTotalColumn 'Tim o Cac SubItem
                                If InStr(Items.Item(i).SubItems.Item(Column).Text.ToLower, sSearchText.ToLower) <> 0 Then
                                    Return i
                                End If
                            Next
                        End If
                    End If
                End If
            End If
        Next
        Return -1
L0:
        Return -1
    End Function

    ''' <summary>
    ''' Same matching rules as GetClosestIndexIN, applied to the item text and then each subitem of
    ''' every item.
    ''' </summary>
    Public Function GetClosestIndex(ByVal sSearchText As String, Optional ByVal bMatchCase As Boolean = False) As Long
        On Error GoTo L0
        Dim i As Integer = 0, iTotalColumn As Byte, j As Byte = 0
        'Tim theo tu doan, chuoi  - Kieu Like
        iTotalColumn = Columns.Count - 1
        If Len(sSearchText) = 0 Then
            Return -1
        End If
        For i = 0 To Items.Count - 1
            'Match case
            If bMatchCase Then
                If Items.Item(i).Text Like sSearchText Then
                    Return i 'Phat hien ket qua dau tien thi ket thuc va return index
                Else
                    For j = 0 To iTotalColumn
                        If Items.Item(i).SubItems.Item(j).Text Like sSearchText Then
                            Return i
                        End If
                    Next
                End If
            Else
                If Not bMatchCase Then
                    If InStr(Items.Item(i).Text.ToLower, sSearchText.ToLower) <> 0 Then
                        Return i
                    Else
                        For j = 1 To iTotalColumn
                            If InStr(Items.Item(i).SubItems.Item(j).Text.ToLower, sSearchText.ToLower) <> 0 Then
                                Return i
                            End If
                        Next
                    End If
                End If
            End If
        Next
        Return -1
L0:
        Return -1
    End Function

    ''' <summary>
    ''' Clears the selection, then selects and scrolls to items matching by GetClosestIndexIN rules.
    ''' With MultiSelect off it stops at the first match; with it on each matching item is selected.
    ''' Repainting is held between BeginUpdate and EndUpdate.
    ''' </summary>
    Public Sub SearchClosestsIN(ByVal sSearchText As String, ByVal Column As Integer, Optional ByVal bMatchCase As Boolean = False)
        On Error GoTo L0
        Dim i As Integer = 0, iTotalColumn As Byte
        'Tim theo tu doan, chuoi  - Kieu Like
        iTotalColumn = Columns.Count - 1
        If Len(sSearchText) = 0 Then Exit Sub
        BeginUpdate()
        With Me
            Dim j As ListViewItem
            ' An empty search text has already returned above, keeping the current selection;
            ' otherwise clearing here means a search with no match leaves nothing selected.
            For Each j In .SelectedItems
                j.Selected = False
            Next
            For i = 0 To .Items.Count - 1
                'Match case
                If bMatchCase Then
                    If Column = 0 Then 'Tim o Column Dau tien
                        If .Items.Item(i).Text Like sSearchText Then
                            .Items.Item(i).Selected = True
                            .Items.Item(i).EnsureVisible()
                            ' Exit For ends the item loop at the first match in single-select
                            ' mode; the subitem branch uses GoTo L0 because it must leave two
                            ' loops.
                            If Not .MultiSelect Then Exit For
                        End If
                    Else
                        If Column > 0 Then 'Tim o Cac Subitem
                            For Column = 0 To iTotalColumn
                                If .Items.Item(i).SubItems.Item(Column).Text Like sSearchText Then
                                    .Items.Item(i).Selected = True
                                    .Items.Item(i).EnsureVisible()
                                    ' L0 is also the error target and only ends the update, so
                                    ' jumping there works as a shared exit.
                                    If Not .MultiSelect Then GoTo L0
                                End If
                            Next
                        End If
                    End If
                Else ' Ko match case
                    If Not bMatchCase Then
                        If Column = 0 Then 'Tim o Column Dau ti
                            If InStr(.Items.Item(i).Text.ToLower, sSearchText.ToLower) <> 0 Then
                                .Items.Item(i).Selected = True
                                .Items.Item(i).EnsureVisible()
                                If Not .MultiSelect Then Exit For
                            End If
                        Else
                            If Column > 0 Then
                                For Column = 1 To iTotalColumn 'Tim o Cac SubItem
                                    If InStr(.Items.Item(i).SubItems.Item(Column).Text.ToLower, sSearchText.ToLower) <> 0 Then
                                        .Items.Item(i).Selected = True
                                        .Items.Item(i).EnsureVisible()
                                        If Not .MultiSelect Then GoTo L0
                                    End If
                                Next
                            End If
                        End If
                    End If
                End If
            Next
        End With
        EndUpdate()
        Exit Sub
L0:
        EndUpdate()
    End Sub

    ''' <summary>
    ''' Selection form of GetClosestIndex: tests the item text and then each subitem, selecting and
    ''' scrolling to matches as SearchClosestsIN does.
    ''' </summary>
    Public Sub SearchClosests(ByVal sSearchText As String, Optional ByVal bMatchCase As Boolean = False)
        On Error GoTo L1
        Dim i As Integer = 0, iTotalColumn As Byte, j As Byte = 0
        'Tim theo tu doan, chuoi  - Kieu Like
        iTotalColumn = Columns.Count - 1
        If Len(sSearchText) = 0 Then Exit Sub
        BeginUpdate()
        With Me
            Dim x As ListViewItem
            For Each x In .SelectedItems
                x.Selected = False
            Next
            For i = 0 To .Items.Count - 1
                'Match case
                If bMatchCase Then
                    If .Items.Item(i).Text Like sSearchText Then
                        .Items.Item(i).Selected = True
                        .Items.Item(i).EnsureVisible()
                        If Not .MultiSelect Then Exit For
                    Else
                        For j = 0 To iTotalColumn
                            If .Items.Item(i).SubItems.Item(j).Text Like sSearchText Then
                                .Items.Item(i).Selected = True
                                .Items.Item(i).EnsureVisible()
                                If Not .MultiSelect Then GoTo L0
                            End If
                        Next
                    End If
                Else
                    If Not bMatchCase Then
                        If InStr(.Items.Item(i).Text.ToLower, sSearchText.ToLower) <> 0 Then
                            .Items.Item(i).Selected = True
                            .Items.Item(i).EnsureVisible()
                            If Not .MultiSelect Then Exit For
                        Else
                            For j = 1 To iTotalColumn
                                If InStr(.Items.Item(i).SubItems.Item(j).Text.ToLower, sSearchText.ToLower) <> 0 Then
                                    .Items.Item(i).Selected = True
                                    .Items.Item(i).EnsureVisible()
                                    If Not .MultiSelect Then GoTo L0
                                End If
                            Next
                        End If
                    End If
                End If
            Next
        End With
L0:
        EndUpdate()
        Exit Sub
L1:
        EndUpdate()
    End Sub

    ''' <summary>
    ''' Clears the selection and selects only the first item matching by the same-length Like rule
    ''' of IndexOf, whatever MultiSelect is, then scrolls it into view.
    ''' </summary>
    Public Sub FindFirst(ByVal sSearchText As String, Optional ByVal bMatchCase As Boolean = False)
        On Error GoTo L1
        Dim i As Integer = 0, iTotalColumn As Byte, j As Byte = 0
        'Tim theo tu doan, chuoi  - Kieu Like
        iTotalColumn = Columns.Count - 1
        If Len(sSearchText) = 0 Then Exit Sub
        BeginUpdate()
        With Me
            Dim x As ListViewItem
            For Each x In .SelectedItems
                x.Selected = False
            Next
            For i = 0 To .Items.Count - 1
                'Match case
                If bMatchCase = True Then
                    ' Exit For here and GoTo L0 below both stop at the first hit; L0 ends the
                    ' update.
                    If .Items.Item(i).Text Like sSearchText And Len(.Items.Item(i).Text) = Len(sSearchText) Then
                        .Items.Item(i).Selected = True
                        .Items.Item(i).EnsureVisible()
                        Exit For
                    Else
                        For j = 0 To iTotalColumn
                            If .Items.Item(i).SubItems.Item(j).Text Like sSearchText And Len(.Items.Item(i).SubItems.Item(j).Text) = Len(sSearchText) Then
                                .Items.Item(i).Selected = True
                                .Items.Item(i).EnsureVisible()
                                GoTo L0
                            End If
                        Next
                    End If
                Else
                    If bMatchCase = False Then '-> KO Match case
                        If .Items.Item(i).Text.ToLower Like sSearchText.ToLower And Len(.Items.Item(i).Text) = Len(sSearchText) Then
                            .Items.Item(i).Selected = True
                            .Items.Item(i).EnsureVisible()
                            Exit For
                        Else
                            For j = 1 To iTotalColumn
                                If .Items.Item(i).SubItems.Item(j).Text.ToLower Like sSearchText.ToLower And Len(.Items.Item(i).SubItems.Item(j).Text) = Len(sSearchText) Then
                                    .Items.Item(i).Selected = True
                                    .Items.Item(i).EnsureVisible()
                                    GoTo L0
                                End If
                            Next
                        End If
                    End If
                End If
            Next
        End With
L0:
        EndUpdate()
        Exit Sub
L1:
        EndUpdate()
    End Sub

    ''' <summary>
    ''' Continues a search from StartIndex with FindFirst's matching; pass the position after the
    ''' previous hit to move past it. A StartIndex past the end selects nothing.
    ''' </summary>
    Public Sub FindNext(ByVal sSearchText As String, ByVal StartIndex As Integer, Optional ByVal bMatchCase As Boolean = False)
        On Error GoTo L1
        'Ham nay su dung trong truong hop FindFirst qua roi
        Dim i As Integer = 0, iTotalColumn As Byte, j As Byte = 0
        'Tim theo tu doan, chuoi  - Kieu Like
        iTotalColumn = Columns.Count - 1
        If Len(sSearchText) = 0 Then Exit Sub
        BeginUpdate()
        ' The control is switched to full-row, single selection, and these settings stay after the
        ' call.
        FullRowSelect = True
        MultiSelect = False
        With Me
            Dim x As ListViewItem
            For Each x In .SelectedItems
                x.Selected = False
            Next
            For i = StartIndex To .Items.Count - 1
                'Match case
                If bMatchCase = True Then
                    If .Items.Item(i).Text Like sSearchText And Len(.Items.Item(i).Text) = Len(sSearchText) Then
                        .Items.Item(i).Selected = True
                        .Items.Item(i).EnsureVisible()
                        Exit For
                    Else
                        For j = 0 To iTotalColumn
                            If .Items.Item(i).SubItems.Item(j).Text Like sSearchText And Len(.Items.Item(i).SubItems.Item(j).Text) = Len(sSearchText) Then
                                .Items.Item(i).Selected = True
                                .Items.Item(i).EnsureVisible()
                                GoTo L0
                            End If
                        Next
                    End If
                Else
                    If bMatchCase = False Then '-> KO Match case
                        If .Items.Item(i).Text.ToLower Like sSearchText.ToLower And Len(.Items.Item(i).Text) = Len(sSearchText) Then
                            .Items.Item(i).Selected = True
                            .Items.Item(i).EnsureVisible()
                            Exit For
                        Else
                            For j = 1 To iTotalColumn
                                If .Items.Item(i).SubItems.Item(j).Text.ToLower Like sSearchText.ToLower And Len(.Items.Item(i).SubItems.Item(j).Text) = Len(sSearchText) Then
                                    .Items.Item(i).Selected = True
                                    .Items.Item(i).EnsureVisible()
                                    GoTo L0
                                End If
                            Next
                        End If
                    End If
                End If
            Next
        End With
L0:
        EndUpdate()
        Exit Sub
L1:
        EndUpdate()
    End Sub


#End Region

    ' Properties

    Private mIsBusy As Boolean = False
    ''' <summary>
    ''' DataTable or DataView of the last fill, typed Object, so members such as Rows, Count and
    ''' Table are bound at run time.
    ''' </summary>
    Private mSourceData As Object
    Private mDataColumns() As String
    Private mRedrawCaptionMode As enmRedrawCaptionModeMode = enmRedrawCaptionModeMode.NoChange
    ''' <summary>
    ''' Defaults give six IndentChar characters per level, with "-" as the character.
    ''' </summary>
    Private mIndent As Integer = 6
    Private mIndentChar As String = "-"
    Private mIndentColumn As String = ""
    Private mLevelColumn As String = ""
    Private mUseLevelColor As Boolean = False
    Private mItemFontSet As Boolean = False


    Private mImageKeyColumn As String = ""
    Private mImageIndex As Integer = 0
    Private mImageIndexDetail As Integer = 0
    Private mStateImageIndex As Integer = 0
    Private mCheckDetailColumn As String = ""

    ''' <summary>
    ''' ID and parent-ID column names for the tree filter, set by FillAsTree and read by
    ''' AddTreeItem.
    ''' </summary>
    Private mParentColumn As String = ""
    Private mIdentifyColumn As String = ""
    ''' <summary>
    ''' On by default, so fills stretch the last column unless the property is turned off.
    ''' </summary>
    Private mExtendLastCol As Boolean = True
    Private mValueMember As String = ""
    ''' <summary>
    ''' Data column indices resolved by InitDataIndex; -1 means the level, indent or detail feature
    ''' is off.
    ''' </summary>
    Private mIdxLevelCol As Integer
    Private mIdxIndentCol As Integer
    Private mIdxCheckDetailCol As Integer

    ''' <summary>
    ''' Design-time designer offering an "About Bits" verb; choosing it opens AboutForm as a modal
    ''' dialog.
    ''' </summary>
    Friend Class BitsListViewDesigner
        Inherits ControlDesigner
        Private verbi As DesignerVerbCollection
        Private Sub OnVerbBitsInformazion(ByVal sender As Object, ByVal e As EventArgs)
            Dim myForm As TELDARA.CoreLib.AboutForm = New TELDARA.CoreLib.AboutForm
            myForm.ShowDialog()
        End Sub

        Public Overrides ReadOnly Property Verbs() As DesignerVerbCollection
            Get
                ' The verb collection is created on first request and returned again on later
                ' requests.
                If (verbi Is Nothing) Then
                    verbi = New DesignerVerbCollection
                    verbi.Add(New DesignerVerb("About Bits", New EventHandler(AddressOf OnVerbBitsInformazion)))
                End If
                Return verbi
            End Get
        End Property
    End Class
End Class
