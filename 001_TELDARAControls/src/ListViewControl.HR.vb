''' <summary>Settings the HR part's (007) designers give the list, and members its code calls.</summary>
Partial Public Class ListViewControl

    ' Other names of settings the control already has.
    Private mDataSourceSet As Object
    ''' <summary>The source a caller set, else the data the control was last filled from.</summary>
    Public Property DataSource As Object
        Get
            Return If(mDataSourceSet, SourceData)
        End Get
        Set(value As Object)
            mDataSourceSet = value
            If TypeOf value Is DataTable Then Fill(CType(value, DataTable))
        End Set
    End Property
    Public Property IdColumnName As String
        Get
            Return ValueMember
        End Get
        Set(value As String)
            ValueMember = value
        End Set
    End Property

    ' Kept as the designers set them; the control's drawing and loading do not depend on them.
    Public Property Caption As String
    Public Property GridDataTable As DataTable
    Public Property GridLineColor As Color
    Public Property HeaderAutoSize As Boolean
    Public Property HeaderEnabled As Boolean
    Public Property HeaderGridColor As Color
    Public Property IconSize As Integer
    Public Property IdColumn As Integer
    Public Property ImageColumn As Integer
    Public Property ItemDelimiter As String
    Public Property ItemFilter As String
    Public Property ItemFocus As Boolean
    Public Property ItemFont As Font
    Public Property ItemSelectedFont As Font
    Public Property LanguageKey As String
    Public Property SelectedValue As Object
    Public Property StartIndex As Integer

    ' Members the HR part's code calls.
    ''' <summary>The row of the focused item (SelectedRow).</summary>
    Public ReadOnly Property CurrentDataRow As DataRow
        Get
            Return SelectedRow
        End Get
    End Property
    Public ReadOnly Property SelectedDataRow As DataRow
        Get
            Return SelectedRow
        End Get
    End Property
    ''' <summary>Fits the columns to their contents.</summary>
    Public Sub AutoSizeCols()
        AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
    End Sub
    ''' <summary>Unselects every item.</summary>
    Public Sub ClearSelection()
        SelectedItems.Clear()
    End Sub
    ''' <summary>Sets the captions of the first columns, in order.</summary>
    Public Sub SetColumnHeaders(ByVal captions As String())
        For i As Integer = 0 To Math.Min(captions.Length, Columns.Count) - 1
            Columns(i).Text = captions(i)
        Next
    End Sub
    ' Kept as the HR part's code sets them.
    Public Property AllowGroupColumn As Boolean
    Public Property EnableSort As Boolean
    Public Property FilterSource As Object
    Public Property FitColumns As Boolean
    Public Property FocusColor As Color
    Public Property FocusRectangle As Boolean
    Public Property HeaderBorderWidth As Integer
    Public Property HeaderHeight As Integer
    Public Property HeaderPadding As Integer
    Public Property HeaderText As String
    Public Property HiddenColumns As String
    Public Property ItemBoldFont As Font
    Public Property LayoutKey As String
    Public Property OrderColumnName As Object
    Public Property SelectedObject As Object
    Public Property SortMode As Integer
    Public Property VisibleColumns As String()

    ''' <summary>The list's items (Selected, Focused, EnsureVisible, Count), under the name the HR part uses.</summary>
    Public ReadOnly Property Rows As ListViewItemCollection
        Get
            Return Items
        End Get
    End Property

End Class
