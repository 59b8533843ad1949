' Extends the C1FlexGrid with culture-aware formats, column layout snapshots, keyboard and
' selection helpers, subtotal grouping, Excel export and a tree view built from a self-referencing
' DataTable. Column layout flows through one DataTable: BackupCaption records each named column's
' settings into mdtCaptions, and RestoreCaption replays it in Index order, applying each Format
' through SetupColumn and hiding the columns left after the last one it placed. SetupCaption and
' FormatCaption build the same ordering from compact strings and take a snapshot only when none
' exists yet. FillAsTree fills rows by hand with the DataSource cleared, and GetNodeKeyIndex uses
' TreeMode to tell that state from a bound grid. The mIsBusy flag, raised while a DataSource is
' assigned, makes the subtotal setups return without acting.
Imports System
Imports System.ComponentModel
Imports System.Reflection
Imports System.Globalization

Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports TELDARA.Extensions

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input


Partial Public Class GridControl
    Inherits C1.Win.C1FlexGrid.C1FlexGrid

#Region "Property"
    ''' <summary>
    ''' Only two distinct values exist: each alias equals 1 or 2, so a comparison such as the one in
    ''' the Culture setter treats an alias as its base value, e.g. Custom compares equal to
    ''' UserDefine and Vietnamese equal to SystemLoad.
    ''' </summary>
    Enum enmCultureType As Integer
        SystemLoad = 1
        UserDefine = 2
        ' Names the parts' designers set: a fixed culture loads from the system, a custom one is the user's.
        Normal = SystemLoad
        VietNamCulture = SystemLoad
        Vietnamese = SystemLoad
        en_US = SystemLoad
        Administrative = SystemLoad
        EnglishUS = SystemLoad
        Format_type_it_IT = SystemLoad
        ENGLISH = SystemLoad
        Chinese = SystemLoad
        V5 = SystemLoad
        Culture = SystemLoad
        CurrentCulture = SystemLoad
        [Default] = SystemLoad
        EN = SystemLoad
        EnglishVN = SystemLoad
        FromGlobal = SystemLoad
        Invariant = SystemLoad
        Japanese = SystemLoad
        Local = SystemLoad
        US = SystemLoad
        Unicode = SystemLoad
        V = SystemLoad
        ViVN = SystemLoad
        VietNam = SystemLoad
        Western = SystemLoad
        vi = SystemLoad
        vi_VN = SystemLoad
        vi_VN_Culture = SystemLoad
        CustomFormat = UserDefine
        Custom = UserDefine
        User = UserDefine
    End Enum
    ''' <summary>
    ''' Shadows the base property so each assignment runs with mIsBusy raised and AutoResize turned
    ''' off; the flag is lowered afterwards, but AutoResize stays off. Because Shadows hides rather
    ''' than overrides, code holding the grid through a C1FlexGrid reference reaches the base
    ''' property and skips these steps.
    ''' </summary>
    Public Shadows Property DataSource() As Object
        Get
            Return MyBase.DataSource
        End Get
        Set(value As Object)
            mIsBusy = True
            AutoResize = False
            MyBase.DataSource = value
            mIsBusy = False
        End Set
    End Property

    'Backup Captions
    Private mdtCaptions As DataTable
    ''' <summary>
    ''' Exposes the same mdtCaptions snapshot that BackupCaption fills and RestoreCaption replays;
    ''' assigning a table here changes what a later RestoreCaption call without an argument applies.
    ''' </summary>
    Public Property CaptionTable() As DataTable
        Get
            Return mdtCaptions
        End Get
        Set(value As DataTable)
            mdtCaptions = value
        End Set
    End Property


    'TreeMode
    Private m_TreeMode As Boolean = False
    ''' <summary>
    ''' Name of the column holding each row's key; GetNodeKeyIndex returns -1 while it is empty, and
    ''' FillAsTree sets it from its _IDColumn argument.
    ''' </summary>
    Private m_IDCol As String = ""
    ''' <summary>
    ''' Table last passed to FillAsTree; it is stored even when that call returns early or fails,
    ''' whereas m_TreeMode only turns True after a complete fill.
    ''' </summary>
    Private m_TreeDatasource As DataTable
    ''' <summary>
    ''' Becomes True only at the end of a successful FillAsTree and False when that call throws; the
    ''' DataSource setter here does not reset it.
    ''' </summary>
    Public ReadOnly Property TreeMode() As Boolean
        Get
            Return m_TreeMode
        End Get
    End Property
    Public Property IDCol() As String
        Get
            Return m_IDCol
        End Get
        Set(value As String)
            m_IDCol = value
        End Set
    End Property
    Public ReadOnly Property TreeDatasource As DataTable
        Get
            Return m_TreeDatasource
        End Get
    End Property
    ''' <summary>
    ''' Maps the grid's current row to a position in its data: in tree mode by scanning
    ''' m_TreeDatasource for the first row whose IDCol value equals the current row's key, otherwise
    ''' by the row's DataIndex in the bound source. _Row is only checked for being negative; the key
    ''' and DataIndex are both read from MyBase.Row. Returns -1 when nothing matches or no data is
    ''' attached, but 0 in tree mode when no tree table was ever set.
    ''' </summary>
    Public Function GetNodeKeyIndex(_Row As Integer) As Integer
        If _Row < 0 Then Return -1
        If IDCol = "" Then Return -1
        Dim _keyID As Object = MyBase.Rows(MyBase.Row)(IDCol)

        Dim _index As Integer = -1
        If TreeMode Then
            If m_TreeDatasource Is Nothing Then Return 0

            For i As Integer = 0 To m_TreeDatasource.Rows.Count - 1
                ' The comparison is a late-bound '=' between Object values, so keys compare by
                ' value after conversion; e.g. an Int32 5 in the table matches a grid cell holding
                ' 5 as a Long.
                If m_TreeDatasource.Rows(i)(IDCol) = _keyID Then
                    _index = i
                    Exit For
                End If
            Next

            If _index >= 0 Then
                Return _index
            Else
                Return -1
            End If
        Else
            If DataSource Is Nothing Then Return -1
            ' Rows that have no source row report a negative DataIndex, so they map to -1 rather
            ' than to a data position.
            If MyBase.Rows(MyBase.Row).DataIndex >= 0 Then
                Return MyBase.Rows(MyBase.Row).DataIndex
            Else
                Return -1
            End If
        End If
    End Function
#End Region

#Region "Variables & Propeties"
    ''' <summary>
    ''' Holds the license that LicenseManager.Validate returns; Validate throws when no valid
    ''' license is found, which stops the grid from being constructed.
    ''' </summary>
    Private BitsLic As System.ComponentModel.License
    ''' <summary>
    ''' The grid starts with no scroll bars; they appear when OnEnter applies ScrollBarsEnter while
    ''' ScrollAutoHide is on.
    ''' </summary>
    Public Sub New()
        BitsLic = LicenseManager.Validate(GetType(GridControl), Me)
        '******************************************************
        MyBase.ScrollBars = ScrollBars.None
        '******************************************************
    End Sub
    ''' <summary>
    ''' Field initializers run in declaration order, so the digit and separator fields below copy
    ''' this culture's NumberFormat when the grid is created; afterwards only the Culture setter
    ''' refreshes them, and only while CultureCustomize is False.
    ''' </summary>
    Private mCulture As CultureInfo = CultureInfo.CurrentCulture
    ''' <summary>
    ''' Starts as the culture's currency decimal count; the DecimalDigits setter stores values below
    ''' 0 as 0.
    ''' </summary>
    Private mDecimalDigits As Integer = mCulture.NumberFormat.CurrencyDecimalDigits
    Private mDecimalFormat As String = ""
    Private mCurrencySymbol As String = mCulture.NumberFormat.CurrencySymbol
    Private mDecimalSeparator As String = mCulture.NumberFormat.CurrencyDecimalSeparator
    Private mCurrencyGroupSeparator As String = mCulture.NumberFormat.CurrencyGroupSeparator
    Private mExportExcelHotKey As Boolean = True
    ''' <summary>
    ''' Raised by the DataSource setter around the base assignment and read through IsBusy by
    ''' SetupSubtotals and SetupGroupOn, which return at once while it is True.
    ''' </summary>
    Private mIsBusy As Boolean = False
    Private mCultureCultureType As enmCultureType = enmCultureType.SystemLoad
    ''' <summary>
    ''' While True, the Culture setter leaves the digit and separator fields alone and the
    ''' DecimalSeparator and CurrencyGroupSeparator setters accept new values; while False those two
    ''' setters discard their input.
    ''' </summary>
    Private mCultureCustomize As Boolean = False
    ''' <summary>
    ''' Read by the arrow-key redirect in _flex_BeforeSelChange, the double-click cancel in
    ''' _flex_BeforeDoubleClick and the editable-column search in SelectEx.
    ''' </summary>
    Private mBypassNonEdit As Boolean = True
    Private mDateEditorEnabled As Boolean = True
    Private mNumericEditorEnabled As Boolean = True
    Private mScrollAutoHide As Boolean = True
    ''' <summary>
    ''' Field initializers run after MyBase.New but before the constructor body sets ScrollBars to
    ''' None, so this captures the base grid's default scroll bar setting, which OnEnter later
    ''' restores.
    ''' </summary>
    Private mScrollBarsEnter As ScrollBars = MyBase.ScrollBars
    ''' <summary>
    ''' With this default of None and ScrollAutoHide on, the grid shows no scroll bars once focus
    ''' leaves it.
    ''' </summary>
    Private mScrollBarsLeave As ScrollBars = ScrollBars.None

    ''' <summary>
    ''' Checked by OnKeyDown before it looks for Ctrl+Shift+E.
    ''' </summary>
    <Category("Bits Propeties"), Description("Cho phép Export ra Excel bằng tổ hợp phím nóng Ctrl + Shift + E")> _
    Public Property ExportExcelHotKey() As Boolean
        Get
            Return mExportExcelHotKey
        End Get
        Set(value As Boolean)
            mExportExcelHotKey = value
        End Set
    End Property

    ''' <summary>
    ''' True/Fale: Đánh dấu trạng thái bận khi đang xử lý 1 tiến trình
    ''' </summary>
    <Category("Bits Propeties"), Description("True/Fale: Đánh dấu trạng thái bận khi đang xử lý 1 tiến trình")> _
    <Browsable(False)>
    Public Property IsBusy() As Boolean
        Get
            Return mIsBusy
        End Get
        Set(value As Boolean)
            ' Writing True here by hand has the same effect as the DataSource setter's flag:
            ' SetupSubtotals and SetupGroupOn do nothing until it is False again.
            mIsBusy = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing while no filter row exists; FilterRow creates an instance on the first True and
    ''' calls Remove and drops it on False, so switching off and on again builds a new
    ''' FilterRowClass, and the getter reports False whenever there is no instance.
    ''' </summary>
    Private _filterRow As FilterRowClass

    <DefaultValue(False), _
     Description("Gets or sets whether the control should display a filter row above the data.")> _
    Public Property FilterRow As Boolean
        Get
            If _filterRow Is Nothing Then
                Return False
            Else
                Return _filterRow.Visible
            End If
        End Get
        Set(value As Boolean)
            If _filterRow Is Nothing Then
                If value Then
                    _filterRow = New FilterRowClass(Me)
                    _filterRow.Visible = True
                End If
            Else
                If value = False Then
                    _filterRow.Remove()
                    _filterRow = Nothing
                Else
                    _filterRow.Visible = True
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decides what the Culture setter keeps: only UserDefine, or an alias equal to it, keeps the
    ''' assigned culture, and any other value makes the setter copy CultureInfo.CurrentCulture
    ''' instead. Set it before assigning Culture, since changing it afterwards does not rerun that
    ''' choice.
    ''' </summary>
    <Browsable(False)> _
    Public Property CultureType() As enmCultureType
        Get
            Return mCultureCultureType
        End Get
        Set(value As enmCultureType)
            mCultureCultureType = value
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the culture used to display values in this control
    ''' </summary>
    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Content)> _
    Public Property Culture() As CultureInfo
        Get
            ' If the field is Nothing, CurrentCulture is cached in it and returned.
            If (mCulture Is Nothing) Then mCulture = CultureInfo.CurrentCulture
            Return mCulture
        End Get
        Set(value As CultureInfo)
            ' In the UserDefine branch the value must not be Nothing, since it is cloned; in the
            ' other branch the argument is not used at all.
            If mCultureCultureType = enmCultureType.UserDefine Then
                ' A clone is stored, so later changes to the caller's CultureInfo do not reach
                ' this grid, and the copy is writable even when the source culture is read-only.
                mCulture = CType(value.Clone(), CultureInfo)
            Else
                mCulture = CType(CultureInfo.CurrentCulture.Clone(), CultureInfo)
            End If
            ' Example: with CultureCustomize False and an assigned culture whose currency decimal
            ' separator is ',', DecimalSeparator reads ',' afterwards; with it True, a separator
            ' set earlier through DecimalSeparator survives the new culture.
            If Not mCultureCustomize Then
                mDecimalDigits = mCulture.NumberFormat.CurrencyDecimalDigits
                mCurrencySymbol = mCulture.NumberFormat.CurrencySymbol
                mDecimalSeparator = mCulture.NumberFormat.CurrencyDecimalSeparator
                mCurrencyGroupSeparator = mCulture.NumberFormat.CurrencyGroupSeparator
            End If
        End Set
    End Property

    ''' <summary>
    ''' True/False: Tự động thay đổi Culture hiện tại của hệ thống (ví dụ như Dấu chấm (.) thành dấu phẩy(,)
    ''' </summary>
    <Browsable(False)> _
    Public Property CultureCustomize() As Boolean
        Get
            Return mCultureCustomize
        End Get
        Set(value As Boolean)
            mCultureCustomize = value
            ' TypeDescriptor.Refresh tells designers and property grids to re-read this
            ' component's properties after the flag changes.
            TypeDescriptor.Refresh(Me)
        End Set
    End Property
    ''' <summary>
    ''' Obsolete
    ''' </summary>
    <Browsable(False)> _
    Public Property DateEditButtons() As Object
        Get
            ' Always returns String.Empty, and the setter stores nothing.
            Return String.Empty
        End Get
        Set(value As Object)

        End Set
    End Property
    ''' <summary>
    ''' Obsolete
    ''' </summary>
    <Browsable(False)> _
    Public Property NumericEditButtons() As Object
        Get
            Return String.Empty
        End Get
        Set(value As Object)

        End Set
    End Property
    ''' <summary>
    ''' Số chữ số phần thập phân sau dấu phẩy thập phân (DecimalDigits= -1 thì không giới hạn)
    ''' </summary>
    <Category("Bits Propeties"), Description("Số chữ số phần thập phân sau dấu phẩy thập phân (DecimalDigits= -1 thì không giới hạn)")> _
    Public Property DecimalDigits() As Integer
        Get
            Return mDecimalDigits
        End Get
        Set(value As Integer)
            ' Values below 0 are stored as 0, e.g. assigning -1 reads back as 0.
            mDecimalDigits = value
            If mDecimalDigits < 0 Then mDecimalDigits = 0
        End Set
    End Property
    ''' <summary>
    ''' Ký tự thể hiện dấu thập phân (Không sử dụng nếu mCultureCustomize = False. Để thiết lập thuộc tính này, sử dụng trước thuộc tính CultureCustomize=True)
    ''' </summary>
    <Category("Bits Propeties"), Description("Ký tự thể hiện dấu phẩy thập phân")> _
    Public Property DecimalSeparator() As String
        Get
            Return mDecimalSeparator
        End Get
        Set(value As String)
            ' The Culture setter can overwrite this value again only while CultureCustomize is
            ' False.
            If mCultureCustomize Then mDecimalSeparator = value
        End Set
    End Property
    ''' <summary>
    ''' Ký tự thể hiện dấu phân cách đơn vị hàng nghìn (Dấu nháy sau 3 chữ số) (Không sử dụng nếu mCultureCustomize = False. Để thiết lập thuộc tính này, sử dụng trước thuộc tính CultureCustomize=True)
    ''' </summary>
    <Category("Bits Propeties"), Description("Ký tự thể hiện dấu phân cách đơn vị hàng nghìn (Dấu nháy sau 3 chữ số)")> _
    Public Property CurrencyGroupSeparator() As String
        Get
            Return mCurrencyGroupSeparator
        End Get
        Set(value As String)
            If mCultureCustomize Then mCurrencyGroupSeparator = value
        End Set
    End Property

    ''' <summary>
    ''' True/Fale: Bật/Tắt chế độ nhảy qua Cell có thuộc tính AllowEdit=False
    ''' </summary>
    <Category("Bits Propeties"), Description("True/Fale: Bật/Tắt chế độ nhảy qua Cell có thuộc tính AllowEdit=False")> _
    Public Property BypassNonEdit() As Boolean
        Get
            Return mBypassNonEdit
        End Get
        Set(value As Boolean)
            mBypassNonEdit = value
        End Set
    End Property
    ''' <summary>
    ''' True/Fale: Bật/Tắt chế độ DateEditor
    ''' </summary>
    <Category("Bits Propeties"), Description("True/Fale: Bật/Tắt chế độ DateEditor")> _
    Public Property DateEditorEnabled() As Boolean
        Get
            Return mDateEditorEnabled
        End Get
        Set(value As Boolean)
            mDateEditorEnabled = value
        End Set
    End Property
    ''' <summary>
    ''' True/Fale: Bật/Tắt chế độ NumericEditor
    ''' </summary>
    <Category("Bits Propeties"), Description("True/Fale: Bật/Tắt chế độ NumericEditor")> _
    Public Property NumericEditorEnabled() As Boolean
        Get
            Return mNumericEditorEnabled
        End Get
        Set(value As Boolean)
            mNumericEditorEnabled = value
        End Set
    End Property
    ''' <summary>
    ''' Tự động ẩn ScrollBars khi BitsC1Grid.Leave (Liên quan đến 2 thuộc tính mScrollBarsEnter và mScrollBarsLeave)
    ''' </summary>
    <Category("Bits Propeties"), Description("Tự động ẩn ScrollBars khi BitsC1Grid.Leave (Liên quan đến 2 thuộc tính mScrollBarsEnter và mScrollBarsLeave)")> _
    Public Property ScrollAutoHide() As Boolean
        Get
            Return mScrollAutoHide
        End Get
        Set(value As Boolean)
            ' OnEnter and OnLeave check this flag before switching ScrollBars between
            ' ScrollBarsEnter and ScrollBarsLeave.
            mScrollAutoHide = value
        End Set
    End Property
    ''' <summary>
    ''' ScrollBars nào hiển thị khi BitsC1Grid.Enter (Có tác dụng khi thuộc tính BitsC1Grid.ScrollAutoHide=True)
    ''' </summary>
    <Category("Bits Propeties"), Description("ScrollBars nào hiển thị khi BitsC1Grid.Enter (Có tác dụng khi thuộc tính BitsC1Grid.ScrollAutoHide=True)")> _
    Public Property ScrollBarsEnter() As ScrollBars
        Get
            Return mScrollBarsEnter
        End Get
        Set(value As ScrollBars)
            mScrollBarsEnter = value
        End Set
    End Property
    ''' <summary>
    ''' ScrollBars nào còn lại hiển thị khi BitsC1Grid.Leave (Có tác dụng khi thuộc tính BitsC1Grid.ScrollAutoHide=True)
    ''' </summary>
    <Category("Bits Propeties"), Description("ScrollBars nào còn lại hiển thị khi BitsC1Grid.Leave (Có tác dụng khi thuộc tính BitsC1Grid.ScrollAutoHide=True)")> _
    Public Property ScrollBarsLeave() As ScrollBars
        Get
            Return mScrollBarsLeave
        End Get
        Set(value As ScrollBars)
            mScrollBarsLeave = value
        End Set
    End Property

#End Region

#Region "Ketxuat"
    ''' <summary>
    ''' Asks the user for a target file and writes the grid to Excel with the flags that
    ''' ExportParameterForm computes. Without a name, the owning form's Name has 'frm' and 'Form'
    ''' replaced by 'Export', e.g. a form named frmOrders gives ExportOrders; a given name is passed
    ''' through ToSlugString with '_'. Any exception, including one from a grid that has no parent
    ''' form, is logged and shown instead of being rethrown.
    ''' </summary>
    Public Sub SaveExcelByTELDARA(Optional ByVal strExportName As String = "")
        Try
            If strExportName = "" Then
                strExportName = Me.FindForm().Name.Replace("frm", "Export").Replace("Form", "Export")
            Else
                strExportName = strExportName.ToSlugString("_")
            End If
            ' The parameter form is created but never shown; only CalculateFlags is called to fill
            ' Flags.
            Dim frm As New ExportParameterForm
            frm.CalculateFlags()
            Using sdlg As New SaveFileDialog
                sdlg.Title = (Application.ProductName & " - Kết xuất dữ liệu ra Excel")
                ' The file type follows the flags: when their text contains OpenXml the dialog
                ' offers .xlsx, otherwise .xls.
                If frm.Flags.ToString.Contains("OpenXml") Then
                    sdlg.Filter = ("Excel OpenXml (*.xlsx)|*.xlsx")
                Else
                    sdlg.Filter = ("Excel (*.xls)|*.xls")
                End If
                sdlg.AddExtension = True
                sdlg.FileName = strExportName
                If sdlg.ShowDialog = DialogResult.OK Then
                    Dim fs As String = sdlg.FileName

                    ' Names longer than 22 characters are shortened with Left before use as the
                    ' sheet name, while the file name chosen in the dialog keeps its full length.
                    Dim iMaxSheetLen As Integer = 22
                    Dim sheetName As String = strExportName
                    If sheetName.Length > iMaxSheetLen Then
                        sheetName = sheetName.Left(iMaxSheetLen)
                    End If
                    Me.SaveExcel(fs, sheetName, frm.Flags)

                    If MsgBox("Dữ liệu đã được lưu ra tệp tin(file): " & fs & Chr(13) & Chr(10) & "Quý vị có muốn mở file này không?", MsgBoxStyle.YesNo, "Mở file dữ liệu!") = MsgBoxResult.Yes Then
                        Me.Cursor = Cursors.WaitCursor
                        ' The saved path is handed to Process.Start; the wait cursor covers only
                        ' that call, not the time the opening program takes.
                        System.Diagnostics.Process.Start(fs)
                        Me.Cursor = Cursors.Default
                    End If
                End If
            End Using
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod().Name, ex)
            Fx.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub
#End Region

#Region "Methods"
    ''' <summary>
    ''' Runs the base handler first, then adds two shortcuts: Ctrl+Shift+E starts the Excel export
    ''' when ExportExcelHotKey is on, and Shift+Delete clears the current cell when the grid, its
    ''' column and its row all allow editing. On Error Resume Next moves past each failing
    ''' statement, and the check at the end reports the last error raised.
    ''' </summary>
    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        On Error Resume Next
        MyBase.OnKeyDown(e)
        ' Stops if the base handler left the grid disposed, so nothing below touches a disposed
        ' control.
        If Me.IsDisposed Then Exit Sub
        'KeyDown event does not bubble up in the C1FlexGrid.
        If mExportExcelHotKey Then
            If e.Control AndAlso e.Shift AndAlso e.KeyCode = Keys.E Then
                Me.SaveExcelByTELDARA()
                Exit Sub
            End If
        End If

        ' Shift+Delete has no effect while the cursor sits in a fixed row or column.
        If MyBase.Row < MyBase.Rows.Fixed Or MyBase.Col < MyBase.Cols.Fixed Then Exit Sub
        If MyBase.AllowEditing AndAlso MyBase.Cols(MyBase.Col).AllowEditing AndAlso MyBase.Rows(MyBase.Row).AllowEditing Then
            If e.Shift AndAlso e.KeyCode = Keys.Delete Then
                ' An unbound grid gets Nothing and a bound grid gets DBNull.Value, the null marker
                ' that data sources such as DataTable expect.
                If MyBase.DataSource Is Nothing Then
                    MyBase.SetData(MyBase.Row, MyBase.Col, Nothing)
                Else
                    MyBase.SetData(MyBase.Row, MyBase.Col, DBNull.Value)
                End If
                ' OnAfterEdit is raised by hand so AfterEdit handlers see the cleared cell as if
                ' it had been edited.
                MyBase.OnAfterEdit(New RowColEventArgs(MyBase.Row, MyBase.Col))
            End If
        End If
        If Err.Number <> 0 Then
            MsgBox("BitsC1Grid.OnKeyDown(): Đã thay đổi phiên bản mới " & vbCrLf & Err.Description, MsgBoxStyle.OkOnly)
            Call LogHelper.SaveToFile(Err.Description, Err.Source, "")
        End If
    End Sub

    ' Change the default row heght and column width in a C1FlexGrid control
    Protected Overrides Sub OnDataSourceChanged(e As EventArgs)
        ' After the base class has handled the new source, the default row height and column width
        ' are reset from App.DefaultRowHeight and App.DefaultColWidth.
        MyBase.OnDataSourceChanged(e)

        MyBase.Rows.DefaultSize = TELDARA.CoreLib.App.DefaultRowHeight
        MyBase.Cols.DefaultSize = TELDARA.CoreLib.App.DefaultColWidth
    End Sub

    Protected Overrides Sub OnEnter(e As EventArgs)
        MyBase.OnEnter(e)
        ' Re-selecting the current cell after the scroll bar change keeps the selection on the
        ' cursor as focus arrives.
        If mScrollAutoHide Then MyBase.ScrollBars = mScrollBarsEnter
        MyBase.Select(MyBase.Row, MyBase.Col)
    End Sub
    Protected Overrides Sub OnLeave(e As EventArgs)
        MyBase.OnLeave(e)
        If mScrollAutoHide Then MyBase.ScrollBars = mScrollBarsLeave
    End Sub
#End Region

#Region "Bỏ qua cột không sửa được khi bấm phím mũi tên"
    ''' <summary>
    ''' Skips read-only columns during horizontal moves while editing is on and BypassNonEdit is
    ''' True. If the new range holds a visible read-only column, the move is cancelled and the
    ''' cursor goes to the next visible editable column in the direction of travel. Example: with
    ''' columns 1 to 3 where 2 is read-only, moving right from 1 cancels the step to 2 and selects 3
    ''' on the same row; if no editable column lies beyond, the move is cancelled and the cursor
    ''' stays.
    ''' </summary>
    Private Sub _flex_BeforeSelChange(sender As Object, e As RangeEventArgs) Handles Me.BeforeSelChange
        If Not MyBase.AllowEditing Or Not Me.mBypassNonEdit Then Exit Sub
        Dim iNewRow As Integer = -1, iNewCol As Integer = -1
        ' A negative LeftCol means there is no column to redirect to.
        If e.NewRange.LeftCol < 0 Then Exit Sub
        If e.OldRange.LeftCol <> e.NewRange.LeftCol Then
            'Di chuyển theo hàng ngang
            With e.NewRange
                ' Only the first visible read-only column in the new range counts; hidden columns
                ' are passed over.
                For iC As Integer = .LeftCol To .RightCol
                    If MyBase.Cols(iC).Visible AndAlso Not MyBase.Cols(iC).AllowEditing Then
                        iNewCol = iC
                        Exit For
                    End If
                Next
            End With
        ElseIf e.OldRange.TopRow <> e.NewRange.TopRow Then
            'Di chuyển theo hàng dọc
            With e.NewRange
                ' Vertical moves pass through unchanged.
                Exit Sub
            End With
        End If

        If iNewCol > -1 Then
            e.Cancel = True
            If MyBase.Col < iNewCol Then
                For i As Integer = iNewCol + 1 To MyBase.Cols.Count - 1
                    If MyBase.Cols(i).Visible AndAlso MyBase.Cols(i).AllowEditing Then
                        ' Select raises BeforeSelChange again for the new target; that column is
                        ' editable, so this handler lets the second change pass.
                        MyBase.Select(e.NewRange.TopRow, i)
                        Exit For
                    End If
                Next
                Exit Sub
            ElseIf MyBase.Col > iNewCol Then
                ' The backward search stops at Cols.Fixed, so it never lands in a header column.
                For i As Integer = iNewCol - 1 To MyBase.Cols.Fixed Step -1
                    If MyBase.Cols(i).Visible AndAlso MyBase.Cols(i).AllowEditing Then
                        MyBase.Select(e.NewRange.TopRow, i)
                        Exit For
                    End If
                Next
            Else
                Exit Sub
            End If
        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' While BypassNonEdit is True, double-clicks on a read-only column are cancelled before the
    ''' base grid handles them; clicks where MouseCol is not a column go through.
    ''' </summary>
    Private Sub _flex_BeforeDoubleClick(sender As Object, e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles Me.BeforeDoubleClick
        If Not Me.mBypassNonEdit Then Exit Sub
        If MyBase.Cols.Contains(Me.MouseCol) Then
            If Not MyBase.Cols(Me.MouseCol).AllowEditing Then
                e.Cancel = True
            End If
        End If
    End Sub
#End Region

#Region "Select Method"
    ''' <summary>
    ''' Moves to the current row's first visible column, the first editable one when BypassNonEdit
    ''' is on, and gives the grid focus.
    ''' </summary>
    Public Overloads Sub FocusEx()
        Me.SelectEx(Row, -1, True)
    End Sub

    ''' <summary>
    ''' Picks a start cell at or after the given row and column and selects it; negative arguments
    ''' mean the first non-fixed row or column. iCol ends as the first visible column after
    ''' ColStart, or ColStart itself; with BypassNonEdit on, the first visible editable column after
    ''' ColStart wins over it. Example: ColStart 1 with column 1 read-only and column 2 editable
    ''' gives column 2; if column 1 is editable it gives column 1. When no visible row follows
    ''' RowStart, iRow stays RowStart. Errors are logged and shown at the end.
    ''' </summary>
    Public Overloads Sub SelectEx(ByVal Optional RowStart As Integer = -1, Optional ByVal ColStart As Integer = -1, Optional ByVal setFocus As Boolean = False)
        On Error Resume Next
        ' A grid with only fixed rows has nothing to select.
        If Me.Rows.Count - Me.Rows.Fixed <= 0 Then Exit Sub
        If RowStart < 0 Then
            RowStart = MyBase.Rows.Fixed
        End If
        If ColStart < 0 Then
            ColStart = Me.Cols.Fixed
        End If
        Dim iRow As Integer = RowStart
        Dim iCol As Integer = ColStart
        Dim iColAllowEditing As Integer = ColStart
        Dim iLastCol As Integer = ColStart

        For i As Integer = iLastCol To Cols.Count - 1
            If Cols(i).Visible Then
                If iCol <= ColStart Then iCol = i
                If Not (Me.BypassNonEdit) Then Exit For

                If Me.Cols(i).AllowEditing Then
                    If (iColAllowEditing <= ColStart) Then iColAllowEditing = i
                    Exit For
                End If
            End If
        Next

        ' iColAllowEditing passes ColStart only when the scan found an editable column beyond it;
        ' an editable ColStart leaves it equal, and iCol, then equal to ColStart, is used.
        If iColAllowEditing > ColStart Then
            Me.Col = iColAllowEditing
        Else
            Me.Col = iCol
        End If
        For i As Integer = RowStart To Me.Rows.Count - 1

            If Me.Rows(i).Visible Then
                iRow = i
                Exit For
            End If
        Next
        Me.Row = iRow
        ' The third argument makes the grid scroll the chosen cell into view.
        Me.Select(iRow, Me.Col, True)
        If setFocus Then Me.Focus()
        If Err.Number <> 0 Then
            Call LogHelper.SaveToFile(Err.Description, "", "")
            MsgBox(Err.Description, MsgBoxStyle.OkOnly)
        End If
    End Sub

    ''' <summary>
    ''' Lấy thông tin ngoài của 1 dòng 
    ''' </summary>
    Public Function GetEmbedRow(ByVal row As Integer) As DataRow
        ' Returns the DataRow behind a grid row of a bound grid: the pending edit is committed
        ' first, then the row's DataIndex picks the item from the CurrencyManager list for
        ' DataSource and DataMember. The list must hold DataRowView items, as with a DataTable or
        ' DataView source; otherwise the cast fails, and that case, like a row with no data index,
        ' shows the error and returns Nothing.
        Try
            ' Committing the edit in progress makes the returned row carry the value just typed
            ' into the cell.
            BindingContext(DataSource).EndCurrentEdit()
            Dim DataRowIndex As Integer = Rows(row).DataIndex
            Dim cm As CurrencyManager = _
                CType(BindingContext(DataSource, DataMember), _
                      CurrencyManager)

            Dim drv As DataRowView = CType(cm.List(DataRowIndex), _
                                           DataRowView)
            Return drv.Row
        Catch ex As Exception
            MsgBox("BitsC1Grid.GetEmbedRow(): Đã thay đổi phiên bản mới " & vbCrLf & ex.Message)
            LogService.Error(MethodInfo.GetCurrentMethod().Name, ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Looks up Value in column ColumnIndex with FindRow, starting at rowStart and passing False as
    ''' its last argument, makes the row current, scrolls it into view and returns its index. On a
    ''' miss with data rows present, the first data row is selected and returned instead, e.g. 1 for
    ''' a grid with one fixed row. Any exception is logged and shown, and the result is -1.
    ''' </summary>
    Public Overloads Function SelectItem(ByVal Value As Object, ByVal ColumnIndex As Integer, Optional ByVal rowStart As Integer = -1) As Integer
        Try
            If rowStart < 0 Then rowStart = Rows.Fixed
            Dim r As Integer = Me.FindRow(Value, rowStart, ColumnIndex, False)

            ' Both sides of this And are evaluated; the fallback requires at least one data row.
            If r < Rows.Fixed And Rows.Count > Rows.Fixed Then r = Rows.Fixed
            Row = r : Me.ShowCell(r, ColumnIndex)

            Return r
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod().Name, ex)
            MsgBox(vbCrLf & ex.Message)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Resolves the column name to its index and delegates to the index overload.
    ''' </summary>
    Public Overloads Function SelectItem(Value As Object, ByVal ColumnName As String, ByVal Optional rowStart As Integer = -1) As Integer
        Return SelectItem(Value, Me.Cols(ColumnName).Index, rowStart)
    End Function


#End Region

#Region "Phục hồi Caption"
    ''' <summary>
    ''' Replaces mdtCaptions with a fresh snapshot of each named non-fixed column's settings and
    ''' returns it. Columns with an empty Name are left out, so RestoreCaption cannot place them and
    ''' hides them with the other leftover columns. Index records the column's position at backup
    ''' time and is the key RestoreCaption sorts on. If reading a column fails, the error is shown
    ''' and the rows added so far stay in the returned table.
    ''' </summary>
    Public Overloads Function BackupCaption() As DataTable
        Try
            mdtCaptions = New DataTable

            mdtCaptions.Columns.Add("Index", GetType(Integer))
            mdtCaptions.Columns.Add("AllowDragging", GetType(Boolean))
            mdtCaptions.Columns.Add("AllowEditing", GetType(Boolean))
            mdtCaptions.Columns.Add("AllowMerging", GetType(Boolean))
            mdtCaptions.Columns.Add("AllowResizing", GetType(Boolean))
            mdtCaptions.Columns.Add("AllowSorting", GetType(Boolean))
            mdtCaptions.Columns.Add("Caption", GetType(String))
            mdtCaptions.Columns.Add("Combolist", GetType(String))
            mdtCaptions.Columns.Add("EditMask", GetType(String))
            mdtCaptions.Columns.Add("Format", GetType(String))
            mdtCaptions.Columns.Add("ImageAlign", GetType(Short))
            mdtCaptions.Columns.Add("ImageAlignFixed", GetType(Short))
            mdtCaptions.Columns.Add("Name", GetType(String))
            mdtCaptions.Columns.Add("TextAlign", GetType(Short))
            mdtCaptions.Columns.Add("TextAlignFixed", GetType(Short))
            mdtCaptions.Columns.Add("Visible", GetType(Boolean))
            mdtCaptions.Columns.Add("Width", GetType(Integer))

            Dim NewRow As DataRow
            For i As Integer = Cols.Fixed To Cols.Count - 1
                If Cols(i).Name <> "" Then
                    NewRow = mdtCaptions.NewRow
                    NewRow("Index") = i
                    NewRow("AllowDragging") = Cols(i).AllowDragging
                    NewRow("AllowEditing") = Cols(i).AllowEditing
                    NewRow("AllowMerging") = Cols(i).AllowMerging
                    NewRow("AllowResizing") = Cols(i).AllowResizing
                    NewRow("AllowSorting") = Cols(i).AllowSorting
                    NewRow("Caption") = Cols(i).Caption
                    NewRow("Combolist") = Cols(i).ComboList
                    NewRow("EditMask") = Cols(i).EditMask
                    NewRow("Format") = Cols(i).Format
                    ' Alignment settings are stored as Short values, and RestoreCaption assigns
                    ' them back to the column properties through implicit conversion.
                    NewRow("ImageAlign") = Cols(i).ImageAlign
                    NewRow("Name") = Cols(i).Name
                    NewRow("TextAlign") = Cols(i).TextAlign
                    NewRow("TextAlignFixed") = Cols(i).TextAlignFixed
                    NewRow("Visible") = Cols(i).Visible
                    NewRow("Width") = Cols(i).Width

                    mdtCaptions.Rows.Add(NewRow)
                End If
            Next
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod().Name, ex)

            MsgBox("BitsC1Grid.BackupCaption(): Đã thay đổi phiên bản mới " & vbCrLf & ex.Message)
        End Try
        Return mdtCaptions
    End Function

    ''' <summary>
    ''' Sets a column's Format, and for some styles its DataType and editor, from a style name that
    ''' is either one of the cs keys or a literal format string. With a known DataType it branches
    ''' on the type: date keys choose the culture's short date, short time or full date-time
    ''' pattern; numeric columns get App.NumericFormat, App.NumericFormatAdvanced or the literal;
    ''' string columns handle the casing keys. With no DataType only the cs keys act, and the
    ''' numeric keys also set the type to Double.
    ''' </summary>
    Private Sub SetupColumn(iColumn As Integer, Optional csStyleName As String = Nothing)
        Try
            ' A Nothing style name is handled as an empty one.
            Dim tmpStyleName As String = csStyleName
            If tmpStyleName Is Nothing Then tmpStyleName = ""
            If Not Me.Cols(iColumn).DataType Is Nothing Then
                ' Types are matched by their full name text, so only these exact framework types
                ' match; any other type, such as a Nullable wrapper or Boolean, reaches Case Else
                ' and keeps its Format.
                Dim iDataType As String = Me.Cols(iColumn).DataType.ToString
                Select Case iDataType
                    Case GetType(DateTime).ToString
                        Select Case tmpStyleName
                            Case "csDateEdit"
                                Me.Cols(iColumn).Format = mCulture.DateTimeFormat.ShortDatePattern
                            Case "csDateEditDropDown"
                                Me.Cols(iColumn).Format = mCulture.DateTimeFormat.ShortDatePattern
                            Case "csDateEditUpDown"
                                Me.Cols(iColumn).Format = mCulture.DateTimeFormat.ShortDatePattern
                            Case "csTimeEdit"
                                Me.Cols(iColumn).Format = mCulture.DateTimeFormat.ShortTimePattern
                            Case "csTimeEditUpDown"
                                Me.Cols(iColumn).Format = mCulture.DateTimeFormat.ShortTimePattern
                            Case "csDateTimeEdit"
                                Me.Cols(iColumn).Format = mCulture.DateTimeFormat.FullDateTimePattern
                            Case Else
                                Me.Cols(iColumn).Format = tmpStyleName
                        End Select
                    Case GetType(Decimal).ToString, _
                        GetType(Double).ToString, _
                        GetType(Integer).ToString, _
                        GetType(Int16).ToString, _
                        GetType(Int32).ToString, _
                        GetType(Int64).ToString, _
                        GetType(Short).ToString, _
                        GetType(Single).ToString
                        Dim tmpNumberFormat As String = ""
                        Dim tmpNumberEditMask As String = ""
                        Dim iDecimalDigits As Int16 = Me.mDecimalDigits
                        If (iDataType = GetType(Integer).ToString) _
                            Or (iDataType = GetType(Int16).ToString) _
                            Or (iDataType = GetType(Int32).ToString) _
                            Or (iDataType = GetType(Int64).ToString) _
                            Or (iDataType = GetType(Short).ToString) _
                            Or (iDataType = GetType(Single).ToString) Then
                            iDecimalDigits = 0
                        End If
                        If tmpStyleName = "csNumericEdit" Then
                            tmpNumberFormat = TELDARA.CoreLib.App.NumericFormat

                        ElseIf tmpStyleName = "csNumericEdit0" Then
                            tmpNumberFormat = TELDARA.CoreLib.App.NumericFormat

                        ElseIf tmpStyleName = "csNumericEditCalc" Then
                            tmpNumberFormat = TELDARA.CoreLib.App.NumericFormat

                        ElseIf tmpStyleName = "csNumericEditCalc0" Then
                            tmpNumberFormat = TELDARA.CoreLib.App.NumericFormat
                        Else
                            If String.IsNullOrEmpty(tmpStyleName) Then
                                tmpNumberFormat = TELDARA.CoreLib.App.NumericFormat
                            Else
                                ' The two-decimal patterns become App.NumericFormat and the
                                ' four-decimal ones App.NumericFormatAdvanced, so application-wide
                                ' settings replace these saved patterns; any other literal stays
                                ' as given, e.g. 0.000 remains 0.000.
                                If tmpStyleName.Equals("#,###.##") Or tmpStyleName.Equals("#,##0.##") Then
                                    tmpNumberFormat = TELDARA.CoreLib.App.NumericFormat
                                ElseIf tmpStyleName.Equals("#,###.####") Or tmpStyleName.Equals("#,##0.####") Then
                                    tmpNumberFormat = TELDARA.CoreLib.App.NumericFormatAdvanced
                                Else
                                    tmpNumberFormat = tmpStyleName
                                End If
                            End If

                        End If
                        Me.Cols(iColumn).Format = tmpNumberFormat

                    Case GetType(String).ToString
                        ' csTOUPPER and csTOLOWER give the column a borderless TextBox editor,
                        ' reusing an existing one, whose CharacterCasing converts typed text; an
                        ' existing editor that is not a TextBox makes the cast fail, and the error
                        ' is logged and shown.
                        If tmpStyleName = "csTOUPPER" Then
                            Me.Cols(iColumn).DataType = GetType(String)
                            Me.Cols(iColumn).Format = ""
                            If Me.Cols(iColumn).Editor Is Nothing Then
                                Me.Cols(iColumn).Editor = New TextBox
                                CType(Me.Cols(iColumn).Editor, TextBox).BorderStyle = BorderStyle.None
                            End If
                            Dim tb As TextBox = CType(Cols(iColumn).Editor, TextBox)
                            tb.CharacterCasing = CharacterCasing.Upper
                        ElseIf tmpStyleName = "csTOLOWER" Then
                            Me.Cols(iColumn).DataType = GetType(String)
                            Me.Cols(iColumn).Format = ""
                            If Me.Cols(iColumn).Editor Is Nothing Then
                                Me.Cols(iColumn).Editor = New TextBox
                                CType(Me.Cols(iColumn).Editor, TextBox).BorderStyle = BorderStyle.None
                            End If
                            Dim tb As TextBox = CType(Cols(iColumn).Editor, TextBox)
                            tb.CharacterCasing = CharacterCasing.Lower
                        Else
                            Me.Cols(iColumn).Format = tmpStyleName
                        End If
                    Case Else

                End Select
            Else
                ' Without a DataType only these keys take effect; any other name, including a
                ' literal format string, leaves the column untouched.
                If tmpStyleName = "csDateEdit" Then
                    Me.Cols(iColumn).Format = mCulture.DateTimeFormat.ShortDatePattern
                ElseIf tmpStyleName = "csDateEditDropDown" Then
                    Me.Cols(iColumn).Format = mCulture.DateTimeFormat.ShortDatePattern
                ElseIf tmpStyleName = "csDateEditUpDown" Then
                    Me.Cols(iColumn).Format = mCulture.DateTimeFormat.ShortDatePattern
                ElseIf tmpStyleName = "csTimeEdit" Then
                    Me.Cols(iColumn).Format = mCulture.DateTimeFormat.ShortTimePattern
                ElseIf tmpStyleName = "csTimeEditUpDown" Then
                    Me.Cols(iColumn).Format = mCulture.DateTimeFormat.ShortTimePattern
                ElseIf tmpStyleName = "csDateTimeEdit" Then
                    Me.Cols(iColumn).Format = mCulture.DateTimeFormat.FullDateTimePattern
                ElseIf tmpStyleName = "csNumericEdit" Then
                    Me.Cols(iColumn).DataType = GetType(Double)
                    Me.Cols(iColumn).Format = TELDARA.CoreLib.App.NumericFormat
                ElseIf tmpStyleName = "csNumericEdit0" Then
                    Me.Cols(iColumn).DataType = GetType(Double)
                    Me.Cols(iColumn).Format = TELDARA.CoreLib.App.NumericFormat
                ElseIf tmpStyleName = "csNumericEditCalc" Then
                    Me.Cols(iColumn).DataType = GetType(Double)
                    Me.Cols(iColumn).Format = TELDARA.CoreLib.App.NumericFormat
                ElseIf tmpStyleName = "csNumericEditCalc0" Then
                    Me.Cols(iColumn).DataType = GetType(Double)
                    Me.Cols(iColumn).Format = TELDARA.CoreLib.App.NumericFormat
                ElseIf tmpStyleName = "csTOUPPER" Then
                    Me.Cols(iColumn).DataType = GetType(String)
                    Me.Cols(iColumn).Format = ""
                    If Me.Cols(iColumn).Editor Is Nothing Then
                        Me.Cols(iColumn).Editor = New TextBox
                        CType(Me.Cols(iColumn).Editor, TextBox).BorderStyle = BorderStyle.None
                    End If
                    Dim tb As TextBox = CType(Cols(iColumn).Editor, TextBox)
                    tb.CharacterCasing = CharacterCasing.Upper
                ElseIf tmpStyleName = "csTOLOWER" Then
                    Me.Cols(iColumn).DataType = GetType(String)
                    Me.Cols(iColumn).Format = ""
                    If Me.Cols(iColumn).Editor Is Nothing Then
                        Me.Cols(iColumn).Editor = New TextBox
                        CType(Me.Cols(iColumn).Editor, TextBox).BorderStyle = BorderStyle.None
                    End If
                    Dim tb As TextBox = CType(Cols(iColumn).Editor, TextBox)
                    tb.CharacterCasing = CharacterCasing.Lower
                End If
            End If
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod().Name, ex)

            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Reapplies a saved column layout: snapshot rows are read in ascending Index order, and each
    ''' one whose Name exists is moved to the next free position, so the listed columns are packed
    ''' from the first non-fixed column and all others are hidden after them. Non-empty saved values
    ''' overwrite the column's settings, Format goes through SetupColumn, and Width applies only
    ''' while AutoResize is off. A passed table becomes the stored snapshot. Drawing stays suspended
    ''' for the whole pass and is restored in Finally, even on the early exits.
    ''' </summary>
    Public Overloads Sub RestoreCaption(Optional ByVal dtCaption As DataTable = Nothing, Optional ByVal autoResizeMode As CoreLib.AutoSizeModeEnum = AutoSizeModeEnum.ColumnContents)
        Try
            Me.BeginInit()
            Me.BeginUpdate()
            MyBase.Redraw = False
            If dtCaption IsNot Nothing Then mdtCaptions = dtCaption
            ' These Exit Sub paths still run Finally, so EndUpdate, EndInit and Redraw stay
            ' balanced with the calls above.
            If mdtCaptions Is Nothing Then
                Exit Sub
            End If
            If mdtCaptions Is Nothing OrElse mdtCaptions.Rows.Count <= 0 Then
                Exit Sub
            End If

            Dim cs As CellStyle
            ' The red-on-white csErroStyle is created once per grid; an existing style of that
            ' name is left as it is.
            If Me.Styles("csErroStyle") Is Nothing Then
                cs = Me.Styles.Add("csErroStyle")
                cs.BackColor = Color.Red
                cs.ForeColor = Color.White
            End If

            ' ScrollBars are set back once the columns are arranged.
            Dim iOriginalScrollBars As ScrollBars = Me.ScrollBars
            Dim iOrgSBE As ScrollBars = Me.ScrollBarsEnter

            MyBase.ScrollBars = ScrollBars.None
            Dim dv As DataView = mdtCaptions.DefaultView
            ' Sorting the DefaultView changes the table's own default view, so anything reading
            ' mdtCaptions.DefaultView afterwards also sees it ordered by Index.
            dv.Sort = "Index"
            Dim iLastCol As Integer = MyBase.Cols.Fixed
            For i As Integer = 0 To dv.Count - 1
                Dim rowTmp As DataRow = dv(i).Row
                Dim cn As String = rowTmp("Name").ToString.Trim
                If MyBase.Cols.IndexOf(cn) >= 0 Then
                    ' Move shifts the named column to iLastCol and pushes the others right;
                    ' positions below iLastCol are already final, so each placed column keeps its
                    ' spot.
                    MyBase.Cols(cn).Move(iLastCol)
                    ' The saved Format must be text: a DBNull value cannot convert to the String
                    ' parameter, and the Catch below then ends the whole pass.
                    Me.SetupColumn(iLastCol, rowTmp("Format"))
                    ' The IsNot Nothing test does not catch DBNull; the ToString test does,
                    ' because DBNull prints as an empty string, so empty snapshot cells keep the
                    ' column's current setting.
                    If rowTmp("AllowDragging") IsNot Nothing Then
                        If rowTmp("AllowDragging").ToString <> "" Then
                            MyBase.Cols(cn).AllowDragging = rowTmp("AllowDragging")
                        End If
                    End If
                    If rowTmp("AllowEditing") IsNot Nothing Then
                        If rowTmp("AllowEditing").ToString <> "" Then
                            MyBase.Cols(cn).AllowEditing = rowTmp("AllowEditing")
                        End If
                    End If
                    If rowTmp("AllowMerging") IsNot Nothing Then
                        If rowTmp("AllowMerging").ToString <> "" Then
                            MyBase.Cols(cn).AllowMerging = rowTmp("AllowMerging")
                        End If
                    End If
                    If rowTmp("AllowResizing") IsNot Nothing Then
                        If rowTmp("AllowResizing").ToString <> "" Then
                            MyBase.Cols(cn).AllowResizing = rowTmp("AllowResizing")
                        End If
                    End If
                    If rowTmp("AllowSorting") IsNot Nothing Then
                        If rowTmp("AllowSorting").ToString <> "" Then
                            MyBase.Cols(cn).AllowSorting = rowTmp("AllowSorting")
                        End If
                    End If
                    If rowTmp("Caption") IsNot Nothing Then
                        If rowTmp("Caption").ToString <> "" Then
                            MyBase.Cols(cn).Caption = rowTmp("Caption").ToString
                        End If
                    End If
                    If rowTmp("Combolist") IsNot Nothing Then
                        If rowTmp("Combolist").ToString <> "" Then
                            MyBase.Cols(cn).ComboList = rowTmp("Combolist").ToString
                        End If
                    End If
                    If rowTmp("EditMask") IsNot Nothing Then
                        If rowTmp("EditMask").ToString <> "" Then
                            MyBase.Cols(cn).EditMask = rowTmp("EditMask").ToString
                        End If
                    End If
                    ' The alignment and Visible fields have no empty-value test, so they must hold
                    ' values; a DBNull in any of these four fails conversion and the Catch stops
                    ' the restore.
                    If rowTmp("ImageAlign") IsNot Nothing Then
                        MyBase.Cols(cn).ImageAlign = rowTmp("ImageAlign")
                    End If
                    If rowTmp("TextAlign") IsNot Nothing Then
                        MyBase.Cols(cn).TextAlign = rowTmp("TextAlign")
                    End If
                    If rowTmp("TextAlignFixed") IsNot Nothing Then
                        MyBase.Cols(cn).TextAlignFixed = rowTmp("TextAlignFixed")
                    End If
                    If rowTmp("Visible") IsNot Nothing Then
                        MyBase.Cols(cn).Visible = rowTmp("Visible")
                    End If
                    Call LocaleHelper.SetLocalizedText(MyBase.Cols(cn), "", "", "Caption")
                    If Not MyBase.AutoResize Then
                        If rowTmp.Table.Columns.IndexOf("Width") >= 0 Then
                            If rowTmp("Width").ToString <> "" Then
                                ' Width comes from the snapshot only while AutoResize is off,
                                ' which the shadowing DataSource setter sets on each assignment.
                                MyBase.Cols(cn).Width = DataHelper.Parse(Of Integer)(rowTmp("Width"))
                            End If
                        End If
                    End If
                    ' Captions of 12 or more characters widen a column shown narrower than the
                    ' measured text to that width plus 12, e.g. a caption measured at 90 in a
                    ' column 70 wide gets width 102; shorter captions never change the width here.
                    If MyBase.Cols(cn).Caption.Length >= 12 Then
                        Dim iW As Integer = DataHelper.CalculateTextSize(MyBase.Cols(cn).Caption, 0).Width
                        If MyBase.Cols(cn).WidthDisplay < iW Then
                            MyBase.Cols(cn).Width = iW + 12
                        End If
                    End If

                    ' And binds tighter than Or, so this reads as (type set And DateTime) Or Date;
                    ' Date and DateTime are the same type, so each DateTime column gets a new
                    ' BitsC1DateEditor on every restore.
                    If Not MyBase.Cols(cn).DataType Is Nothing AndAlso MyBase.Cols(cn).DataType Is GetType(DateTime) Or MyBase.Cols(cn).DataType Is GetType(Date) Then
                        MyBase.Cols(cn).Editor = New BitsC1DateEditor
                    End If
                    iLastCol += 1
                End If
            Next

            'Ẩn các cột thừa
            For i As Integer = iLastCol To MyBase.Cols.Count - 1
                MyBase.Cols(i).Visible = False
            Next
            Me.ScrollBarsEnter = iOrgSBE
            MyBase.ScrollBars = iOriginalScrollBars
            ' The cursor moves to the first non-fixed row and column whenever those exist.
            If MyBase.Rows.Count > MyBase.Rows.Fixed Then MyBase.Row = MyBase.Rows.Fixed
            If MyBase.Cols.Count > MyBase.Cols.Fixed Then MyBase.Col = MyBase.Cols.Fixed

            ' Each restore that reaches this point turns on clipboard shortcuts and column
            ' filtering, whatever they were set to before.
            MyBase.AutoClipboard = True
            MyBase.AllowFiltering = True
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod().Name, ex)
            MsgBox("RestoreCaption: Đã thay đổi phiên bản mới " & vbCrLf & ex.Message)
        Finally
            Me.EndUpdate()
            Me.EndInit()
            MyBase.Redraw = True
        End Try
        ' Runs after Finally; a passed table is stored before any work, so this takes a new
        ' snapshot only when both the argument and the stored table were Nothing.
        If mdtCaptions Is Nothing Then BackupCaption()
    End Sub
#End Region

#Region "Setup Caption"
    ''' <summary>
    ''' Arranges columns from array entries of the form Name;Caption;Width;Format. Listed columns
    ''' move into entry order from the first non-fixed column, unknown names are skipped, and each
    ''' column after the last placed one is hidden. Example: {"Code;Item code;80",
    ''' "Total;Amount;120;#,##0.##"} puts Code then Total first, sets widths 80 and 120 while
    ''' AutoResize is off, and replaces the Total format with App.NumericFormat.
    ''' </summary>
    Public Overloads Sub SetupCaption(ByVal CaptionFormats As String())
        MyBase.Rows.DefaultSize = TELDARA.CoreLib.App.DefaultRowHeight
        MyBase.Cols.DefaultSize = TELDARA.CoreLib.App.DefaultColWidth
        Dim iLastCol As Integer = MyBase.Cols.Fixed
        For Each ColFormat As String In CaptionFormats
            Dim parts As String() = ColFormat.Split(";")
            Dim cn As String = parts(0).Trim
            If MyBase.Cols.IndexOf(cn) >= 0 Then
                MyBase.Cols(cn).Move(iLastCol)
                If parts.Length > 1 Then MyBase.Cols(cn).Caption = parts(1).Trim
                If Not MyBase.AutoResize Then
                    ' A width applies only if it is numeric and not negative; e.g. abc or -5 leave
                    ' the width unchanged.
                    If parts.Length > 2 AndAlso IsNumeric(parts(2).Trim) AndAlso CInt(parts(2).Trim) >= 0 Then
                        MyBase.Cols(cn).Width = CInt(parts(2).Trim)
                    End If
                End If
                If parts.Length > 3 Then
                    MyBase.Cols(cn).Format = parts(3).Trim
                    If MyBase.Cols(cn).Format.Equals("#,###.####") Or MyBase.Cols(cn).Format.Equals("#,##0.####") Or _
                        MyBase.Cols(cn).Format.Equals("#,###.##") Or MyBase.Cols(cn).Format.Equals("#,##0.##") Then
                        MyBase.Cols(cn).Format = TELDARA.CoreLib.App.NumericFormat
                    End If
                End If

                If Not MyBase.Cols(cn).DataType Is Nothing AndAlso MyBase.Cols(cn).DataType Is GetType(DateTime) Or MyBase.Cols(cn).DataType Is GetType(Date) Then
                    MyBase.Cols(cn).Editor = New BitsC1DateEditor
                End If
                iLastCol += 1
            End If
        Next
        'Ẩn các cột thừa
        For i As Integer = iLastCol To MyBase.Cols.Count - 1
            MyBase.Cols(i).Visible = False
        Next
        ' The snapshot is taken only once, so the first layout set up this way is the one a later
        ' RestoreCaption returns to.
        If mdtCaptions Is Nothing Then BackupCaption()
    End Sub
    ''' <summary>
    ''' Same arrangement as SetupCaption but from one string: entries are separated by ';' and
    ''' fields by ':' or '|', in the order Name:Caption:Format:Width. A missing caption falls back
    ''' to the column name before localization, and when an entry has no width field and the
    ''' column's format is empty, numeric columns get App.NumericFormat. Example: "ID:No.;NAME:Full
    ''' name::150;" captions ID as No. and NAME as Full name, clears NAME's format and sets its
    ''' width to 150 while AutoResize is off.
    ''' </summary>
    Public Overloads Sub FormatCaption(ByVal CaptionFormatString As String)
        If String.IsNullOrEmpty(CaptionFormatString) Then
            Exit Sub
        End If
        MyBase.Rows.DefaultSize = TELDARA.CoreLib.App.DefaultRowHeight
        MyBase.Cols.DefaultSize = TELDARA.CoreLib.App.DefaultColWidth
        ' TrimEnd removes trailing separators, so a final ';' does not produce an empty last
        ' entry; an empty entry in the middle matches no column and is skipped.
        Dim CaptionFormats As String() = CaptionFormatString.TrimEnd(";").Split(";")
        Dim iLastCol As Integer = MyBase.Cols.Fixed
        For Each ColFormat As String In CaptionFormats
            'DXLQUYEN:NULLABLE:100:,1:CMND:70
            Dim parts As String() = ColFormat.Split(":"c, "|"c)
            Dim cn As String = parts(0).Trim
            If MyBase.Cols.IndexOf(cn) >= 0 Then
                MyBase.Cols(cn).Move(iLastCol)
                If parts.Length > 1 Then
                    MyBase.Cols(cn).Caption = parts(1).Trim
                Else
                    MyBase.Cols(cn).Caption = MyBase.Cols(cn).Name
                End If

                Call LocaleHelper.SetLocalizedText(MyBase.Cols(cn), "", "", "Caption")

                If parts.Length > 2 Then
                    Dim f As String = parts(2).Trim
                    If f.ToUpper = "UPPERCASE" Then
                    End If
                    MyBase.Cols(cn).Format = parts(2).Trim
                    If MyBase.Cols(cn).Format.Equals("#,###.####") Or MyBase.Cols(cn).Format.Equals("#,##0.####") Or _
                        MyBase.Cols(cn).Format.Equals("#,###.##") Or MyBase.Cols(cn).Format.Equals("#,##0.##") Then
                        MyBase.Cols(cn).Format = TELDARA.CoreLib.App.NumericFormat
                    End If
                End If
                If parts.Length > 3 Then
                    If Not MyBase.AutoResize Then
                        If IsNumeric(parts(3).Trim) AndAlso CInt(parts(3).Trim) >= 0 Then
                            MyBase.Cols(cn).Width = Val(parts(3).Trim)
                        End If
                    End If
                Else
                    ' Numeric defaulting happens only in this branch, i.e. when the entry has no
                    ' width field.
                    If MyBase.Cols(cn).Format = "" Then
                        If DataHelper.IsNumericType(MyBase.Cols(cn).DataType) Then
                            MyBase.Cols(cn).Format = TELDARA.CoreLib.App.NumericFormat
                        End If
                    End If
                End If

                If Not MyBase.Cols(cn).DataType Is Nothing AndAlso MyBase.Cols(cn).DataType Is GetType(DateTime) Or MyBase.Cols(cn).DataType Is GetType(Date) Then
                    MyBase.Cols(cn).Editor = New BitsC1DateEditor
                End If
                iLastCol += 1
            End If
        Next
        'Ẩn các cột thừa
        For i As Integer = iLastCol To MyBase.Cols.Count - 1
            MyBase.Cols(i).Visible = False
        Next

        MyBase.AutoClipboard = True
        MyBase.AllowFiltering = True
        If mdtCaptions Is Nothing Then BackupCaption()
    End Sub

    ''' <summary>
    ''' Rebuilds subtotal rows: existing ones are cleared and totals go above their groups. For each
    ''' total column a grand total at level 0 is added, its caption ending in the aggregate name in
    ''' parentheses, e.g. " (Sum)", then one subtotal per group column at levels 1, 2 and so on.
    ''' With _TotalOnFields empty, each numeric non-fixed column is totalled. Names are split on ','
    ''' or ';' and trimmed; the first group column moves to the first non-fixed position, becomes
    ''' the tree column and is auto-sized.
    ''' </summary>
    Public Overloads Sub SetupSubtotals(ByVal _TotalOnFields As String, ByVal Optional _GroupOnFields As String = "", ByVal Optional _Subtoltal_Aggregate As AggregateEnum = AggregateEnum.Sum)
        If Me.IsBusy Then Exit Sub
        MyBase.Subtotal(AggregateEnum.Clear)
        MyBase.SubtotalPosition = SubtotalPositionEnum.AboveData

        Dim arrGroupOnFields() As String = {}
        If _GroupOnFields.Trim <> "" Then
            arrGroupOnFields = _GroupOnFields.Split(","c, ";"c)
            If arrGroupOnFields.Length > 0 Then
                ' Only the first group column is moved; the others keep their positions.
                MyBase.Cols(arrGroupOnFields(0).Trim).Move(MyBase.Cols.Fixed)
            End If
        End If

        If arrGroupOnFields.Length > 0 Then
            MyBase.Tree.Column = MyBase.Cols.Fixed
        End If

        Dim sGroupByCaption As String = ""
        Dim arrTotalOnFields() As String = {}
        If _TotalOnFields.Trim <> "" Then
            arrTotalOnFields = _TotalOnFields.Split(","c, ";"c)
        End If
        'Totals
        Dim sCaptionStatic As String = " (" & _Subtoltal_Aggregate.ToString & ")"

        If arrTotalOnFields.Length > 0 Then
            For sub1 As Integer = 0 To arrTotalOnFields.Length - 1
                Dim cName As String = arrTotalOnFields(sub1).Trim
                If cName = "" Then Continue For
                Dim cIndex As Integer = MyBase.Cols(cName).Index
                ' Level 0 with group column -1 adds the grand total over all rows.
                MyBase.Subtotal(_Subtoltal_Aggregate, 0, -1, cIndex, "Toàn bộ dữ liệu" & sCaptionStatic)

                For sub2 As Integer = 0 To arrGroupOnFields.Length - 1
                    sGroupByCaption = arrGroupOnFields(sub2).Trim
                    If sGroupByCaption = "" Then Continue For
                    ' The level is the group's position plus one, e.g. groups "Region,City" give
                    ' Region subtotals at level 1 and City subtotals at level 2; {0} in the
                    ' caption is replaced with each group's value.
                    MyBase.Subtotal(_Subtoltal_Aggregate, sub2 + 1, MyBase.Cols(sGroupByCaption).Index, cIndex, MyBase.Cols(sGroupByCaption).Caption & ": {0}")

                    ' The format default sits inside the group loop, so a call without group
                    ' fields leaves the total column's Format unchanged.
                    If MyBase.Cols(cIndex).Format = "" Then MyBase.Cols(cIndex).Format = TELDARA.CoreLib.App.NumericFormat
                Next
            Next
        Else
            For i As Integer = MyBase.Cols.Fixed To MyBase.Cols.Count - 1
                If DataHelper.IsNumericType(MyBase.Cols(i).DataType) Then
                    MyBase.Subtotal(_Subtoltal_Aggregate, 0, -1, i, "Toàn bộ dữ liệu" & sCaptionStatic)

                    For sub2 As Integer = 0 To arrGroupOnFields.Length - 1
                        sGroupByCaption = arrGroupOnFields(sub2).Trim
                        If sGroupByCaption = "" Then Continue For
                        MyBase.Subtotal(_Subtoltal_Aggregate, sub2 + 1, MyBase.Cols(sGroupByCaption).Index, i, MyBase.Cols(sGroupByCaption).Caption & ": {0}")

                        If MyBase.Cols(i).Format = "" Then MyBase.Cols(i).Format = TELDARA.CoreLib.App.NumericFormat
                    Next
                End If
            Next
        End If

        If arrGroupOnFields.Length > 0 Then
            Me.AutoSizeCol(MyBase.Tree.Column)
        End If
    End Sub
    ''' <summary>
    ''' Takes the same steps as SetupSubtotals with the group fields as the first argument; levels,
    ''' captions, column choice and formatting are the same.
    ''' </summary>
    Public Overloads Sub SetupGroupOn(ByVal _GroupOnFields As String, ByVal Optional _TotalOnFields As String = "", ByVal Optional _Subtoltal_Aggregate As AggregateEnum = AggregateEnum.Sum)
        If Me.IsBusy Then Exit Sub

        MyBase.Subtotal(AggregateEnum.Clear)
        MyBase.SubtotalPosition = SubtotalPositionEnum.AboveData

        Dim arrGroupOnFields() As String = {}
        If _GroupOnFields.Trim <> "" Then
            arrGroupOnFields = _GroupOnFields.Split(","c, ";"c)
            If arrGroupOnFields.Length > 0 Then
                MyBase.Cols(arrGroupOnFields(0).Trim).Move(MyBase.Cols.Fixed)
            End If
        End If

        If arrGroupOnFields.Length > 0 Then
            MyBase.Tree.Column = MyBase.Cols.Fixed
        End If

        Dim arrTotalOnFields() As String = {}
        If _TotalOnFields.Trim <> "" Then arrTotalOnFields = _TotalOnFields.Split(","c, ";"c)

        'Totals
        Dim sCaptionStatic As String = " (" & _Subtoltal_Aggregate.ToString & ")"
        Dim sGroupByCaption As String = ""

        If arrTotalOnFields.Length > 0 Then
            For sub1 As Integer = 0 To arrTotalOnFields.Length - 1
                Dim cName As String = arrTotalOnFields(sub1).Trim
                If cName = "" Then Continue For
                Dim cIndex As Integer = MyBase.Cols(cName).Index
                MyBase.Subtotal(_Subtoltal_Aggregate, 0, -1, cIndex, "Toàn bộ dữ liệu" & sCaptionStatic)

                For sub2 As Integer = 0 To arrGroupOnFields.Length - 1
                    sGroupByCaption = arrGroupOnFields(sub2).Trim
                    If sGroupByCaption = "" Then Continue For
                    MyBase.Subtotal(_Subtoltal_Aggregate, sub2 + 1, MyBase.Cols(sGroupByCaption).Index, cIndex, MyBase.Cols(sGroupByCaption).Caption & ": {0}")

                    If MyBase.Cols(cIndex).Format = "" Then MyBase.Cols(cIndex).Format = TELDARA.CoreLib.App.NumericFormat
                Next
            Next
        Else
            For i As Integer = MyBase.Cols.Fixed To MyBase.Cols.Count - 1
                If DataHelper.IsNumericType(MyBase.Cols(i).DataType) Then
                    MyBase.Subtotal(_Subtoltal_Aggregate, 0, -1, i, "Toàn bộ dữ liệu" & sCaptionStatic)

                    For sub2 As Integer = 0 To arrGroupOnFields.Length - 1
                        sGroupByCaption = arrGroupOnFields(sub2).Trim
                        If sGroupByCaption = "" Then Continue For
                        MyBase.Subtotal(_Subtoltal_Aggregate, sub2 + 1, MyBase.Cols(sGroupByCaption).Index, i, MyBase.Cols(sGroupByCaption).Caption & ": {0}")

                        If MyBase.Cols(i).Format = "" Then MyBase.Cols(i).Format = TELDARA.CoreLib.App.NumericFormat
                    Next
                End If
            Next
        End If


        If arrGroupOnFields.Length > 0 Then
            Me.AutoSizeCol(MyBase.Tree.Column)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Hiển thị dưới dạng Cây. Ví dụ bảng ListMainMenu
    ''' </summary>
    ''' <param name="_CurrentIDValue">Giá trị của IdentifyColumn của root node. Đối với dạng cây, sẽ chính là id gốc. Mà những node có ParentColumn là id gốc này chính là những node con.</param>
    ''' <param name="_CurrentDisplayValue">Giá trị hiển thị trên node gốc.</param>
    ''' <param name="_Datasource"></param>
    ''' <param name="_ColumnsFormat">Tương tự như FormatCaption</param>
    ''' <param name="_TreeColumn">Tên cột hiển thị dưới dạng cây</param>
    ''' <param name="_IDColumn">Cột xác định ID của từng dòng.</param>
    ''' <param name="_ParentIDColumn">Cột xác định ID của node cha. Ví dụ đối với bảng ListMenu, thì các node có node cha là _CurrentIDValue</param>
    Public Sub FillAsTree(_CurrentIDValue As Object, _CurrentDisplayValue As String,
                          _Datasource As DataTable,
                          _ColumnsFormat As String,
                          _TreeColumn As String,
                          _IDColumn As String, _ParentIDColumn As String,
                          Optional _CheckedColumn As String = "", Optional _CheckedDataColumn As String = "",
                          Optional sortColumns As String = "")
        ' Clears the grid, builds one column per table column, formats them with FormatCaption,
        ' then fills node rows through AddTreeNode, starting from rows whose parent equals
        ' _CurrentIDValue, or rows with an empty parent when that value is empty. Tree mode turns
        ' on only after the whole fill succeeds; an exception turns it off and is shown. A Nothing
        ' table or missing key column names return before the grid changes, while an empty table
        ' leaves it with columns and no data rows.
        Try

            ' Stored before any check, so TreeDatasource reflects the latest argument even when
            ' the call returns early.
            m_TreeDatasource = _Datasource
            If m_TreeDatasource Is Nothing Then Exit Sub
            If _IDColumn = "" Or _ParentIDColumn = "" Then
                MsgBox("Hãy thiết lập đầy đủ các thông tin sau:" & vbNewLine & vbNewLine & "IdentifyColumn: Cột ID xác định" & vbNewLine & "ParentColumn: Cột xác định ID cha")
                Exit Sub
            End If
            Me.BeginInit()
            Me.BeginUpdate()
            ' Goes through the shadowing setter, which raises mIsBusy and turns AutoResize off, so
            ' FormatCaption below applies the widths in _ColumnsFormat.
            Me.DataSource = Nothing
            IDCol = _IDColumn

            MyBase.Cols.Count = 0
            MyBase.Rows.Count = MyBase.Rows.Fixed
            Dim cs As CellStyle
            'Make columns
            For i As Integer = 0 To m_TreeDatasource.Columns.Count - 1
                MyBase.Cols.Add()

                MyBase.Cols(MyBase.Cols.Count - 1).Name = m_TreeDatasource.Columns(i).ColumnName
                ' Only Boolean and DateTime types are copied onto grid columns here; other columns
                ' get no DataType from this loop.
                If m_TreeDatasource.Columns(i).DataType Is GetType(Boolean) Then
                    MyBase.Cols(MyBase.Cols.Count - 1).DataType = GetType(Boolean)
                    MyBase.Cols(MyBase.Cols.Count - 1).TextAlignFixed = TextAlignEnum.CenterCenter
                ElseIf m_TreeDatasource.Columns(i).DataType Is GetType(DateTime) Then
                    MyBase.Cols(MyBase.Cols.Count - 1).DataType = GetType(DateTime)
                End If
            Next
            'Format
            FormatCaption(_ColumnsFormat)

            Me.VisualStyle = VisualStyle.System

            Me.Rows.Count = Me.Rows.Fixed
            If m_TreeDatasource.Rows.Count <= 0 Then Exit Sub

            'Style
            cs = Me.Styles.Normal
            cs.Border.Direction = BorderDirEnum.Vertical
            cs.TextAlign = TextAlignEnum.LeftCenter
            cs.WordWrap = False

            ' csLevel1 marks rows that have children, in bold on a light background, and csLeaft
            ' is the style each added row starts with.
            If Me.Styles("csLevel1") Is Nothing Then
                cs = Me.Styles.Add("csLevel1")
            Else
                cs = Me.Styles("csLevel1")
            End If
            cs.Font = New Font(Me.Font, FontStyle.Bold)
            cs.BackColor = Color.WhiteSmoke
            cs.ForeColor = Color.Black
            cs.Border.Direction = BorderDirEnum.Vertical

            If Me.Styles("csLeaft") Is Nothing Then
                cs = Me.Styles.Add("csLeaft")
            Else
                cs = Me.Styles("csLeaft")
            End If
            cs.Border.Direction = BorderDirEnum.Vertical

            ' The focus style is cleared and merged with Highlight, so the focused cell looks like
            ' the rest of the selection.
            cs = Me.Styles.Focus
            cs.Clear()
            cs.MergeWith(MyBase.Styles.Highlight)

            ' _TreeColumn must name an existing column; otherwise the fill fails and tree mode is
            ' turned off.
            Me.Tree.Column = Me.Cols(_TreeColumn).Index
            Dim iLevel As Integer = 0
            Me.Tree.Style = TreeStyleFlags.CompleteLeaf
            Me.Tree.LineColor = Color.DarkGray
            Me.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
            Dim indexOfColumnCheck As Integer = -1
            ' IndexOf returns -1 for an unknown name, which turns off checkboxes in AddNode and
            ' AddTreeNode.
            If _CheckedColumn <> "" Then indexOfColumnCheck = Me.Cols.IndexOf(_CheckedColumn)
            Dim strWhere As String = ""
            ' The root filter is a DataTable.Select expression: an empty start value selects rows
            ' whose parent is NULL or the type's default literal, otherwise rows whose parent
            ' equals the value, quoted with doubled single quotes unless the column is Integer.
            ' Example: a string parent column and the start value O'Neil give ParentID =
            ' 'O''Neil'.
            If DataHelper.IsEmpty(_CurrentIDValue) Then
                If DataHelper.IsNumericType(_Datasource.Columns(_ParentIDColumn).DataType) Then
                    strWhere = _ParentIDColumn & " is NULL OR " & _ParentIDColumn & " = 0 "
                ElseIf _Datasource.Columns(_ParentIDColumn).DataType Is GetType(Guid) Then
                    strWhere = _ParentIDColumn & " is NULL OR " & _ParentIDColumn & " = '00000000-0000-0000-0000-000000000000' "
                Else
                    strWhere = _ParentIDColumn & " is NULL OR " & _ParentIDColumn & " = ''"
                End If
            Else
                If _Datasource.Columns(_ParentIDColumn).DataType Is GetType(Integer) Then
                    strWhere = _ParentIDColumn & " = " & _CurrentIDValue
                ElseIf _Datasource.Columns(_ParentIDColumn).DataType Is GetType(Guid) Then
                    strWhere = _ParentIDColumn & " = '" & _CurrentIDValue.ToString.Replace("'", "''") & "'"
                Else
                    strWhere = _ParentIDColumn & " = '" & _CurrentIDValue.ToString.Replace("'", "''") & "'"
                End If
            End If
            ' sortColumns orders only the top level. AddTreeNode applies it to its first select only,
            ' so deeper levels keep table order.
            Dim rootRows() As DataRow = m_TreeDatasource.Select(strWhere, sortColumns)
            ' With no root rows, a placeholder row built from _CurrentIDValue and
            ' _CurrentDisplayValue is shown as a level-0 node without being added to the table,
            ' and the search continues at level 1 with start value 0.
            If rootRows.Length <= 0 Then
                Dim newRow As DataRow = m_TreeDatasource.NewRow
                newRow(_IDColumn) = 0
                newRow(_ParentIDColumn) = _CurrentIDValue
                newRow(_TreeColumn) = _CurrentDisplayValue
                Call AddNode(_CurrentIDValue, _CurrentDisplayValue, iLevel, m_TreeDatasource, newRow, _IDColumn, _ParentIDColumn, indexOfColumnCheck, _CheckedDataColumn)
                _CurrentIDValue = 0
                iLevel += 1
            End If


            AddTreeNode(_CurrentIDValue, iLevel, m_TreeDatasource, _IDColumn, _ParentIDColumn, indexOfColumnCheck, _CheckedDataColumn, sortColumns)

            If Me.Rows.Count > Me.Rows.Fixed Then
                Dim n As Node = Me.Rows(Me.Rows.Fixed).Node
                If n IsNot Nothing Then n.EnsureVisible()
            End If
            Me.m_TreeMode = True
        Catch ex As Exception
            m_TreeMode = False
            LogService.Error(MethodInfo.GetCurrentMethod().Name, ex)
            MsgBox("FillAsTree SourceTable:" & vbCrLf & ex.Message)
        Finally
            Me.EndUpdate()
            Me.EndInit()
        End Try
    End Sub
    ''' <summary>
    ''' Appends one row at the end as a node at _Level, styles it csLevel1, keeps the source DataRow
    ''' in UserData and copies each table column into the grid cell of the same name. When a
    ''' checkbox column index is given, that cell is checked from the _CheckedDataColumn value, or
    ''' left unchecked when that name is empty.
    ''' </summary>
    Private Sub AddNode(_CurrentIDValue As Object, _CurrentDisplayValue As String, _Level As Integer,
                        _Datasource As DataTable, _RowInfo As DataRow,
                        _IdentifyColumn As String, _ParentColumn As String,
                        Optional _CheckedColumnIndex As Integer = -1, Optional _CheckedDataColumn As String = "")
        Dim rowIndex As Integer = Me.Rows.Count
        Me.Rows.InsertNode(rowIndex, _Level)
        If Me.Rows(rowIndex).IsNode Then
            Me.Rows(rowIndex).Style = Me.Styles("csLevel1")
            Me.Rows(rowIndex).UserData = _RowInfo
        End If

        For i As Integer = 0 To _Datasource.Columns.Count - 1
            Me.SetData(rowIndex, _Datasource.Columns(i).ColumnName, _RowInfo(_Datasource.Columns(i).ColumnName))
        Next

        If _CheckedColumnIndex >= 0 Then
            Dim bChecked As Boolean = False
            ' The cell value is converted to text for Boolean.Parse, so it must be a Boolean or
            ' read as True or False; a DBNull fails the conversion.
            If _CheckedDataColumn <> "" Then bChecked = Boolean.Parse(_RowInfo(_CheckedDataColumn))
            ' IIf evaluates both branches and returns Object, which is converted back to CheckEnum
            ' for SetCellCheck.
            Me.SetCellCheck(rowIndex, _CheckedColumnIndex, IIf(bChecked, CheckEnum.Checked, CheckEnum.Unchecked))

        End If
    End Sub

    ''' <summary>
    ''' Depth-first fill: selects the children of _CurrentIDValue with the same filter rules as
    ''' FillAsTree and appends each one as a node at _Level, recursing into its own children at
    ''' _Level + 1 before the next sibling, so each subtree sits directly below its parent. Rows
    ''' whose ID is empty are skipped together with their subtrees. Example: A as root, B and C with
    ''' parent A and D with parent B come out in the order A, B, D, C at levels 0, 1, 2, 1.
    ''' </summary>
    Private Sub AddTreeNode(_CurrentIDValue As Object, _Level As Integer,
                            _Datasource As DataTable,
                            _IdentifyColumn As String, _ParentColumn As String,
                            Optional _CheckedColumnIndex As Integer = -1, Optional _CheckedDataColumn As String = "", Optional _SortColumns As String = "")
        Dim strSearch As String = ""
        If DataHelper.IsEmpty(_CurrentIDValue) Then
            If DataHelper.IsNumericType(_Datasource.Columns(_ParentColumn).DataType) Then
                strSearch = _ParentColumn & " is NULL OR " & _ParentColumn & " = 0 "
            ElseIf _Datasource.Columns(_ParentColumn).DataType Is GetType(Guid) Then
                strSearch = _ParentColumn & " is NULL OR " & _ParentColumn & " = '00000000-0000-0000-0000-000000000000' "
            Else
                strSearch = _ParentColumn & " is NULL OR " & _ParentColumn & " = ''"
            End If
        Else
            If _Datasource.Columns(_ParentColumn).DataType Is GetType(Integer) Then
                strSearch = _ParentColumn & " = " & _CurrentIDValue
            ElseIf _Datasource.Columns(_ParentColumn).DataType Is GetType(Guid) Then
                strSearch = _ParentColumn & " = '" & _CurrentIDValue.ToString.Replace("'", "''") & "'"
            Else
                strSearch = _ParentColumn & " = '" & _CurrentIDValue.ToString.Replace("'", "''") & "'"
            End If
        End If
        Dim ChildRows() As DataRow = _Datasource.Select(strSearch, _SortColumns)
        If ChildRows.Length <= 0 Then Exit Sub
        For i As Integer = 0 To ChildRows.Length - 1
            If DataHelper.IsEmpty(ChildRows(i)(_IdentifyColumn)) Then Continue For
            Dim rowIndex As Integer = Me.Rows.Count
            Me.Rows.InsertNode(rowIndex, _Level)
            Me.Rows(rowIndex).UserData = ChildRows(i)
            Me.Rows(rowIndex).Style = Me.Styles.Normal
            If Me.Rows(rowIndex).IsNode Then
                ' Node.Parent is Nothing for top-level nodes, so only nested rows restyle their
                ' parent.
                Dim np As Node = Me.Rows(rowIndex).Node.Parent
                If np IsNot Nothing Then
                    np.Row.Style = Me.Styles("csLevel1")
                End If
            Else
                Me.Rows(rowIndex).Style = Me.Styles.Normal
            End If
            ' Each row ends with csLeaft; when a child is added below it later, the step above
            ' switches it to csLevel1, so rows with children show csLevel1 and leaves keep
            ' csLeaft.
            Me.Rows(rowIndex).Style = Me.Styles("csLeaft")

            For j As Integer = 0 To _Datasource.Columns.Count - 1
                Me.SetData(rowIndex, _Datasource.Columns(j).ColumnName, ChildRows(i)(_Datasource.Columns(j).ColumnName))
            Next

            If _CheckedColumnIndex >= 0 Then
                Dim bChecked As Boolean = False
                If _CheckedDataColumn <> "" Then bChecked = Boolean.Parse(ChildRows(i)(_CheckedDataColumn))
                Me.SetCellCheck(rowIndex, _CheckedColumnIndex, IIf(bChecked, CheckEnum.Checked, CheckEnum.Unchecked))
            End If
            ' The child's ID becomes the parent value in the next filter, one level deeper.
            AddTreeNode(ChildRows(i)(_IdentifyColumn), _Level + 1, _Datasource, _IdentifyColumn, _ParentColumn, _CheckedColumnIndex, _CheckedDataColumn)
        Next
    End Sub
End Class
