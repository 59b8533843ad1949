''' <summary>Settings the HR part's (007) designers give the combo, and members its code calls.</summary>
Partial Public Class BitsComboBox

    ''' <summary>Whether the value is the item's code (the designers set Code).</summary>
    Public Enum enmCodeBasedValue As Integer
        Code = 0
    End Enum
    ''' <summary>What the box shows of the item (the designers set CodeOnly).</summary>
    Public Enum enmCustomFormat As Integer
        CodeOnly = 0
    End Enum

    ' Other names of settings the control already has.
    Public Property AutoCompletion As BitsComboBox.enmAutoFillStyle
        Get
            Return AutoFillStyle
        End Get
        Set(value As BitsComboBox.enmAutoFillStyle)
            AutoFillStyle = value
        End Set
    End Property
    Public Property AutoFill As BitsComboBox.enmAutoFillStyle
        Get
            Return AutoFillStyle
        End Get
        Set(value As BitsComboBox.enmAutoFillStyle)
            AutoFillStyle = value
        End Set
    End Property
    Public Property AutoFillMode As BitsComboBox.enmAutoFillStyle
        Get
            Return AutoFillStyle
        End Get
        Set(value As BitsComboBox.enmAutoFillStyle)
            AutoFillStyle = value
        End Set
    End Property
    Public Property BorderColor As Color
        Get
            Return NormalBorderColor
        End Get
        Set(value As Color)
            NormalBorderColor = value
        End Set
    End Property
    Public Property ColumnCount As Integer
        Get
            Return ColumnNum
        End Get
        Set(value As Integer)
            ColumnNum = value
        End Set
    End Property
    Public Property DataTable As Object
        Get
            Return Datasource
        End Get
        Set(value As Object)
            Datasource = value
        End Set
    End Property
    Public Property DataType As BitsComboBox.enmDataSourceType
        Get
            Return LoadingType
        End Get
        Set(value As BitsComboBox.enmDataSourceType)
            LoadingType = value
        End Set
    End Property
    Public Property DropDownTextColor As Color
        Get
            Return DropDownForeColor
        End Get
        Set(value As Color)
            DropDownForeColor = value
        End Set
    End Property
    Public Property FillMode As BitsComboBox.enmAutoFillStyle
        Get
            Return AutoFillStyle
        End Get
        Set(value As BitsComboBox.enmAutoFillStyle)
            AutoFillStyle = value
        End Set
    End Property
    Public Property FocusBorderColor As Color
        Get
            Return HighlightBorderColor
        End Get
        Set(value As Color)
            HighlightBorderColor = value
        End Set
    End Property
    Public Property IsReadOnly As Boolean
        Get
            Return LockItem
        End Get
        Set(value As Boolean)
            LockItem = value
        End Set
    End Property
    Public Property ItemBackColor As Color
        Get
            Return DropDownBackColor
        End Get
        Set(value As Color)
            DropDownBackColor = value
        End Set
    End Property
    Public Property ItemForeColor As Color
        Get
            Return DropDownForeColor
        End Get
        Set(value As Color)
            DropDownForeColor = value
        End Set
    End Property
    Public Property ListBackColor As Color
        Get
            Return DropDownBackColor
        End Get
        Set(value As Color)
            DropDownBackColor = value
        End Set
    End Property
    Public Property ListDataSourceType As BitsComboBox.enmDataSourceType
        Get
            Return LoadingType
        End Get
        Set(value As BitsComboBox.enmDataSourceType)
            LoadingType = value
        End Set
    End Property
    Public Property ListForeColor As Color
        Get
            Return DropDownForeColor
        End Get
        Set(value As Color)
            DropDownForeColor = value
        End Set
    End Property
    Public Property ListSourceType As BitsComboBox.enmDataSourceType
        Get
            Return LoadingType
        End Get
        Set(value As BitsComboBox.enmDataSourceType)
            LoadingType = value
        End Set
    End Property
    Public Property LoadDataType As BitsComboBox.enmDataSourceType
        Get
            Return LoadingType
        End Get
        Set(value As BitsComboBox.enmDataSourceType)
            LoadingType = value
        End Set
    End Property
    Public Property LockEdit As Boolean
        Get
            Return LockItem
        End Get
        Set(value As Boolean)
            LockItem = value
        End Set
    End Property
    Public Property Locked As Boolean
        Get
            Return LockItem
        End Get
        Set(value As Boolean)
            LockItem = value
        End Set
    End Property
    Public Property [ReadOnly] As Boolean
        Get
            Return LockItem
        End Get
        Set(value As Boolean)
            LockItem = value
        End Set
    End Property
    Public Property Value As Object
        Get
            Return SelectedValue
        End Get
        Set(value As Object)
            SelectedValue = value
        End Set
    End Property

    ' Kept as the designers set them; the control's drawing and loading do not depend on them.
    Public Property AutoDropDown As Boolean
    Public Property AutoResearch As Boolean
    Public Property Bindings As Object
    Public Property BoundDataMember As Object
    Public Property ButtonBackColor As Color
    Public Property ChildLength As Integer
    Public Property ChildValueIndex As Integer
    Public Property CodeBasedValue As BitsComboBox.enmCodeBasedValue
    Public Property ColumnCodeBasedValue As Integer
    Public Property ColumnHeader As Object
    Public Property ColumnIndex As Integer
    Public Property ColumnKey As Integer
    Public Property ColumnName As Object
    Public Property ColumnNames As Object
    Public Property ColumnValue As Integer
    Public Property ColumnWidth As Integer
    Public Property ColumnWidths As Object
    Public Property CultureName As Object
    Public Property CurrentValue As Object
    Public Property CustomFormat As BitsComboBox.enmCustomFormat
    Public Property CutLeadingChar As String
    Public Property DataBindingsBITS As Object
    Public Property DataBindingsCatora As Object
    Public Property DataCode As Object
    Public Property DataMember As Object
    Public Property DataTextField As Object
    Public Property DataValue As Object
    Public Property DataValueField As Object
    Public Property DataView As DataView
    Public Property DefaultVal As String
    Public Property DefaultValue As Object
    Public Property DisabledForeColor As Color
    Public Property DisplayColumn As Integer
    Public Property DisplayColumnIndex As Integer
    Public Property DisplayFields As Object
    Public Property DisplayValue As Boolean
    Public Property DividerColumn As Boolean
    Public Property DividerRow As Boolean
    Public Property DocumentResult As DataSet
    Public Property DocumentSource As String
    Public Property DropDownBorderColor As Color
    Public Property DropDownHeaderBackColor As Color
    Public Property DropDownHighlightBackColor As Color
    Public Property DropDownHighlightForeColor As Color
    Public Property DropDownSelectedColor As Color
    Public Property DropDownTextVisible As Boolean
    Public Property Dropline As Integer
    Public Property EditableGrid As Boolean
    Public Property EnabledAddNew As Boolean
    Public Property EnabledApplyComboBox As Boolean
    Public Property EnabledIndexChanged As Object
    Public Property EnabledMultiSelect As Boolean
    Public Property EnabledOptionAll As Boolean
    Public Property FieldValue As String
    Public Property FilterGrid As Boolean
    Public Property FocusBackColor As Color
    Public Property FocusColor As Color
    Public Property FocusForeColor As Color
    Public Property FocusSelectAll As Boolean
    Public Property FontBold As Boolean
    Public Property HasHeader As Boolean
    Public Property HeaderBackColor As Color
    Public Property HeaderColor As Color
    Public Property HeaderForeColor As Color
    Public Property HeaderVisible As Boolean
    Public Property HighlightBackColor As Color
    Public Property HighlightColor As Color
    Public Property HighlightForeColor As Color
    Public Property HighlightTextColor As Color
    Public Property HotKey As Boolean
    Public Property IDTextBox As Control
    Public Property IsAutoCompleteFromStart As Boolean
    Public Property IsBindNothingIfSourceNull As Boolean
    Public Property IsCheckList As Boolean
    Public Property IsMultiSelect As Boolean
    Public Property IsNullable As Boolean
    Public Property IsRequired As Boolean
    Public Property IsShowCheckBoxes As Boolean
    Public Property IsValueCode As Boolean
    Public Property KeepSelection As Boolean
    Public Property LimitToList As Boolean
    Public Property ListAutoRefresh As Boolean
    Public Property ListAutoWidth As Boolean
    Public Property ListMultiColumn As Boolean
    Public Property ListShowHeader As Boolean
    Public Property LookUpEnabled As Boolean
    Public Property Mandatory As Boolean
    Public Property ManualLoad As Boolean
    Public Property MatchCase As Boolean
    Public Property MatchEntry As Boolean
    Public Property MatchFirstChar As Boolean
    Public Property MatchRequired As Boolean
    Public Property MultiColumn As Boolean
    Public Property MultiSelect As Boolean
    Public Property NextControl As Control
    Public Property NormalForeColor As Color
    Public Property NullItem As Boolean
    Public Property NullItemName As Object
    Public Property NullItemValue As Object
    Public Property NullText As Object
    Public Property OutputMember As Object
    Public Property ParentValue As Object
    Public Property Permission As String
    Public Property PickValue As Object
    Public Property PreviousControl As Control
    Public Property ReadOnlyForeColor As Color
    Public Property RemovePrefix As String
    Public Property RowBackColorAlt As Color
    Public Property SelectCol As Object
    Public Property SelectColItemCode As Object
    Public Property SelectValue As Object
    Public Property SelectedBackColor As Color
    Public Property SelectedForeColor As Color
    Public Property SelectedValueField As Object
    Public Property SeletedItemReturn As String
    Public Property SetDefaultValueWhenErr As Boolean
    Public Property ShowColumnHeader As Boolean
    Public Property ShowGridLines As Boolean
    Public Property SortExpress As String
    Public Property SubText As Object
    Public Property SuppressCheck As Boolean
    Public Property TableName As String
    Public Property TableNumber As Object
    Public Property TextBoxBorderStyle As BitsTextBox.enmBorderStyle
    Public Property TextDataMember As Object
    Public Property UnboundText As Object
    Public Property VisibleAutoComplete As Boolean
    Public Property VisibleClear As Boolean
    Public Property VisibleIncrementalSearch As Boolean
    Public Property WaterMark As Object
    Public Property WaterMarkColor As Color

    ' Members the HR part's code calls.
    Public Property AutoFilterStyle As enmAutoFillStyle
        Get
            Return AutoFillStyle
        End Get
        Set(value As enmAutoFillStyle)
            AutoFillStyle = value
        End Set
    End Property
    Public Property DataMode As enmDataSourceType
        Get
            Return LoadingType
        End Get
        Set(value As enmDataSourceType)
            LoadingType = value
        End Set
    End Property
    Public Property SourceType As enmDataSourceType
        Get
            Return LoadingType
        End Get
        Set(value As enmDataSourceType)
            LoadingType = value
        End Set
    End Property
    Public Sub SetDataSourceType(ByVal value As enmDataSourceType)
        LoadingType = value
    End Sub
    ''' <summary>The columns shown when the combo drops down (DataColumns: "Name" or "Name;Width" each).</summary>
    Public Property VisibleColumns As String()
        Get
            Return DataColumns
        End Get
        Set(value As String())
            DataColumns = value
        End Set
    End Property
    Public Property ColumnsVisible As String()
        Get
            Return DataColumns
        End Get
        Set(value As String())
            DataColumns = value
        End Set
    End Property
    Public Property DisplayColumns As String()
        Get
            Return DataColumns
        End Get
        Set(value As String())
            DataColumns = value
        End Set
    End Property
    Public Property ListItems As String()
        Get
            Return DataColumns
        End Get
        Set(value As String())
            DataColumns = value
        End Set
    End Property
    Public Property DMField As String()
        Get
            Return DataColumns
        End Get
        Set(value As String())
            DataColumns = value
        End Set
    End Property
    Public Sub AddColumns(ByVal columns As String())
        DataColumns = columns
    End Sub
    Public Sub ShowColumns(ByVal columns As String())
        DataColumns = columns
    End Sub
    Public Sub AddColumnNameForComboBox(ByVal columns As String())
        DataColumns = columns
    End Sub
    Public Property ColumnCaptions As String()
    Public Property ColumnHeaders As String()
        Get
            Return ColumnCaptions
        End Get
        Set(value As String())
            ColumnCaptions = value
        End Set
    End Property
    Public Sub SetCaptions(ByVal captions As String())
        ColumnCaptions = captions
    End Sub
    ''' <summary>The row of the selected item (SelectedInfo).</summary>
    Public ReadOnly Property SelectedDataRow As DataRow
        Get
            Return SelectedInfo
        End Get
    End Property
    ''' <summary>The selected value.</summary>
    Public Function GetExValue() As Object
        Return SelectedValue
    End Function
    Public Sub SetID(ByVal value As Object)
        SelectedValue = value
    End Sub
    ''' <summary>Selects the value without raising SelectedIndexChanged/SelectedValueChanged.</summary>
    Public Sub SetValueWithoutEventChanged(ByVal value As Object)
        mSuppressChanged = True
        Try
            SelectedValue = value
        Finally
            mSuppressChanged = False
        End Try
    End Sub
    Private mSuppressChanged As Boolean
    Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
        If Not mSuppressChanged Then MyBase.OnSelectedIndexChanged(e)
    End Sub
    Protected Overrides Sub OnSelectedValueChanged(e As EventArgs)
        If Not mSuppressChanged Then MyBase.OnSelectedValueChanged(e)
    End Sub
    ''' <summary>Empties the list: unbinds a bound combo, else removes its items.</summary>
    Public Sub ClearItems()
        If DataSource IsNot Nothing Then
            Datasource = Nothing
        Else
            Items.Clear()
        End If
    End Sub
    Public Sub Clear()
        ClearItems()
    End Sub
    ' Kept as the HR part's code sets them.
    Public Property ColumnwidthDefault As String
    Public Property ComboDictionary As String()
    Public Property DMFieldHint As String
    Public Property DataSourceUserDefine As String()
    Public Property DictionaryForm As String()
    Public Property ManualInput As Boolean
    Public Property MatchAnywhere As Boolean
    ''' <summary>Selects the item with this value (SelectedValue).</summary>
    Public Property SearchID As Object
        Get
            Return SelectedValue
        End Get
        Set(value As Object)
            SelectedValue = value
        End Set
    End Property
    ''' <summary>Names of the controls shown with the combo, as the caller gives them (no control of the part reads them).</summary>
    Public Sub SignVisible(ByVal controlNames As String())
        mSignVisible = controlNames
    End Sub
    Private mSignVisible As String()

    ' The unit combo filled from a dictionary class (SQLStatement) with text columns added one by one.
    Public Property ReferDisplayMember As Boolean
    ''' <summary>The dictionary class (e.g. New DonViClass) whose LoadTable() gives the rows.</summary>
    Public Property SQLStatement As Object
    Public Property m_DoNotSetNullValue As Boolean
    Public Property DoNotLoadCboDataSource As Boolean
    Private ReadOnly mTextColumns As New List(Of String)
    ''' <summary>Adds a column shown when the combo drops down ("name;width").</summary>
    Public Sub AddTextColumn(ByVal columnName As String, ByVal width As Integer)
        mTextColumns.Add(columnName & ";" & width.ToString())
    End Sub
    ''' <summary>
    ''' Shows DisplayMember and the added text columns when the combo drops down, and binds the rows
    ''' of SQLStatement's LoadTable() when the combo has no source yet.
    ''' </summary>
    Public Sub PopulateColumns()
        Dim cols As New List(Of String)
        If Not String.IsNullOrEmpty(DisplayMember) Then cols.Add(DisplayMember)
        cols.AddRange(mTextColumns)
        If cols.Count > 0 Then DataColumns = cols.Take(4).ToArray()
        If DataSource Is Nothing AndAlso SQLStatement IsNot Nothing Then
            Datasource = CallByName(SQLStatement, "LoadTable", CallType.Method)
        End If
    End Sub

    ''' <summary>Sets the columns shown when the combo drops down (DataColumns).</summary>
    Public Sub SetColumnsVisible(ByVal columns As String())
        DataColumns = columns
    End Sub
    ''' <summary>The selected value.</summary>
    Public Function GetValue() As Object
        Return SelectedValue
    End Function
    ''' <summary>The selected value as text; setting selects the item whose value reads as that text (none for "").</summary>
    Public Property SelID As String
        Get
            Return Convert.ToString(SelectedValue)
        End Get
        Set(value As String)
            For i As Integer = 0 To Items.Count - 1
                If Convert.ToString(FilterItemOnProperty(Items(i), ValueMember)) = value Then SelectedIndex = i : Return
            Next
            SelectedIndex = -1
        End Set
    End Property
    ''' <summary>Fills the combo with the program's unit list: the units the session user may use (bit1DonVi columns, by MA_DV).</summary>
    Public Sub FillDataSource(ByVal sourceType As enmDataSourceType)
        LoadingType = sourceType
        Datasource = CoreLib.Db.LoadTable("SELECT * FROM dbo.fnUserRightDonViFull(@UserID) ORDER BY MA_DV",
                                          {New CoreLib.DbParameter("@UserID", CoreLib.SessionHelper.UserID, False)}, False)
    End Sub

End Class
