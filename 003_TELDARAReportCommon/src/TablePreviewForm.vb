' Shows a report's result set in a grouped grid and lets the user print it, export it, or drill
' from a row into a more detailed report. A caller assigns ReportObject, and optionally column
' info, grouping and totals, before the form is shown. LoadData then binds
' ReportObject.ReportSourceSet to FlexGroupData.Grid, formats and freezes rows, fills the side
' summary grid grdDauKy from the report's opening, movement and closing values, and sets the
' titles. IsBusy is raised while LoadData rebinds, which keeps the refresh, filter and checkbox
' handlers from rebuilding subtotals mid-load. ShowDetailForm reads keys from the current row and
' falls back to the parent report's filters. It then either opens a single entry or builds a new
' ReportsClass over one of three stored procedures.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports TELDARA.Report
Imports System.Windows.Forms
Imports TELDARA.CoreSystem
Imports TELDARA.Report.Converter
Imports C1.Win.C1FlexGrid.Util.BaseControls
Imports TELDARA.Extensions
Imports System.Reflection
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports System.Drawing

''' <summary>
''' ReportObject must be assigned before the form is shown, because LoadData, the key handler and
''' the button handlers all dereference it without a null check.
''' </summary>
Public Class TablePreviewForm
    Inherits CoreLib.FormBase16
    ''' <summary>
    ''' Holds the definition file path copied from ReportObject at the end of each LoadData.
    ''' btnPrint writes it back when auto-report is off, because auto mode empties
    ''' ReportObject.DefinitionFile.
    ''' </summary>
    Private m_ReportFile As String = String.Empty
    ''' <summary>
    ''' Holds the report name captured next to m_ReportFile. Print and Excel export restore
    ''' ReportObject.Name from it after auto mode has replaced the name with one derived from the
    ''' title.
    ''' </summary>
    Private m_ReportName As String = String.Empty
    ''' <summary>
    ''' Keeps the raw text last given to ColumnInfoString for its getter; the parsed form lives in
    ''' m_ColumnInfo.
    ''' </summary>
    Private m_ColumnInfoString As String = String.Empty
    ''' <summary>
    ''' Column definitions LoadData uses to format the grid. They can be set directly, parsed from
    ''' ColumnInfoString, or loaded from the locale store when still Nothing at load time; once
    ''' loaded they are reused on later reloads.
    ''' </summary>
    Private m_ColumnInfo As List(Of DataField)
    ''' <summary>
    ''' Copied to the grid's AllowEditing near the end of LoadData, so a change only takes effect on
    ''' the next load.
    ''' </summary>
    Private m_AllowEditing As Boolean = False
    ''' <summary>
    ''' Grouping columns. When non-empty, LoadData assigns them to FlexGroupData.Groups, and every
    ''' subtotal rebuild passes them to SetupSubtotals.
    ''' </summary>
    Private m_GroupOn As String = ""
    ''' <summary>
    ''' Columns summed by SetupSubtotals. At load they are used only when GroupOn is empty; the
    ''' rebuild handlers always pass them.
    ''' </summary>
    Private m_TotalOn As String = ""
    ''' <summary>
    ''' When True, LoadData auto-sizes the columns right after binding and freezing rows.
    ''' </summary>
    Private m_AutoSizeCols As Boolean = False

    Public Sub New()
        ' This call is required by designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' A value that DataHelper.IsEmpty treats as empty leaves the previous ColumnInfo list
    ''' untouched, so clear ColumnInfo itself to make LoadData reload from the locale store.
    ''' </summary>
    Public Property ColumnInfoString() As String
        Get
            Return m_ColumnInfoString
        End Get
        Set(value As String)
            m_ColumnInfoString = value
            If Not DataHelper.IsEmpty(m_ColumnInfoString) Then
                ' The ';' and ':' separators match the 'NAME:Caption;' layout that ShowDetailForm
                ' builds for column strings.
                m_ColumnInfo = Dialogs.GetColumnInfo(m_ColumnInfoString, ";"c, ":"c)
            End If
        End Set
    End Property

    ''' <summary>
    ''' LoadData reads only this list and never the string, so assigning it directly overrides
    ''' whatever ColumnInfoString parsed.
    ''' </summary>
    Public Property ColumnInfo() As List(Of DataField)
        Get
            Return m_ColumnInfo
        End Get
        Set(value As List(Of DataField))
            m_ColumnInfo = value
        End Set
    End Property

    Public Property AllowEditing() As Boolean
        Get
            Return m_AllowEditing
        End Get
        Set(value As Boolean)
            m_AllowEditing = value
        End Set
    End Property

    ''' <summary>
    ''' The value is stored on ReportObject rather than on the form, so it requires ReportObject to
    ''' be set and is seen by anything else holding the same ReportsClass.
    ''' </summary>
    Public Property SubTitle() As String
        Get
            Return ReportObject.varSubTitle
        End Get
        Set(value As String)
            ReportObject.varSubTitle = value
        End Set
    End Property

    ''' <summary>
    ''' LoadData shows the varSubTitleNgayThang label only when this value is non-empty.
    ''' </summary>
    Public ReadOnly Property SubTitleNgayThang() As String
        Get
            Return ReportObject.varSubTitleNgayThang
        End Get
    End Property

    Public Property GroupOn() As String
        Get
            Return m_GroupOn
        End Get
        Set(value As String)
            m_GroupOn = value
        End Set
    End Property

    Public Property TotalOn() As String
        Get
            Return m_TotalOn
        End Get
        Set(value As String)
            m_TotalOn = value
        End Set
    End Property

    Public Property AutoSizeCols() As Boolean
        Get
            Return m_AutoSizeCols
        End Get
        Set(value As Boolean)
            m_AutoSizeCols = value
        End Set
    End Property

    ''' <summary>
    ''' The report whose data, summaries and output settings this form presents; ShowDetailForm
    ''' copies its filter values into each drill-down report.
    ''' </summary>
    Private m_ReportObject As ReportsClass
    Public Property ReportObject() As ReportsClass
        Get
            Return m_ReportObject
        End Get
        Set(value As ReportsClass)
            m_ReportObject = value
        End Set
    End Property

    ''' <summary>
    ''' Handles Shown rather than Load, so binding starts after the form is first displayed and the
    ''' lblRender label can paint. F5 calls this directly to rebind without refetching.
    ''' </summary>
    Private Sub frmTablePreview_Load(sender As Object, e As System.EventArgs) Handles Me.Shown
        LoadData()
    End Sub

    ''' <summary>
    ''' Recursively gives every nested subreport the same DataTable. Fields without a subreport are
    ''' skipped, and the recursion ends at a level with none. The object is late-bound, so it must
    ''' expose Fields whose items expose Subreport.
    ''' </summary>
    Public Sub setupSubReportSource(_C1Report As Object, dtDataSourceSub As DataTable)
        For Each Fld In _C1Report.Fields
            If Fld.Subreport IsNot Nothing Then
                Fld.Subreport.DataSource.Recordset = dtDataSourceSub
                setupSubReportSource(Fld.Subreport, dtDataSourceSub)
            End If
        Next
    End Sub
    
    ''' <summary>
    ''' Bolds rows whose BoldStateColumn value parses as True. The named style is created once and
    ''' then reused. Every other data row is reset to Normal, so calling this again after a refresh
    ''' clears stale bolding. It does nothing if the column name is empty or the grid lacks that
    ''' column.
    ''' </summary>
    Public Sub SetCellStyleExt()
        If Not String.IsNullOrEmpty(ReportObject.BoldStateColumn) Then
            If FlexGroupData.Grid.Cols.IndexOf(ReportObject.BoldStateColumn) >= 0 Then
                Dim style As CellStyle = Nothing
                ' The style name is built per column, so each BoldStateColumn value gets its own
                ' style; for example, column IS_BOLD gives 'UserStyleIS_BOLD'.
                Dim BoldStateColumn As String = String.Format("UserStyle{0}", ReportObject.BoldStateColumn)

                If FlexGroupData.Grid.Styles(BoldStateColumn) Is Nothing Then
                    style = FlexGroupData.Grid.Styles.Add(BoldStateColumn)
                    style.Font = New Font(FlexGroupData.Grid.Font, FontStyle.Bold)
                Else
                    style = FlexGroupData.Grid.Styles(BoldStateColumn)
                End If

                ' Starts below the header rows and skips group nodes, so subtotal rows keep their
                ' own styles.
                Dim FixedCount = FlexGroupData.Grid.Rows.Fixed
                For iRow As Integer = FixedCount To FlexGroupData.Grid.Rows.Count - 1
                    If FlexGroupData.Grid.Rows(iRow).IsNode Then Continue For
                    ' The cell value is converted by DataHelper.Parse, and only a True result
                    ' bolds the row.
                    If DataHelper.Parse(Of Boolean)(FlexGroupData.Grid(iRow, ReportObject.BoldStateColumn)) Then
                        FlexGroupData.Grid.Rows(iRow).Style = style
                    Else
                        FlexGroupData.Grid.Rows(iRow).Style = FlexGroupData.Grid.Styles.Normal
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Form-level shortcuts; WinForms raises the form's KeyDown for keys pressed in child controls
    ''' only when KeyPreview is on. Function keys are tested before the Control combinations, so an
    ''' F-key pressed with Ctrl still takes its F-key branch.
    ''' </summary>
    Private Sub frmTemplate01_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            ActionHelp()
            ' Besides help, admins also see the definition file and report name behind the view.
            If CoreLib.SessionHelper.IsAdmin Then
                Dialogs.ShowInfo(ReportObject.DefinitionFile + Environment.NewLine + ReportObject.Name, "Thông tin chương trình")
            End If
        ElseIf e.KeyCode = Keys.F2 Then
            ' F2 honours the button's state, so the shortcut cannot print while the button is
            ' hidden or disabled.
            If btnPrint.Visible AndAlso btnPrint.Enabled Then
                btnPrint_Click(btnPrint, e)
            End If
        ElseIf e.KeyCode = Keys.F3 OrElse e.KeyCode = Keys.F4 Then
        ElseIf e.KeyCode = Keys.F5 Then
            ' F5 rebinds the current ReportSourceSet without re-querying; btnRefresh is the path
            ' that reloads the data set first.
            frmTablePreview_Load(Me, e)
        ElseIf e.KeyCode = Keys.F6 Then
            ' F6 only shows the no-permission message in a timed alert.
            Dialogs.Alert("F6- Function: " + App.Message_NoPermition, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        ElseIf e.KeyCode = Keys.F7 Then
            ' F7 drills down with autoDetect False, so ID_LOAI_CT is not looked up in the database
            ' when the grid lacks that column.
            btnSearch_Click(btnSearch, e)
        ElseIf e.KeyCode = Keys.F9 OrElse e.KeyCode = Keys.F10 Then
        ElseIf e.KeyCode = Keys.F11 Then
            If WindowState = FormWindowState.Normal Then
                WindowState = FormWindowState.Maximized
            Else
                WindowState = FormWindowState.Normal
            End If
        ElseIf e.KeyCode = Keys.F12 Then
            ' F12 and Escape reuse the button handlers, so they behave exactly like clicking
            ' Export and Close.
            btnExportExcel_Click(sender, e)
        ElseIf e.KeyCode = Keys.Escape Then
            btnClose_Click(sender, e)
        ElseIf e.Control AndAlso e.KeyCode = Keys.P Then
        ElseIf e.Control AndAlso e.Shift AndAlso e.KeyCode = Keys.C Then
            ' Copies a text block: the definition file and report name as lines prefixed with '--
            ' ', followed by ReportSource. The OK alert confirms the copy.
            Clipboard.SetDataObject("-- " + ReportObject.DefinitionFile + Environment.NewLine + "-- " + ReportObject.Name + Environment.NewLine + ReportObject.ReportSource, False)
            Dialogs.Alert("OK", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        Else
            ' Reached only by keys not matched above. The empty F3/F4, F9/F10 and Ctrl+P branches
            ' stop those keys from getting here. The cast holds because this handler is wired to
            ' MyBase.KeyDown, so sender is the form.
            Dialogs.HandleNextTAB(CType(sender, System.Windows.Forms.Form), e)
        End If
    End Sub

    Private Sub frmTheForm_Closed(sender As Object, e As System.EventArgs) Handles Me.Closed
        ' Returns focus to the owning window, for example the report this preview was opened from.
        If Owner IsNot Nothing Then Owner.Activate()
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        ' Loaded is reset on every print, whichever mode is chosen, before ShowPreview runs.
        ReportObject.Loaded = False
        ' Auto mode builds the layout from the grid as it stands: the current column layout, the
        ' current FlexGroupData.Groups, and a Pascal-case name made from ReportObject.Title via
        ' ToUnSignString.
        If chkAutoReport.Checked Then
            ' DefinitionFile is emptied here, which is why m_ReportFile has to keep the value
            ' LoadData captured.
            ReportObject.DefinitionFile = String.Empty
            ReportObject.Name = DataHelper.GetPascalCaseName(ReportObject.Title.ToUnSignString())
            ReportObject.ColumnInfo = FlexGroupData.Grid.GetColumnInfo()
            ReportObject.GroupOnColumns = FlexGroupData.Groups
            ReportObject.IsAutoReport = True
        Else
            ' With auto mode off, the file and name saved by LoadData are restored. An empty
            ' capture leaves the current value in place.
            If Not DataHelper.IsEmpty(m_ReportFile) Then
                ReportObject.DefinitionFile = m_ReportFile
            End If
            If Not DataHelper.IsEmpty(m_ReportName) Then
                ReportObject.Name = m_ReportName
            End If
        End If
        ReportObject.ShowPreview(Me)
    End Sub

    Private Sub btnExportExcel_Click(sender As Object, e As EventArgs) Handles btnExportExcel.Click
        ' Fills m_ReportName on the first export, so a later export with auto mode off can restore
        ' the name that auto mode overwrote.
        If DataHelper.IsEmpty(m_ReportName) Then
            m_ReportName = ReportObject.Name
        End If
        ' Unlike printing, this column info carries the grid's groups and the report's
        ' TotalOnColumns, and it is rebuilt in both modes.
        ReportObject.ColumnInfo = FlexGroupData.Grid.GetColumnInfo(FlexGroupData.Groups, ReportObject.TotalOnColumns)
        If chkAutoReport.Checked Then
            ReportObject.Name = DataHelper.GetPascalCaseName(ReportObject.Title.ToUnSignString())
            ReportObject.GroupOnColumns = FlexGroupData.Groups
        ElseIf Not DataHelper.IsEmpty(m_ReportName) Then
            ReportObject.Name = m_ReportName
        End If
        ReportObject.SaveExcel()
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            ' Does nothing when no data is bound. The file name is derived from the title in the
            ' same way as print and export.
            If FlexGroupData.Grid.DataSource IsNot Nothing Then
                Cursor = Cursors.WaitCursor
                FlexGroupData.Grid.SaveToExcel(DataHelper.GetPascalCaseName(ReportObject.Title.ToUnSignString()))
                Cursor = Cursors.Default
            End If
        Catch ex As Exception
            ' The error is logged under this method's name and shown to the user; Finally restores
            ' the cursor on both paths.
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(CoreLib.App.Message_Error + ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        ' The search button drills down like F7, with the ID_LOAI_CT database lookup turned off.
        ShowDetailForm(False)
    End Sub

    Private Sub btnBitsOption_Click(sender As Object, e As EventArgs) Handles btnBitsOption.Click

    End Sub

    Private Sub btnBitsHelp_Click(sender As Object, e As EventArgs) Handles btnBitsHelp.Click

    End Sub

    ''' <summary>
    ''' Double-click and Enter, handled on the grid itself, both drill down with autoDetect on.
    ''' </summary>
    Private Sub c1gData_DoubleClick(sender As Object, e As EventArgs) Handles FlexGroupData.Grid.DoubleClick
        ShowDetailForm()
    End Sub

    Private Sub c1gData_KeyDown(sender As Object, e As KeyEventArgs) Handles FlexGroupData.Grid.KeyDown
        If e.KeyCode = Keys.Enter Then
            ShowDetailForm()
        End If
    End Sub

    ''' <summary>
    ''' Drills into the current row. If the row yields non-zero ID_PS and ID_LOAI_CT,
    ''' ReportHelper.ShowDetail opens that single entry and the method stops. Otherwise a new
    ''' ReportsClass is filtered by the row's key columns, with the parent report's values used for
    ''' any missing or empty ones. TransactionType picks one of three stored procedures, and the
    ''' result opens in a new table view.
    ''' </summary>
    Private Sub ShowDetailForm(Optional autoDetect As Boolean = True)
        ' Nothing happens when no data is bound, there is no current row, the current row is a
        ' header or group node, or the grid has no data rows.
        If Not (FlexGroupData.Grid.DataSource Is Nothing OrElse (FlexGroupData.Grid.Row < FlexGroupData.Grid.Rows.Fixed OrElse FlexGroupData.Grid.Rows(FlexGroupData.Grid.Row).IsNode) OrElse FlexGroupData.Grid.Row = -1 Or FlexGroupData.Grid.Rows.Count - FlexGroupData.Grid.Rows.Fixed <= 0) Then
            Dim ID_PS As Integer = 0
            Dim ID_LOAI_CT As Integer = 0
            ' ID_LOAI_CT is read only when an ID_PS column exists. With autoDetect on and no
            ' ID_LOAI_CT column, one lookup in BITvSoCaiChiTiet by ID_PS fills it. If that lookup
            ' finds no row, the value stays 0.
            If FlexGroupData.Grid.Cols.IndexOf("ID_PS") >= 0 Then
                ID_PS = DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "ID_PS"), 0)
                If FlexGroupData.Grid.Cols.IndexOf("ID_LOAI_CT") >= 0 Then
                    ID_LOAI_CT = DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "ID_LOAI_CT"), 0)
                ElseIf autoDetect Then
                    Dim _row = TELDARA.CoreLib.Db.GetRowInfo("BITvSoCaiChiTiet", "ID_PS", ID_PS, "ID_LOAI_CT")
                    If _row IsNot Nothing Then
                        ID_LOAI_CT = DataHelper.GetValue(_row("ID_LOAI_CT"), 0)
                    End If
                End If
            End If
            ' Both values must be non-zero. For example, ID_PS 15 with ID_LOAI_CT 0 (no column,
            ' autoDetect off) falls through to the report drill-down below.
            If ID_PS <> 0 And ID_LOAI_CT <> 0 Then
                ReportHelper.ShowDetail(ID_LOAI_CT, ID_PS)
                Return
            End If
            Try
                ' Locals start at 0 or at the parent report's values. varID_TT, varID_NHOM_DT and
                ' varID_NHOM_SP are never read from the grid, so they reach the procedures as 0.
                Dim varIdDonVi As Integer = 0
                Dim varID_DT As Integer = 0
                Dim varID_SP As Integer = 0
                Dim varID_KM As Integer = 0
                Dim varID_VV As Integer = 0
                ' The *2 IDs have no fallback to the parent report; only the row can set them, and
                ' any non-zero one switches the account branch to spSoChiTietTaiKhoan2.
                Dim varID_DT2 As Integer = 0
                Dim varID_SP2 As Integer = 0
                Dim varID_KM2 As Integer = 0
                Dim varID_VV2 As Integer = 0
                Dim varID_YTP As Integer = 0
                Dim varID_TT As Integer = 0
                Dim varID_NHOM_DT As Integer = 0
                Dim varID_NHOM_SP As Integer = 0
                Dim varID_KHO As Integer = 0
                Dim varID_NL As Integer = 0
                Dim varID_HDONG As Integer = 0

                ' The MA_ strings start from the parent report, so a grid without one of these
                ' columns keeps the parent's filter.
                Dim varMA_TK As String = ReportObject.varMA_TK
                Dim varMA_TK_DU As String = ""
                Dim varMaDonVi As String = ReportObject.varMaDonVi
                Dim varMA_DT As String = ReportObject.varMA_DT
                Dim varMA_SP As String = ReportObject.varMA_SP
                Dim varMA_KM As String = ReportObject.varMA_KM
                Dim varMA_VV As String = ReportObject.varMA_VV
                Dim varMA_KHO As String = ReportObject.varMA_KHO
                Dim varMA_NL As String = ReportObject.varMA_NL

                Dim varSO_CT As String = ""

                If FlexGroupData.Grid.Cols.IndexOf("ID_DV") >= 0 Then
                    varIdDonVi = DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "ID_DV"), 0)
                End If
                If FlexGroupData.Grid.Cols.IndexOf("SO_CT") >= 0 Then
                    varSO_CT = FlexGroupData.Grid(FlexGroupData.Grid.Row, "SO_CT").ToString()
                End If
                ' When the row has MA_TK, its value wins, with the parent's MA_TK as fallback for
                ' a blank cell, and MA_TK_DU comes from the row. When only MA_TK_DU exists, the
                ' roles swap. For example, a row with MA_TK_DU '331' under a parent filtered on
                ' '131' drills with MA_TK '331' and MA_TK_DU '131'.
                If FlexGroupData.Grid.Cols.IndexOf("MA_TK") >= 0 Then
                    varMA_TK = FlexGroupData.Grid(FlexGroupData.Grid.Row, "MA_TK").ToString()
                    If DataHelper.IsEmpty(varMA_TK) Then
                        varMA_TK = ReportObject.varMA_TK
                    End If
                    If FlexGroupData.Grid.Cols.IndexOf("MA_TK_DU") >= 0 Then
                        varMA_TK_DU = FlexGroupData.Grid(FlexGroupData.Grid.Row, "MA_TK_DU").ToString()
                    End If
                ElseIf FlexGroupData.Grid.Cols.IndexOf("MA_TK_DU") >= 0 Then
                    varMA_TK = FlexGroupData.Grid(FlexGroupData.Grid.Row, "MA_TK_DU").ToString()
                    varMA_TK_DU = ReportObject.varMA_TK
                End If
                If FlexGroupData.Grid.Cols.IndexOf("MA_DT") >= 0 Then
                    varMA_DT = FlexGroupData.Grid(FlexGroupData.Grid.Row, "MA_DT").ToString()
                End If
                If FlexGroupData.Grid.Cols.IndexOf("ID_DT") >= 0 Then
                    varID_DT = DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "ID_DT"), 0)
                End If
                If FlexGroupData.Grid.Cols.IndexOf("ID_DT2") >= 0 Then
                    varID_DT2 = DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "ID_DT2"), 0)
                End If
                If FlexGroupData.Grid.Cols.IndexOf("MA_SP") >= 0 Then
                    varMA_SP = FlexGroupData.Grid(FlexGroupData.Grid.Row, "MA_SP").ToString()
                End If
                If FlexGroupData.Grid.Cols.IndexOf("ID_SP") >= 0 Then
                    varID_SP = DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "ID_SP"), 0)
                End If
                If FlexGroupData.Grid.Cols.IndexOf("ID_SP2") >= 0 Then
                    varID_SP2 = DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "ID_SP2"), 0)
                End If
                If FlexGroupData.Grid.Cols.IndexOf("MA_KM") >= 0 Then
                    varMA_KM = FlexGroupData.Grid(FlexGroupData.Grid.Row, "MA_KM").ToString()
                End If
                If FlexGroupData.Grid.Cols.IndexOf("ID_KM") >= 0 Then
                    varID_KM = DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "ID_KM"), 0)
                End If
                If FlexGroupData.Grid.Cols.IndexOf("ID_KM2") >= 0 Then
                    varID_KM2 = DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "ID_KM2"), 0)
                End If
                If FlexGroupData.Grid.Cols.IndexOf("MA_VV") >= 0 Then
                    varMA_VV = FlexGroupData.Grid(FlexGroupData.Grid.Row, "MA_VV").ToString()
                End If
                If FlexGroupData.Grid.Cols.IndexOf("ID_VV") >= 0 Then
                    varID_VV = DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "ID_VV"), 0)
                End If
                If FlexGroupData.Grid.Cols.IndexOf("ID_VV2") >= 0 Then
                    varID_VV2 = DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "ID_VV2"), 0)
                End If
                If FlexGroupData.Grid.Cols.IndexOf("ID_YTP") >= 0 Then
                    varID_YTP = DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "ID_YTP"), 0)
                End If
                If FlexGroupData.Grid.Cols.IndexOf("MA_KHO") >= 0 Then
                    varMA_KHO = FlexGroupData.Grid(FlexGroupData.Grid.Row, "MA_KHO").ToString()
                End If
                If FlexGroupData.Grid.Cols.IndexOf("ID_KHO") >= 0 Then
                    varID_KHO = DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "ID_KHO"), 0)
                End If
                If FlexGroupData.Grid.Cols.IndexOf("MA_NL") >= 0 Then
                    varMA_NL = FlexGroupData.Grid(FlexGroupData.Grid.Row, "MA_NL").ToString()
                End If
                If FlexGroupData.Grid.Cols.IndexOf("ID_NL") >= 0 Then
                    varID_NL = DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "ID_NL"), 0)
                End If
                If FlexGroupData.Grid.Cols.IndexOf("ID_HDONG") >= 0 Then
                    varID_HDONG = DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "ID_HDONG"), 0)
                End If

                ' Zero means the row had no such column or held 0; in both cases the parent's
                ' filter value is used instead.
                If varIdDonVi = 0 Then
                    varIdDonVi = ReportObject.varIdDonVi
                End If
                If varID_DT = 0 Then
                    varID_DT = ReportObject.varID_DT
                End If
                If varID_SP = 0 Then
                    varID_SP = ReportObject.varID_SP
                End If
                If varID_KM = 0 Then
                    varID_KM = ReportObject.varID_KM
                End If
                If varID_VV = 0 Then
                    varID_VV = ReportObject.varID_VV
                End If
                If varID_YTP = 0 Then
                    varID_YTP = ReportObject.varID_YTP
                End If
                ' ID_KHO is tested with <= 0, so a negative row value also falls back to the
                ' parent.
                If varID_KHO <= 0 Then
                    varID_KHO = ReportObject.varID_KHO
                End If
                If varID_NL = 0 Then
                    varID_NL = ReportObject.varID_NL
                End If

                ' Empty MA_ strings get the same fallback to the parent report.
                If DataHelper.IsEmpty(varMA_DT) Then
                    varMA_DT = ReportObject.varMA_DT
                End If
                If DataHelper.IsEmpty(varMA_SP) Then
                    varMA_SP = ReportObject.varMA_SP
                End If
                If DataHelper.IsEmpty(varMA_KM) Then
                    varMA_KM = ReportObject.varMA_KM
                End If
                If DataHelper.IsEmpty(varMA_VV) Then
                    varMA_VV = ReportObject.varMA_VV
                End If
                If DataHelper.IsEmpty(varMA_KHO) Then
                    varMA_KHO = ReportObject.varMA_KHO
                End If
                If DataHelper.IsEmpty(varMA_NL) Then
                    varMA_NL = ReportObject.varMA_NL
                End If

                Cursor = Cursors.WaitCursor

                Dim pList As New List(Of DbParameter)
                ' GroupOn and TotalOnColumns stay empty, so the drill-down report opens ungrouped
                ' and without subtotal columns.
                Dim GroupOn = String.Empty
                Dim TotalOnColumns = String.Empty
                Dim TransactionType = ReportObject.TransactionType

                ' TransactionType chooses the procedure below. When the parent's value is 0 or
                ' less it is inferred: any KHO or NL key gives 32; otherwise an empty MA_TK gives
                ' AddFlag(64, 32); otherwise it stays as it is and the account branch runs. For
                ' example, a row with ID_KHO 4 under a type-0 parent gives 32 and spSoChiTietKho.
                If TransactionType <= 0 Then
                    If (varID_KHO <> 0 Or varID_NL <> 0 Or varMA_KHO <> "" Or varMA_NL <> "") Then
                        TransactionType = 32
                    ElseIf String.IsNullOrEmpty(varMA_TK) Then
                        TransactionType = FlagsHelper.AddFlag(64, 32)
                    End If
                End If

                ' Thực hiện nguồn dữ liệu mới
                Dim _reportObject = New ReportsClass()
                ' LoadData in this class loads missing column info through
                ' ReportObject.ReferenceForm; for the drill-down report that reference is this
                ' form.
                _reportObject.ReferenceForm = Me
                ' Report Info
                _reportObject.varMA_KHO = varMA_KHO
                _reportObject.varID_KHO = varID_KHO
                _reportObject.varMA_NL = varMA_NL
                _reportObject.varID_NL = varID_NL

                _reportObject.varMA_TK = varMA_TK
                _reportObject.varIdDonVi = varIdDonVi
                _reportObject.varID_DT = varID_DT
                _reportObject.varID_SP = varID_SP
                _reportObject.varID_KM = varID_KM
                _reportObject.varID_VV = varID_VV
                _reportObject.varID_YTP = varID_YTP
                _reportObject.varID_TT = varID_TT
                _reportObject.varID_NHOM_DT = varID_NHOM_DT
                _reportObject.varID_NHOM_SP = varID_NHOM_SP
                _reportObject.TransactionType = TransactionType

                Dim bitvSpName As String = String.Empty
                ' Account branch, taken when the type is 0 or less, or carries 64 without 32. A
                ' value carrying both 64 and 32 fails this test and the next one, so it reaches
                ' the third branch.
                If TransactionType <= 0 OrElse (TransactionType.HasFlag(64) And Not TransactionType.HasFlag(32)) Then
                    bitvSpName = "spSoChiTietTaiKhoan"
                    ' pList is cleared in every branch, so each procedure receives only its own
                    ' parameters.
                    pList.Clear()
                    pList.Add(New CoreLib.DbParameter("@TU_NGAY", ReportObject.varTU_NGAY))
                    pList.Add(New CoreLib.DbParameter("@DEN_NGAY", ReportObject.varDEN_NGAY))
                    pList.Add(New CoreLib.DbParameter("@MA_TK", varMA_TK))
                    pList.Add(New CoreLib.DbParameter("@MA_TKDUs", varMA_TK_DU))
                    pList.Add(New CoreLib.DbParameter("@ID_DV", varIdDonVi))
                    pList.Add(New CoreLib.DbParameter("@ID_DT", varID_DT))
                    pList.Add(New CoreLib.DbParameter("@ID_SP", varID_SP))
                    pList.Add(New CoreLib.DbParameter("@ID_KM", varID_KM))
                    pList.Add(New CoreLib.DbParameter("@ID_VV", varID_VV))
                    pList.Add(New CoreLib.DbParameter("@ID_YTP", varID_YTP))
                    pList.Add(New CoreLib.DbParameter("@ID_TT", varID_TT))
                    pList.Add(New CoreLib.DbParameter("@ID_NHOM_DT", varID_NHOM_DT))
                    pList.Add(New CoreLib.DbParameter("@ID_NHOM_SP", varID_NHOM_SP))
                    ' Any non-zero second-level ID selects the variant procedure and appends its
                    ' four extra parameters after the common ones.
                    If varID_DT2 <> 0 Or varID_SP2 <> 0 Or varID_KM2 <> 0 Or varID_VV2 <> 0 Then
                        bitvSpName = "spSoChiTietTaiKhoan2"
                        pList.Add(New CoreLib.DbParameter("@ID_DT2", varID_DT2))
                        pList.Add(New CoreLib.DbParameter("@ID_SP2", varID_SP2))
                        pList.Add(New CoreLib.DbParameter("@ID_KM2", varID_KM2))
                        pList.Add(New CoreLib.DbParameter("@ID_VV2", varID_VV2))
                    End If

                    Dim ColumnsInfo As String = "NGAY_CT:Ngày chứng từ;SO_CT:Số chứng từ;DIEN_GIAI:Diễn giải;TEN_TK:Tên tài khoản;MA_TK:Mã tài khoản;TEN_TKDU:Tên tài khoản ĐƯ;TEN_TK_DU:Tên tài khoản ĐƯ;MA_TK_DU:Mã tài khoản ĐƯ;PS_NO:Phát sinh nợ;PS_CO:Phát sinh có;DU_CUOI:Dư cuối"

                    _reportObject.Title = "Sổ chi tiết tài khoản"
                    _reportObject.ReportSource = bitvSpName

                    ' PS_NO and PS_CO become LeftColumn and RightColumn, and DU_CUOI the
                    ' accumulated column. LoadData shows these in grdDauKy column 3 next to the
                    ' opening and closing values.
                    _reportObject.HasOpeningValue = True
                    _reportObject.LeftColumn = "PS_NO"
                    _reportObject.RightColumn = "PS_CO"

                    _reportObject.AccumulatedColumn = "DU_CUOI"
                    _reportObject.Accumulated = True
                    _reportObject.HasGrandTotal = True
                    _reportObject.GrandTotalDescription = "Tổng cộng"

                    ' NOI_TE is forced True in this branch, while the other two branches copy the
                    ' parent's value.
                    _reportObject.NOI_TE = True
                    _reportObject.ShowNT = False

                    _reportObject.ReportSourceParameterList = pList
                    _reportObject.GroupOnColumns = GroupOn
                ElseIf TransactionType.HasFlag(32) And Not TransactionType.HasFlag(64) Then
                    bitvSpName = "spSoChiTietKho"
                    Dim varID_NHOM_NL As Integer = 0
                    Dim varBIT_LOAI_NL As Integer = 0
                    Dim varID_LO As Integer = 0
                    Dim varSO_LO As String = ""
                    Dim varSO_SERI As String = ""

                    ' ID_NHOM_NL falls back to the parent when the row gives 0. BIT_LOAI_NL and
                    ' ID_LO come only from the row and default to 0.
                    If FlexGroupData.Grid.Cols.IndexOf("ID_NHOM_NL") >= 0 Then
                        varID_NHOM_NL = DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "ID_NHOM_NL"), 0)
                    End If
                    If varID_NHOM_NL = 0 Then
                        varID_NHOM_NL = ReportObject.varID_NHOM_NL
                    End If

                    If FlexGroupData.Grid.Cols.IndexOf("BIT_LOAI_NL") >= 0 Then
                        varBIT_LOAI_NL = DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "BIT_LOAI_NL"), 0)
                    End If
                    If FlexGroupData.Grid.Cols.IndexOf("ID_LO") >= 0 Then
                        varID_LO = DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "ID_LO"), 0)
                    End If
                    If FlexGroupData.Grid.Cols.IndexOf("SO_LO") >= 0 Then
                        varSO_LO = DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "SO_LO"), String.Empty)
                    End If
                    If FlexGroupData.Grid.Cols.IndexOf("SO_SERI") >= 0 Then
                        varSO_SERI = DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "SO_SERI"), String.Empty)
                    End If

                    pList.Clear()
                    pList.Add(New CoreLib.DbParameter("@TU_NGAY", ReportObject.varTU_NGAY))
                    pList.Add(New CoreLib.DbParameter("@DEN_NGAY", ReportObject.varDEN_NGAY))
                    pList.Add(New CoreLib.DbParameter("@ID_DV", varIdDonVi))
                    pList.Add(New CoreLib.DbParameter("@ID_KHO", varID_KHO))
                    pList.Add(New CoreLib.DbParameter("@ID_NL", varID_NL))
                    pList.Add(New CoreLib.DbParameter("@ID_NHOM_NL", varID_NHOM_NL))
                    pList.Add(New CoreLib.DbParameter("@BIT_LOAI_NL", varBIT_LOAI_NL))
                    pList.Add(New CoreLib.DbParameter("@ID_HDONG", varID_HDONG))
                    pList.Add(New CoreLib.DbParameter("@ID_LO", varID_LO))

                    Dim varSO_LUONG_NHAP As String = "SO_LUONG_NHAP"
                    Dim varSO_LUONG_XUAT As String = "SO_LUONG_XUAT"
                    Dim varTIEN_NHAP As String = "TIEN_NHAP"
                    Dim varTIEN_XUAT As String = "TIEN_XUAT"

                    Dim ColumnsInfo As String = "NGAY_CT:Ngày chứng từ;SO_CT:Số chứng từ;DIEN_GIAI:Diễn giải;GIA:Giá;" _
                        & String.Format("{0}:Số lượng nhập;", varSO_LUONG_NHAP) _
                        & String.Format("{0}:Tiền nhập;", varTIEN_NHAP) _
                        & String.Format("{0}:Số lượng xuất;", varSO_LUONG_XUAT) _
                        & String.Format("{0}:Tiền xuất;", varTIEN_XUAT) _
                        & "SO_LUONG_TON:Số lượng tồn;" _
                        & "TIEN_TON:Tiền tồn;"

                    _reportObject.Title = "Sổ chi tiết hàng hóa vật tư"
                    _reportObject.ReportSource = bitvSpName

                    ' Quantity columns go into the *0 slots and money columns into the main slots.
                    ' LoadData therefore shows quantities in grdDauKy column 2 and money in column
                    ' 3, and ShowValue2 False keeps column 1 hidden.
                    _reportObject.HasOpeningValue = True
                    _reportObject.ShowValue0 = True
                    _reportObject.Value0Description = "Đầu kỳ"
                    _reportObject.ValueDescription = "Số lượng"
                    _reportObject.OpeningValueDescription = "Đầu kỳ"
                    _reportObject.LeftColumn0 = varSO_LUONG_NHAP
                    _reportObject.LeftColumnDescription = "Nhập"
                    _reportObject.RightColumn0 = varSO_LUONG_XUAT
                    _reportObject.RightColumnDescription = "Xuất"
                    _reportObject.AccumulatedColumn0 = "SO_LUONG_TON"
                    _reportObject.ClosingValueDescription = "Tồn"
                    _reportObject.Value2Description = "Giá trị"
                    _reportObject.OpeningValue2Description = "Tiền đầu kỳ"
                    _reportObject.LeftColumn = varTIEN_NHAP
                    _reportObject.LeftColumnDescription = "Tiền nhập"
                    _reportObject.RightColumn = varTIEN_XUAT
                    _reportObject.RightColumnDescription = "Tiền xuất"
                    _reportObject.AccumulatedColumn = "TIEN_TON"
                    _reportObject.ClosingValueDescription = "Tiền tồn"
                    _reportObject.Accumulated = True
                    _reportObject.HasGrandTotal = True
                    _reportObject.GrandTotalDescription = "Tổng cộng"
                    _reportObject.ShowValue2 = False

                    _reportObject.NOI_TE = ReportObject.NOI_TE

                    _reportObject.ReportSourceParameterList = pList
                    _reportObject.GroupOnColumns = GroupOn
                Else
                    ' Remaining branch: MA_TK and MA_TK_DU are passed as @MA_TK_NOs and @MA_TK_COs
                    ' instead of account and counter-account parameters.
                    bitvSpName = "spBangKeChiTietChungTu"
                    pList.Clear()
                    pList.Add(New CoreLib.DbParameter("@TU_NGAY", ReportObject.varTU_NGAY))
                    pList.Add(New CoreLib.DbParameter("@DEN_NGAY", ReportObject.varDEN_NGAY))
                    pList.Add(New CoreLib.DbParameter("@MA_TK_NOs", varMA_TK))
                    pList.Add(New CoreLib.DbParameter("@MA_TK_COs", varMA_TK_DU))
                    pList.Add(New CoreLib.DbParameter("@ID_DV", varIdDonVi))
                    pList.Add(New CoreLib.DbParameter("@ID_DT", varID_DT))
                    pList.Add(New CoreLib.DbParameter("@ID_SP", varID_SP))
                    pList.Add(New CoreLib.DbParameter("@ID_KM", varID_KM))
                    pList.Add(New CoreLib.DbParameter("@ID_VV", varID_VV))
                    pList.Add(New CoreLib.DbParameter("@ID_YTP", varID_YTP))
                    pList.Add(New CoreLib.DbParameter("@ID_TT", varID_TT))
                    pList.Add(New CoreLib.DbParameter("@ID_NHOM_DT", varID_NHOM_DT))
                    pList.Add(New CoreLib.DbParameter("@ID_NHOM_SP", varID_NHOM_SP))

                    Dim ColumnsInfo As String = "NGAY_CT:Ngày chứng từ;SO_CT:Số chứng từ;DIEN_GIAI:Diễn giải;" _
                     & "ONG_BA:Ông(Bà);TEN_DT:Đối tượng;DIA_CHI:Địa chỉ;MS_THUE:Mã số thuế;SO_LUONG:Số lượng;" _
                     & "GIA:Giá;TIEN:Tiền;TIEN:Tiền (NT);MA_TK_NO:TK Nợ;MA_TK_NO:TK Có;"

                    _reportObject.Title = "Bảng kê chi tiết chứng từ"
                    _reportObject.ReportSource = bitvSpName

                    ' No opening value and no left, right or accumulated columns, so LoadData
                    ' keeps grdDauKy hidden for this report.
                    _reportObject.HasOpeningValue = False
                    _reportObject.LeftColumn = String.Empty
                    _reportObject.RightColumn = String.Empty
                    _reportObject.AccumulatedColumn = String.Empty
                    _reportObject.Accumulated = False
                    _reportObject.HasGrandTotal = True
                    _reportObject.GrandTotalDescription = "Tổng cộng"

                    _reportObject.NOI_TE = ReportObject.NOI_TE

                    _reportObject.ReportSourceParameterList = pList
                    _reportObject.GroupOnColumns = GroupOn
                End If

                ' Column captions come from the locale list stored under this form's Name and the
                ' procedure name, joined as 'NAME:Caption;' pairs. For example, fields NGAY_CT/'A'
                ' and SO_CT/'B' give 'NGAY_CT:A;SO_CT:B;', and an empty list gives an empty
                ' string.
                Dim colList = Locale.GetList(Of DataField)(Name, bitvSpName)
                Dim ColumnsInfo2 = String.Empty
                For Each col In colList
                    ColumnsInfo2 &= String.Format("{0}:{1};", col.Name, col.Caption)
                Next
                _reportObject.ShowTableViewWithAction(ColumnsInfo2, GroupOn, TotalOnColumns)
                Cursor = Cursors.Default
            Catch ex As Exception
                ' Errors while building or showing the drill-down are logged and shown, and the
                ' cursor is reset in Finally.
                LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
                Dialogs.ThongBao(ex.Message)
            Finally
                Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub chkSubTotal_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkSubTotal.CheckedChanged
        ' IsBusy is up for the whole of LoadData, so rebinding does not trigger a subtotal rebuild
        ' mid-load. Afterwards, toggling the box recomputes subtotals with the current TotalOn and
        ' GroupOn.
        If Not IsBusy AndAlso FlexGroupData.Grid.DataSource IsNot Nothing Then
            FlexGroupData.Grid.SetupSubtotals(TotalOn, GroupOn, AggregateEnum.Sum, chkSubTotal.Checked)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds subtotals after each data refresh so they match the new rows; skipped while
    ''' LoadData is binding.
    ''' </summary>
    Private Sub FlexGroupData_Grid_AfterDataRefresh(sender As System.Object, e As ListChangedEventArgs) Handles FlexGroupData.Grid.AfterDataRefresh
        If Not IsBusy AndAlso FlexGroupData.Grid.DataSource IsNot Nothing Then
            FlexGroupData.Grid.SetupSubtotals(TotalOn, GroupOn, AggregateEnum.Sum, chkSubTotal.Checked)
        End If
    End Sub

    ''' <summary>
    ''' Filtering changes which rows are visible, so subtotals are recomputed to match them.
    ''' </summary>
    Private Sub FlexGroupData_Grid_AfterFilter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlexGroupData.Grid.AfterFilter
        If Not IsBusy AndAlso FlexGroupData.Grid.DataSource IsNot Nothing Then
            FlexGroupData.Grid.SetupSubtotals(TotalOn, GroupOn, AggregateEnum.Sum, chkSubTotal.Checked)
        End If
    End Sub

    Private Sub chkFilterRow_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkFilterRow.CheckedChanged
        If Not IsBusy AndAlso FlexGroupData.Grid.DataSource IsNot Nothing Then
            ' sender is used late-bound, so this relies on the handler being wired only to the
            ' checkbox.
            FlexGroupData.FilterRow = sender.Checked
        End If
    End Sub

    Private Sub btnAutoResize_Click(sender As Object, e As EventArgs) Handles btnAutoResize.Click
        FlexGroupData.Grid.AutoSizeCols()
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        ' Assigns ReportSource back through its own setter, and LoadReportSourceSet(True) reloads
        ' the data set before LoadData rebinds. F5 skips these first two steps.
        ReportObject.ReportSource = ReportObject.ReportSource
        ReportObject.LoadReportSourceSet(True)
        LoadData()
    End Sub

    ''' <summary>
    ''' Binds ReportObject.ReportSourceSet and lays out the form; it runs on Shown, on F5 and on
    ''' refresh. IsBusy is held for the whole run and cleared in Finally, which keeps the subtotal
    ''' and filter handlers idle during rebinding. When ReportSourceSet is Nothing, the grid is left
    ''' as it is and only titles, labels and the captured file and name are updated.
    ''' </summary>
    Private Sub LoadData()
        Try
            IsBusy = True
            Cursor = Cursors.WaitCursor

            ' Auto-report is the default, and it is switched off at the end only if the report has
            ' a definition file.
            chkAutoReport.Checked = True
            lblReportMessage.Visible = False
            lblRender.Visible = True
            ' Refresh paints the rendering label at once, before the bind below occupies the UI
            ' thread.
            lblRender.Refresh()

            If ReportObject.ReportSourceSet IsNot Nothing Then
                IsBusy = True
                FlexGroupData.Grid.DataSource = ReportObject.ReportSourceSet
                ' Column info still missing here is loaded from the locale entry for
                ' ReportObject.ReferenceForm and cached in m_ColumnInfo for later reloads.
                If ColumnInfo Is Nothing Then
                    Dim sName = LocaleHelper.CurrentLocale.Load(ReportObject.ReferenceForm)
                    m_ColumnInfo = LocaleHelper.CurrentLocale.GetList(Of DataField)(sName, "ColumnInfo")
                End If
                If Not ColumnInfo Is Nothing Then
                    FlexGroupData.Grid.FormatColumns(ColumnInfo)
                End If

                ' GroupOn takes precedence: when it is set, grouping goes through
                ' FlexGroupData.Groups. SetupSubtotals runs here only when TotalOn is set and
                ' GroupOn is not.
                If Not String.IsNullOrEmpty(GroupOn) Then
                    FlexGroupData.Groups = GroupOn
                ElseIf Not String.IsNullOrEmpty(TotalOn) Then
                    FlexGroupData.Grid.SetupSubtotals(TotalOn, GroupOn, AggregateEnum.Sum, chkSubTotal.Checked)
                End If

                ' A 1-pixel trailing column is added and extended, so the stretch fills the grid's
                ' right edge instead of widening the last data column.
                FlexGroupData.Grid.Cols.Add(1)
                FlexGroupData.Grid.Cols(FlexGroupData.Grid.Cols.Count - 1).Width = 1
                FlexGroupData.Grid.ExtendLastCol = True

                ' Counts group node rows directly under the header, stopping at the first data row
                ' or past row index 5, then freezes them plus SummaryBalanceRows. For example,
                ' with Fixed 1, nodes in rows 1–2 and data in row 3, DauKyRow is 2; with
                ' SummaryBalanceRows 1, three rows freeze.
                Dim DauKyRow = 0
                FlexGroupData.Grid.AllowFreezing = AllowFreezingEnum.Both
                For iRow As Integer = FlexGroupData.Grid.Rows.Fixed To FlexGroupData.Grid.Rows.Count - 1
                    If (iRow > 5) OrElse (Not FlexGroupData.Grid.Rows(iRow).IsNode) Then Exit For
                    DauKyRow += 1
                Next
                FlexGroupData.Grid.Rows.Frozen = DauKyRow + ReportObject.SummaryBalanceRows

                If AutoSizeCols Then FlexGroupData.Grid.AutoSizeColumns()

                FlexGroupData.AllowFiltering = True

                ' Opening and closing values are turned into magnitudes here, negatives made
                ' positive, before grdDauKy is filled.
                Dim ClosingValueSum = ReportObject.ClosingValue
                Dim ClosingValue2Sum = ReportObject.ClosingValue2
                Dim OpeningValueSum = ReportObject.OpeningValue
                Dim OpeningValue2Sum = ReportObject.OpeningValue2

                If ReportObject.ClosingValue < 0 Then
                    ClosingValueSum = Math.Abs(ReportObject.ClosingValue)
                End If
                If ReportObject.OpeningValue < 0 Then
                    OpeningValueSum = Math.Abs(ReportObject.OpeningValue)
                End If
                If ReportObject.OpeningValue2 < 0 Then
                    OpeningValue2Sum = Math.Abs(ReportObject.OpeningValue2)
                End If
                If ReportObject.ClosingValue2 < 0 Then
                    ClosingValue2Sum = Math.Abs(ReportObject.ClosingValue2)
                End If

                ' The side summary appears only when the report has an opening value and does not
                ' show its summary inside the detail grid.
                grdDauKy.Visible = ReportObject.HasOpeningValue And Not ReportObject.ShowSummaryInDetail
                If grdDauKy.Visible Then
                    grdDauKy.BorderStyle = BorderStyleEnum.FixedSingle
                    grdDauKy.Cols.MinSize = 115

                    Dim iCol1 = 0
                    Dim iRow As Integer = 0

                    Dim iCol2 = 1
                    ' The row 0 header text depends on flag 32. Column 0 of rows 1–4 labels the
                    ' opening, left, right and closing values.
                    If ReportObject.TransactionType.HasFlag(32) Then
                        grdDauKy.Rows(0)(0) = LocaleHelper.GetLocalized("PhatSinhKho", "Phát sinh kho")
                    Else
                        grdDauKy.Rows(0)(0) = LocaleHelper.GetLocalized("PhatStinhTaiKhoan", "Phát sinh tài khoản")
                    End If
                    grdDauKy.Rows(1).Item(iCol1) = ReportObject.OpeningValue0Description
                    grdDauKy.Rows(2).Item(iCol1) = ReportObject.LeftColumn0Description
                    grdDauKy.Rows(3).Item(iCol1) = ReportObject.RightColumn0Description
                    grdDauKy.Rows(4).Item(iCol1) = ReportObject.ClosingValue0Description
                    grdDauKy.Cols(iCol1).TextAlignFixed = TextAlignEnum.RightCenter
                    grdDauKy.Cols(iCol1).TextAlign = TextAlignEnum.RightCenter
                    grdDauKy.AutoSizeCol(iCol1)

                    ' Column 1 holds the second value set. It is shown only when ShowValue2 is on
                    ' and LeftColumn2 or RightColumn2 is named, and hidden otherwise.
                    If ReportObject.ShowValue2 And (Not String.IsNullOrEmpty(ReportObject.LeftColumn2) Or Not String.IsNullOrEmpty(ReportObject.RightColumn2)) Then
                        grdDauKy.Cols(iCol2).Visible = True
                        grdDauKy.Cols(iCol2).Caption = ReportObject.Value2Description
                        grdDauKy.Cols(iCol2).TextAlignFixed = TextAlignEnum.CenterCenter
                        grdDauKy.Cols(iCol2).Format = App.NumericFormatAdvanced

                        If ReportObject.TransactionType.HasFlag(32) Then
                            grdDauKy.Rows(1).Item(iCol2) = OpeningValue2Sum
                        Else
                            If ReportObject.LoaiPhatSinh < 0 Then
                                grdDauKy.Rows(1).Item(iCol2) = Math.Abs(OpeningValue2Sum)
                            Else
                                grdDauKy.Rows(1).Item(iCol2) = OpeningValue2Sum
                            End If
                        End If
                        grdDauKy.Rows(2).Item(iCol2) = ReportObject.LeftColumn2SummaryValue
                        grdDauKy.Rows(3).Item(iCol2) = ReportObject.RightColumn2SummaryValue
                        If ReportObject.TransactionType.HasFlag(32) Then
                            grdDauKy.Rows(4).Item(iCol2) = ClosingValue2Sum
                        Else
                            If ReportObject.LoaiPhatSinh < 0 Then
                                grdDauKy.Rows(4).Item(iCol2) = Math.Abs(ClosingValue2Sum)
                            Else
                                grdDauKy.Rows(4).Item(iCol2) = ClosingValue2Sum
                            End If
                        End If
                        grdDauKy.AutoSizeCol(iCol2, 20)
                        iRow += 1
                    Else
                        grdDauKy.Cols(iCol2).Visible = False
                    End If

                    Dim iCol2_2 = 2
                    ' Column 2 holds the *0 set, such as the quantities set by the stock branch,
                    ' and is shown when LeftColumn0 or RightColumn0 is named.
                    If Not String.IsNullOrEmpty(ReportObject.LeftColumn0) Or Not String.IsNullOrEmpty(ReportObject.RightColumn0) Then
                        grdDauKy.Cols(iCol2_2).Visible = True
                        grdDauKy.Cols(iCol2_2).Caption = ReportObject.Value0Description
                        grdDauKy.Cols(iCol2_2).TextAlignFixed = TextAlignEnum.CenterCenter
                        grdDauKy.Cols(iCol2_2).Format = App.NumericFormatAdvanced
                        ' These opening and closing values are written as the report holds them,
                        ' without the sign adjustment applied to columns 1 and 3.
                        grdDauKy.Rows(1).Item(iCol2_2) = ReportObject.OpeningValue0
                        grdDauKy.Rows(2).Item(iCol2_2) = ReportObject.LeftColumn0SummaryValue
                        grdDauKy.Rows(3).Item(iCol2_2) = ReportObject.RightColumn0SummaryValue
                        grdDauKy.Rows(4).Item(iCol2_2) = ReportObject.ClosingValue0
                        grdDauKy.AutoSizeCol(iCol2_2, 20)
                        iRow += 1
                    Else
                        grdDauKy.Cols(iCol2_2).Visible = False
                    End If

                    Dim iCol3 = 3
                    ' Column 3 holds the main value set and is shown when LeftColumn or
                    ' RightColumn is named.
                    If Not String.IsNullOrEmpty(ReportObject.LeftColumn) Or Not String.IsNullOrEmpty(ReportObject.RightColumn) Then
                        grdDauKy.Cols(iCol3).Visible = True
                        grdDauKy.Cols(iCol3).Caption = ReportObject.ValueDescription
                        grdDauKy.Cols(iCol3).TextAlignFixed = TextAlignEnum.CenterCenter
                        grdDauKy.Cols(iCol3).Format = App.NumericFormatAdvanced
                        If ReportObject.TransactionType.HasFlag(64) Then
                            If ReportObject.LoaiPhatSinh < 0 Then
                                grdDauKy.Rows(1).Item(iCol3) = Math.Abs(OpeningValueSum)
                            Else
                                grdDauKy.Rows(1).Item(iCol3) = OpeningValueSum
                            End If
                        Else
                            grdDauKy.Rows(1).Item(iCol3) = OpeningValueSum
                        End If
                        grdDauKy.Rows(2).Item(iCol3) = ReportObject.LeftColumnSummaryValue
                        grdDauKy.Rows(3).Item(iCol3) = ReportObject.RightColumnSummaryValue
                        If ReportObject.TransactionType.HasFlag(64) Then
                            If ReportObject.LoaiPhatSinh < 0 Then
                                grdDauKy.Rows(4).Item(iCol3) = Math.Abs(ClosingValueSum)
                            Else
                                grdDauKy.Rows(4).Item(iCol3) = ClosingValueSum
                            End If
                        Else
                            grdDauKy.Rows(4).Item(iCol3) = ClosingValueSum
                        End If
                        grdDauKy.AutoSizeCol(iCol3, 20)
                        iRow += 1
                    Else
                        grdDauKy.Cols(iCol3).Visible = False
                    End If

                    ' The width fits the visible columns plus 20 pixels, so the docked summary
                    ' takes no more room than its content needs.
                    Dim ngrid1Width = 0
                    For iCol As Integer = 0 To grdDauKy.Cols.Count - 1
                        If grdDauKy.Cols(iCol).Visible Then
                            ngrid1Width += grdDauKy.Cols(iCol).WidthDisplay
                        End If
                    Next
                    grdDauKy.Width = ngrid1Width + 20
                    ' The height is row 1's display height, or 24 when that is negative, times the
                    ' row count; for example, 5 rows at 22 give 110. This lets the grid show every
                    ' row with its scrollbars turned off.
                    grdDauKy.Height = IIf(grdDauKy.Rows(1).HeightDisplay < 0, _
                        24, grdDauKy.Rows(1).HeightDisplay) * grdDauKy.Rows.Count

                    grdDauKy.ScrollBars = ScrollBars.None
                    grdDauKy.ScrollBarsEnter = ScrollBars.None
                    grdDauKy.ScrollBarsLeave = ScrollBars.None
                    grdDauKy.Dock = DockStyle.Right
                End If

                ' Bold styling runs after grouping and subtotals, so node rows already exist and
                ' are skipped.
                Me.SetCellStyleExt()
                IsBusy = False
                FlexGroupData.Grid.AllowEditing = m_AllowEditing
                ' The count is Rows.Count, which includes header rows and group rows.
                lblSoBanGhi.Text = String.Format("Số bản ghi: {0}", FlexGroupData.Grid.Rows.Count)
            End If

            ' The window caption uses Title, or Name when Title is empty, followed by
            ' SessionHelper.TEN_DV.
            Me.Text = String.Format("{0} - {1}", IIf(ReportObject.Title <> "", ReportObject.Title, ReportObject.Name), SessionHelper.TEN_DV)

            lblRender.Refresh()
            lblRender.Visible = False
            If ReportObject.Title <> "" Then
                varTitle.Text = ReportObject.Title
                varTitle.Visible = True
            Else
                varTitle.Visible = False
            End If
            If Not DataHelper.IsEmpty(SubTitleNgayThang) Then
                varSubTitleNgayThang.Text = SubTitleNgayThang
                varSubTitleNgayThang.Visible = True
            Else
                varSubTitleNgayThang.Visible = False
            End If

            If Not DataHelper.IsEmpty(SubTitle) Then
                varSubTitle.Text = SubTitle
                ' The label height comes from DataHelper.CalculateTextSize with 600 as the width,
                ' so it changes with the text's length.
                varSubTitle.Height = DataHelper.CalculateTextSize(varSubTitle.Text, 600).Height
                varSubTitle.Visible = True
            Else
                varSubTitle.Visible = False
            End If

            ' The hint matches ShowDetailForm: with an ID_PS column a row can open its entry
            ' directly; otherwise it opens a drill-down report.
            If FlexGroupData.Grid.Cols.IndexOf("ID_PS") >= 0 Then
                lblMessage.Text = "==> Nhấn Enter/DoubleClick: Kích đúp để mở chứng từ <=="
            Else
                lblMessage.Text = "==> Nhấn Enter/DoubleClick: Kích đúp để xem chi tiết <=="
            End If
            lblMessage.Visible = True

            ' Captured after every load, so print and export can later restore what auto mode
            ' overwrites.
            m_ReportFile = ReportObject.DefinitionFile
            m_ReportName = ReportObject.Name
            If Not String.IsNullOrEmpty(m_ReportFile) Then
                chkAutoReport.Checked = False
            End If
        Catch ex As Exception
            ' On failure the hint is hidden and the error goes to lblReportMessage and an alert.
            ' Finally clears IsBusy and the cursor either way.
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            lblMessage.Visible = False
            lblReportMessage.Text = ex.Message
            lblReportMessage.Visible = True
            Dialogs.Alert("Check: " + ex.Message)
        Finally
            IsBusy = False
            Cursor = Cursors.Default
        End Try
    End Sub

End Class
