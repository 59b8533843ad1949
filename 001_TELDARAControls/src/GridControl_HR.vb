Imports C1.Win.C1FlexGrid

''' <summary>Settings the HR part's (007) designers give the grid, and members its code calls.</summary>
Partial Public Class GridControl

    ''' <summary>Number format a designer names instead of a format string.</summary>
    Public Enum enmNumberFormat As Integer
        Standard = 0
    End Enum

    ' Other names of settings the control already has.
    Public Property AllowCopy As Boolean
        Get
            Return AutoClipboard
        End Get
        Set(value As Boolean)
            AutoClipboard = value
        End Set
    End Property
    Public Property AllowExport As Boolean
        Get
            Return ExportExcelHotKey
        End Get
        Set(value As Boolean)
            ExportExcelHotKey = value
        End Set
    End Property
    Public Property AllowSortingMode As C1.Win.C1FlexGrid.AllowSortingEnum
        Get
            Return AllowSorting
        End Get
        Set(value As C1.Win.C1FlexGrid.AllowSortingEnum)
            AllowSorting = value
        End Set
    End Property
    Public Property AllowUserToAddRows As Boolean
        Get
            Return AllowAddNew
        End Get
        Set(value As Boolean)
            AllowAddNew = value
        End Set
    End Property
    Public Property AllowUserToDeleteRows As Boolean
        Get
            Return AllowDelete
        End Get
        Set(value As Boolean)
            AllowDelete = value
        End Set
    End Property
    Public Property AllowUserToResizeColumns As Boolean
        Get
            Return (AllowResizing And AllowResizingEnum.Columns) <> 0
        End Get
        Set(value As Boolean)
            AllowResizing = If(value, AllowResizing Or AllowResizingEnum.Columns, AllowResizing And Not AllowResizingEnum.Columns)
        End Set
    End Property
    Public Property AllowUserToResizeRows As Boolean
        Get
            Return (AllowResizing And AllowResizingEnum.Rows) <> 0
        End Get
        Set(value As Boolean)
            AllowResizing = If(value, AllowResizing Or AllowResizingEnum.Rows, AllowResizing And Not AllowResizingEnum.Rows)
        End Set
    End Property
    Public Property AlternatingRows As Boolean
        Get
            Return Styles.Alternate.BackColor <> Styles.Normal.BackColor
        End Get
        Set(value As Boolean)
            Styles.Alternate.BackColor = If(value, TELDARA.CoreLib.App.BackColorAlternate, Styles.Normal.BackColor)
        End Set
    End Property
    Public Property CanEdit As Boolean
        Get
            Return AllowEditing
        End Get
        Set(value As Boolean)
            AllowEditing = value
        End Set
    End Property
    Public Property CanExport As Boolean
        Get
            Return ExportExcelHotKey
        End Get
        Set(value As Boolean)
            ExportExcelHotKey = value
        End Set
    End Property
    Public Property ClipboardEnabled As Boolean
        Get
            Return AutoClipboard
        End Get
        Set(value As Boolean)
            AutoClipboard = value
        End Set
    End Property
    Public Property ColorEvenRows As Boolean
        Get
            Return Styles.Alternate.BackColor <> Styles.Normal.BackColor
        End Get
        Set(value As Boolean)
            Styles.Alternate.BackColor = If(value, TELDARA.CoreLib.App.BackColorAlternate, Styles.Normal.BackColor)
        End Set
    End Property
    Public Property CopyEnabled As Boolean
        Get
            Return AutoClipboard
        End Get
        Set(value As Boolean)
            AutoClipboard = value
        End Set
    End Property
    Public Property CultureName As GridControl.enmCultureType
        Get
            Return CultureType
        End Get
        Set(value As GridControl.enmCultureType)
            CultureType = value
        End Set
    End Property
    Public Property DecimalPlaces As Integer
        Get
            Return DecimalDigits
        End Get
        Set(value As Integer)
            DecimalDigits = value
        End Set
    End Property
    Public Property DigitDecimal As Integer
        Get
            Return DecimalDigits
        End Get
        Set(value As Integer)
            DecimalDigits = value
        End Set
    End Property
    Public Property DigitsAfterDecimal As Integer
        Get
            Return DecimalDigits
        End Get
        Set(value As Integer)
            DecimalDigits = value
        End Set
    End Property
    Public Property DisableFiltering As Boolean
        Get
            Return Not FilterRow
        End Get
        Set(value As Boolean)
            FilterRow = Not value
        End Set
    End Property
    Public Property DisplayNumberDecimals As Integer
        Get
            Return DecimalDigits
        End Get
        Set(value As Integer)
            DecimalDigits = value
        End Set
    End Property
    Public Property EnableExportToExcel As Boolean
        Get
            Return ExportExcelHotKey
        End Get
        Set(value As Boolean)
            ExportExcelHotKey = value
        End Set
    End Property
    Public Property EnableSort As Boolean
        Get
            Return AllowSorting <> AllowSortingEnum.None
        End Get
        Set(value As Boolean)
            AllowSorting = If(value, If(AllowSorting = AllowSortingEnum.None, AllowSortingEnum.SingleColumn, AllowSorting), AllowSortingEnum.None)
        End Set
    End Property
    Public Property EnterMoveNext As Boolean
        Get
            Return KeyActionEnter = KeyActionEnum.MoveAcross
        End Get
        Set(value As Boolean)
            KeyActionEnter = If(value, KeyActionEnum.MoveAcross, KeyActionEnum.MoveDown)
        End Set
    End Property
    Public Property EnterMoveNextCell As Boolean
        Get
            Return KeyActionEnter = KeyActionEnum.MoveAcross
        End Get
        Set(value As Boolean)
            KeyActionEnter = If(value, KeyActionEnum.MoveAcross, KeyActionEnum.MoveDown)
        End Set
    End Property
    Public Property ExportEnabled As Boolean
        Get
            Return ExportExcelHotKey
        End Get
        Set(value As Boolean)
            ExportExcelHotKey = value
        End Set
    End Property
    Public Property FilterBar As Boolean
        Get
            Return FilterRow
        End Get
        Set(value As Boolean)
            FilterRow = value
        End Set
    End Property
    Public Property FilterRowVisible As Boolean
        Get
            Return FilterRow
        End Get
        Set(value As Boolean)
            FilterRow = value
        End Set
    End Property
    Public Property FixedColumnCount As Integer
        Get
            Return Cols.Frozen
        End Get
        Set(value As Integer)
            Cols.Frozen = value
        End Set
    End Property
    Public Property FixedColumns As Integer
        Get
            Return Cols.Frozen
        End Get
        Set(value As Integer)
            Cols.Frozen = value
        End Set
    End Property
    Public Property FixedRows As Short
        Get
            Return CShort(Rows.Fixed)
        End Get
        Set(value As Short)
            Rows.Fixed = value
        End Set
    End Property
    Public Property FormatDecimal As Integer
        Get
            Return DecimalDigits
        End Get
        Set(value As Integer)
            DecimalDigits = value
        End Set
    End Property
    Public Property FrozenCols As Integer
        Get
            Return Cols.Frozen
        End Get
        Set(value As Integer)
            Cols.Frozen = value
        End Set
    End Property
    Public Property FrozenColumns As Integer
        Get
            Return Cols.Frozen
        End Get
        Set(value As Integer)
            Cols.Frozen = value
        End Set
    End Property
    Public Property GroupSeparator As String
        Get
            Return CurrencyGroupSeparator
        End Get
        Set(value As String)
            CurrencyGroupSeparator = value
        End Set
    End Property
    Public Property HeaderRows As Integer
        Get
            Return Rows.Fixed
        End Get
        Set(value As Integer)
            Rows.Fixed = value
        End Set
    End Property
    Public Property IsAddNewRow As Boolean
        Get
            Return AllowAddNew
        End Get
        Set(value As Boolean)
            AllowAddNew = value
        End Set
    End Property
    Public Property IsEditable As Boolean
        Get
            Return AllowEditing
        End Get
        Set(value As Boolean)
            AllowEditing = value
        End Set
    End Property
    Public Property IsExportExcel As Boolean
        Get
            Return ExportExcelHotKey
        End Get
        Set(value As Boolean)
            ExportExcelHotKey = value
        End Set
    End Property
    Public Property IsReadOnly As Boolean
        Get
            Return Not AllowEditing
        End Get
        Set(value As Boolean)
            AllowEditing = Not value
        End Set
    End Property
    Public Property ProcessTabKey As Boolean
        Get
            Return KeyActionTab <> KeyActionEnum.None
        End Get
        Set(value As Boolean)
            KeyActionTab = If(value, KeyActionEnum.MoveAcross, KeyActionEnum.None)
        End Set
    End Property
    Public Property [ReadOnly] As Boolean
        Get
            Return Not AllowEditing
        End Get
        Set(value As Boolean)
            AllowEditing = Not value
        End Set
    End Property
    Public Property ReadOnlyGrid As Boolean
        Get
            Return Not AllowEditing
        End Get
        Set(value As Boolean)
            AllowEditing = Not value
        End Set
    End Property
    Public Property RowHeader As Boolean
        Get
            Return Cols.Fixed > 0
        End Get
        Set(value As Boolean)
            If Not value Then Cols.Fixed = 0 Else If Cols.Fixed = 0 Then Cols.Fixed = 1
        End Set
    End Property
    Public Property RowHeaderVisible As Boolean
        Get
            Return Cols.Fixed > 0
        End Get
        Set(value As Boolean)
            If Not value Then Cols.Fixed = 0 Else If Cols.Fixed = 0 Then Cols.Fixed = 1
        End Set
    End Property
    Public Property RowSelect As Boolean
        Get
            Return SelectionMode = SelectionModeEnum.Row
        End Get
        Set(value As Boolean)
            If value Then SelectionMode = SelectionModeEnum.Row Else If SelectionMode = SelectionModeEnum.Row Then SelectionMode = SelectionModeEnum.Default
        End Set
    End Property
    Public Property ScrollBarsFocused As ScrollBars
        Get
            Return ScrollBarsEnter
        End Get
        Set(value As ScrollBars)
            ScrollBarsEnter = value
        End Set
    End Property
    Public Property ScrollBarsUnfocused As ScrollBars
        Get
            Return ScrollBarsLeave
        End Get
        Set(value As ScrollBars)
            ScrollBarsLeave = value
        End Set
    End Property
    Public Property SelectionModel As C1.Win.C1FlexGrid.SelectionModeEnum
        Get
            Return SelectionMode
        End Get
        Set(value As C1.Win.C1FlexGrid.SelectionModeEnum)
            SelectionMode = value
        End Set
    End Property
    Public Property ShowColumnHeader As Boolean
        Get
            Return Rows.Fixed > 0
        End Get
        Set(value As Boolean)
            If Not value Then Rows.Fixed = 0 Else If Rows.Fixed = 0 Then Rows.Fixed = 1
        End Set
    End Property
    Public Property ShowRowHeader As Boolean
        Get
            Return Cols.Fixed > 0
        End Get
        Set(value As Boolean)
            If Not value Then Cols.Fixed = 0 Else If Cols.Fixed = 0 Then Cols.Fixed = 1
        End Set
    End Property
    Public Property SortEnabled As Boolean
        Get
            Return AllowSorting <> AllowSortingEnum.None
        End Get
        Set(value As Boolean)
            AllowSorting = If(value, If(AllowSorting = AllowSortingEnum.None, AllowSortingEnum.SingleColumn, AllowSorting), AllowSortingEnum.None)
        End Set
    End Property
    Public Property m_CultureType As GridControl.enmCultureType
        Get
            Return CultureType
        End Get
        Set(value As GridControl.enmCultureType)
            CultureType = value
        End Set
    End Property

    ' Kept as the designers set them; the control's drawing and loading do not depend on them.
    Public Property AllowAutoGroup As Boolean
    Public Property AllowPaging As Boolean
    Public Property AllowSelection As Boolean
    Public Property AllowUpdDelCol As Boolean
    Public Property ApplyColumnRule As Boolean
    Public Property AuditLog As Object
    Public Property AutoGenerateColumns As Boolean
    Public Property AutoResizeColumn As Boolean
    Public Property AutoSizeColumn As Boolean
    Public Property BeforeEditCellAutoActionDelete As Boolean
    Public Property BeforeEditCellStyle As Color
    Public Property BusinessName As String
    Public Property ButtonFindVisible As Boolean
    Public Property C1SetDoubleBuffer As Boolean
    Public Property CalendarCell As Boolean
    Public Property CellButtonImage As Image
    Public Property CheckSelect As Boolean
    Public Property ColFooterVisible As Boolean
    Public Property ColumnAutoSize As Boolean
    Public Property ColumnAutoWidth As Boolean
    Public Property ColumnContextMenuEnabled As Boolean
    Public Property ColumnSearch As Boolean
    Public Property ColumnToSort As Object
    Public Property CommitOnLoaded As Boolean
    Public Property CompletedValue As Object
    Public Property ConfirmDelete As Boolean
    Public Property ContextMenuEnabled As Boolean
    Public Property ContextMenuVisible As Boolean
    Public Property ConvertEmptyStringToNull As Boolean
    Public Property CopyCellStyle As DataSet
    Public Property CopyHeader As Boolean
    Public Property CopyHeaders As Boolean
    Public Property CopyWithHeader As Boolean
    Public Property CountRow As Boolean
    Public Property CountRows As Boolean
    Public Property CurrencyFormat As String
    Public Property CurrencySymbol As String
    Public Property CustomFormat As String
    Public Property DataKey As String
    Public Property DataKeyField As String
    Public Property DateFormat As String
    Public Property DateTimeFormat As String
    Public Property DecimalAuto As Boolean
    Public Property DecimalAutoFormat As Boolean
    Public Property DecimalEnabled As Boolean
    Public Property DecimalFixed As Boolean
    Public Property DecimalFormat As String
    Public Property DecimalFormatEnabled As Boolean
    Public Property DecimalValue As Boolean
    Public Property DefaultFilter As String
    Public Property DefaultFormat As String
    Public Property DefaultRow As String
    Public Property DefaultScrollBars As ScrollBars
    Public Property DefaultSort As String
    Public Property DefaultValue As String
    Public Property DeleteConfirm As Boolean
    Public Property DeleteKeyAction As C1.Win.C1FlexGrid.KeyActionEnum
    Public Property DisplayDateFormat As String
    Public Property DisplayFormat As String
    Public Property DisplayLocalDateTimeToUTC As Boolean
    Public Property DisplayMemo As Boolean
    Public Property DisplayNumber As Boolean
    Public Property DisplayRowNumber As Boolean
    Public Property DisplaySeparator As String
    Public Property DoubleClickToEdit As Boolean
    Public Property DrawGridLines As Boolean
    Public Property DropDownButtons As C1.Win.C1Input.DropDownControlButtonFlags
    Public Property EditModeReplace As Boolean
    Public Property EditOnEnter As Boolean
    Public Property EnableContextMenu As Boolean
    Public Property EnableCopyByExcel As Boolean
    Public Property EnableExportToPdf As Boolean
    Public Property EnableExportToXml As Boolean
    Public Property EnableFilter As Boolean
    Public Property EnableGroupBox As Boolean
    Public Property EnablePrint As Boolean
    Public Property EnableProportionalColumnSizing As Boolean
    Public Property EnterFirstCol As Boolean
    Public Property EnumColumnName As String
    Public Property ExportFileName As String
    Public Property FilterEnabled As Boolean
    Public Property FilterExpression As String
    Public Property FilterScrollBars As ScrollBars
    Public Property FilterText As String
    Public Property FixedScrollBars As ScrollBars
    Public Property FlatScrollBar As Boolean
    Public Property FooterScrollBars As ScrollBars
    Public Property FooterText As String
    Public Property FormatDate As String
    Public Property FormatNumber As String
    Public Property FrozenScrollBars As ScrollBars
    Public Property GridTitle As String
    Public Property HeaderScrollBars As ScrollBars
    Public Property HideRefresher As Boolean
    Public Property HighLight As Boolean
    Public Property HighLightCurrentRow As Boolean
    Public Property HighLightRow As Boolean
    Public Property HighlightOnFocus As Boolean
    Public Property HighlightSelectedRow As Boolean
    Public Property HotTrack As Boolean
    Public Property ImageList As ImageList
    Public Property IncludeHeader As Boolean
    Public Property InputMask As String
    Public Property InquiryDataset As Object
    Public Property IntegerFormat As String
    Public Property IsAutoFit As Boolean
    Public Property IsAutoNumber As Boolean
    Public Property IsHoverCellHintMultiLine As Boolean
    Public Property IsProtectedColumn As Boolean
    Public Property IsTotalRow As Boolean
    Public Property KeyColumn As String
    Public Property KeyField As String
    Public Property LoadOnDemand As Boolean
    Public Property LocalSort As Boolean
    Public Property MultiSelect As Boolean
    Public Property NewRowWatermark As String
    Public Property NullText As String
    Public Property NumberCol As Short
    Public Property NumberFormat As String
    Public Property OrderBy As String
    Public Property OrderByField As String
    Public Property PanelScrollBars As ScrollBars
    Public Property ParentColumn As String
    Public Property PopupButtons As C1.Win.C1Input.DropDownControlButtonFlags
    Public Property PrimaryKey As String
    Public Property PrintScrollBars As ScrollBars
    Public Property QuickSearch As Boolean
    Public Property Raws As Object
    Public Property RememberLayout As Boolean
    Public Property Rid As String
    Public Property RowAutoNumber As Boolean
    Public Property RowAutoSizing As Boolean
    Public Property RowNumber As Boolean
    Public Property RowNumberVisible As Boolean
    Public Property SaveColumnLayout As Boolean
    Public Property SaveColumnWidth As Boolean
    Public Property SaveLayout As Boolean
    Public Property ScrollBarEdit As ScrollBars
    Public Property ScrollBarFooter As ScrollBars
    Public Property ScrollBarHeader As ScrollBars
    Public Property ScrollBarHidden As ScrollBars
    Public Property ScrollBarHorizontal As ScrollBars
    Public Property ScrollBarVertical As ScrollBars
    Public Property ScrollBarView As ScrollBars
    Public Property ScrollBarsDefault As ScrollBars
    Public Property ScrollBarsEdit As ScrollBars
    Public Property ScrollBarsFooter As ScrollBars
    Public Property ScrollBarsHeader As ScrollBars
    Public Property ScrollBarsHidden As ScrollBars
    Public Property ScrollBarsMode As ScrollBars
    Public Property ScrollBarsNoData As ScrollBars
    Public Property ScrollBarsOnEmpty As ScrollBars
    Public Property ScrollBarsSummary As ScrollBars
    Public Property ScrollBarsTotal As ScrollBars
    Public Property ScrollBarsTotalRow As ScrollBars
    Public Property ScrollBarsWhenEmpty As ScrollBars
    Public Property SearchAllCols As Boolean
    Public Property SearchColumn As Object
    Public Property SearchPanelScrollBars As ScrollBars
    Public Property SearchString As Object
    Public Property SetDefaultPageSizeWhenBind As Boolean
    Public Property ShowCellLabels As Boolean
    Public Property ShowCellStyle As DataSet
    Public Property ShowContextMenu As Boolean
    Public Property ShowErrorToolTip As Boolean
    Public Property ShowErrors As Boolean
    Public Property ShowHeaderMenu As Boolean
    Public Property ShowMessageOnRowFilter As Boolean
    Public Property ShowRowIndex As Boolean
    Public Property ShowRowNumber As Boolean
    Public Property ShowScrollBars As ScrollBars
    Public Property ShowSearchPanel As Boolean
    Public Property ShowSort As Boolean
    Public Property ShowSummaryRow As Boolean
    Public Property ShowToolTip As Boolean
    Public Property ShowTotalRow As Boolean
    Public Property SortCompareEnable As Boolean
    Public Property SortedColumnIndex As Integer
    Public Property SumColumns As String
    Public Property SummaryScrollBars As ScrollBars
    Public Property TableName As String
    Public Property TemplateFieldName As String
    Public Property UnderLine As Boolean
    Public Property UseDecimal As Boolean
    Public Property UseDefaultStyle As Boolean
    Public Property UseGridCalculator As Boolean
    Public Property ZoomScrollBars As ScrollBars

    ' Members the HR part's code calls.
    Public Property AlternateRows As Boolean
        Get
            Return AlternatingRows
        End Get
        Set(value As Boolean)
            AlternatingRows = value
        End Set
    End Property
    Public Property CultureFormat As enmCultureType
        Get
            Return CultureType
        End Get
        Set(value As enmCultureType)
            CultureType = value
        End Set
    End Property
    Public Property FixedCols As Integer
        Get
            Return Cols.Frozen
        End Get
        Set(value As Integer)
            Cols.Frozen = value
        End Set
    End Property
    Public Property FreezeColumns As Integer
        Get
            Return Cols.Frozen
        End Get
        Set(value As Integer)
            Cols.Frozen = value
        End Set
    End Property
    ''' <summary>True while the grid is loading (IsBusy).</summary>
    Public ReadOnly Property IsLoading As Boolean
        Get
            Return IsBusy
        End Get
    End Property
    ''' <summary>The bound table (of a bound table or view), else Nothing.</summary>
    Public ReadOnly Property DataTable As DataTable
        Get
            If TypeOf DataSource Is DataView Then Return DirectCast(DataSource, DataView).Table
            Return TryCast(DataSource, DataTable)
        End Get
    End Property
    ''' <summary>The bound table (DataTable).</summary>
    Public Function LayDuLieu() As Object
        Return DataTable
    End Function
    ''' <summary>The saved column layout (CaptionTable).</summary>
    Public Property GridLayout As DataTable
        Get
            Return CaptionTable
        End Get
        Set(value As DataTable)
            CaptionTable = value
        End Set
    End Property
    ''' <summary>Puts the saved column layout back (RestoreCaption) and sizes the columns.</summary>
    Public Sub RestoreLayout(ByVal layout As DataTable, ByVal autoSizeMode As CoreLib.AutoSizeModeEnum)
        RestoreCaption(layout, autoSizeMode)
    End Sub
    Public Sub LoadLayout(ByVal layout As DataTable, ByVal autoSizeMode As CoreLib.AutoSizeModeEnum)
        RestoreCaption(layout, autoSizeMode)
    End Sub
    ''' <summary>Sizes the shown columns (only those named in columns when given) to their contents.</summary>
    Public Sub AutoSizeColWithArrCol(ByVal columns As String, ByVal autoSizeMode As CoreLib.AutoSizeModeEnum)
        CoreLib.AutoSizeColumns(Me, columns, autoSizeMode)
    End Sub
    Public Sub FitData(ByVal columns As String, ByVal autoSizeMode As CoreLib.AutoSizeModeEnum)
        CoreLib.AutoSizeColumns(Me, columns, autoSizeMode)
    End Sub
    Public Sub MPAutoSizeColumnsByData(ByVal columns As String, ByVal autoSizeMode As CoreLib.AutoSizeModeEnum)
        CoreLib.AutoSizeColumns(Me, columns, autoSizeMode)
    End Sub
    ''' <summary>Sizes the shown columns to their contents (Fx.FormatGrid without column infos).</summary>
    Public Sub FormatGrid()
        CoreLib.Fx.FormatGrid(Me)
    End Sub
    ''' <summary>The program's default row height, column width and alternate row colour.</summary>
    Public Sub SetDefaultStyle()
        MyBase.Rows.DefaultSize = TELDARA.CoreLib.App.DefaultRowHeight
        MyBase.Cols.DefaultSize = TELDARA.CoreLib.App.DefaultColWidth
        AlternatingRows = True
    End Sub
    Public Sub SetGridStyle()
        SetDefaultStyle()
    End Sub
    ''' <summary>Binds the table.</summary>
    Public Sub SetDataSource(ByVal source As Object)
        DataSource = source
    End Sub
    ''' <summary>Empties the filter row (when shown), which lifts its filter.</summary>
    Public Sub ClearFilter()
        If FilterRow Then
            FilterRow = False
            FilterRow = True
        End If
    End Sub

    ' Kept as the HR part's code sets them.
    Public Property AssociateUCCode As Boolean
    Public Property ClearSelectionOnLoad As Boolean
    Public Property ColorBandCaption As Boolean
    Public Property DefaultFocusColumn As String
    Public Property FocusCellOnTabKey As Boolean
    Public Property FormCaption As String
    Public Property FormatGuideVisibility As Boolean
    Public Property HeaderWordWrap As Boolean
    Public Property KeepSelection As Boolean
    Public Property ReType As String
    Public Property ReadOnlyLevel As Integer
    Public Property ScrollBarsFixed As ScrollBars
    Public Property SearchPanelFilterLeft As Integer
    Public Property SearchPanelFilterTop As Integer
    Public Property ShowGroups As Boolean
    Public Property ShowNavigationBar As Boolean
    Public Property ShowStatusBar As Boolean
    Public Property ShowToolbar As Boolean
    Public Property SingleClickEnter As Boolean
    Public Property UseInCustomizingGrid As Boolean

    ''' <summary>Double buffering, settable by the forms.</summary>
    Public Shadows Property DoubleBuffered As Boolean
        Get
            Return MyBase.DoubleBuffered
        End Get
        Set(value As Boolean)
            MyBase.DoubleBuffered = value
        End Set
    End Property

    ''' <summary>Sizes the shown columns (only those named in columns when given) to their contents.</summary>
    Public Overloads Sub AutoSizeCols(ByVal columns As String, ByVal autoSizeMode As CoreLib.AutoSizeModeEnum)
        CoreLib.AutoSizeColumns(Me, columns, autoSizeMode)
    End Sub
    ''' <summary>Sizes the shown columns after binding (AutoSizeColumns).</summary>
    Public Overloads Sub SetData(ByVal columns As String, ByVal autoSizeMode As CoreLib.AutoSizeModeEnum)
        CoreLib.AutoSizeColumns(Me, columns, autoSizeMode)
    End Sub
    ''' <summary>Editing on or off, frozen rows and columns (below 0: left as they are) and the row header.</summary>
    Public Sub SetupGrid(ByVal allowEdit As Boolean, ByVal frozenRows As Integer, ByVal frozenCols As Integer, ByVal showRowHeader As Boolean)
        AllowEditing = allowEdit
        If frozenRows >= 0 Then Rows.Frozen = frozenRows
        If frozenCols >= 0 Then Cols.Frozen = frozenCols
        RowHeaderVisible = showRowHeader
    End Sub
    ''' <summary>The program's default look (SetDefaultStyle).</summary>
    Public Sub SetupGrid()
        SetDefaultStyle()
    End Sub

    ''' <summary>Reads the rows of the bound source again (binds it anew; named columns keep their settings).</summary>
    Public Sub ReloadData()
        Dim source As Object = MyBase.DataSource
        If source Is Nothing Then Return
        DataSource = Nothing
        DataSource = source
    End Sub

End Class
