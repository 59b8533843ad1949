' Shows a C1Report in the C1PPV preview control, filling it from one SQL command, several
' commands, one DataTable or several DataTables. When the form is shown, Get_DataSource stores the
' single chosen source in RPT_DATA. Optional conversion then rewrites a single table's string
' columns through TextToAsc, and the company row is fetched and walked up to its root.
' LOAD_DATA_OBJECT loads the FILE_NAME/RPT_NAME definition into RPT, or into one report per source
' in RPTS, and writes the company fields. RENDER_REPORT then hands a document to C1PPV. Callers
' set the public properties before showing the form, because the Shown handler reads them and
' LOADED then blocks a second load.
Imports System.IO
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib
Imports TELDARA.LogManager

Public Class frmReportMain
    Inherits CoreLib.FormBase16
    ''' <summary>
    ''' Holds the chosen data source. Get_DataSource sets one member and clears the other three, and
    ''' LOAD_DATA_OBJECT checks them in the same order: str, strs, dt, dts.
    ''' </summary>
    Public Structure RPT_DATASOURCE
        Public str As String
        Public strs() As String
        Public dt As DataTable
        Public dts() As DataTable
    End Structure
    ''' <summary>
    ''' FILE_NAME and RPT_NAME name the definition file and the report inside it, and every report
    ''' built by LOAD_DATA_OBJECT loads this same pair.
    ''' </summary>
    Public Property FILE_NAME As String = ""
    Public Property RPT_NAME As String = ""
    Public Property RPT_CONNECTION As String = ""
    ''' <summary>
    ''' Defaults to an empty table rather than Nothing. When neither RPT_SQL_COMMAND nor
    ''' RPT_SQL_COMMANDS is given, Get_DataSource picks this table, so the RPT_TABLES branch is
    ''' reached only if this is set to Nothing.
    ''' </summary>
    Public Property RPT_TABLE As DataTable = New DataTable
    Public Property RPT_TABLES As DataTable() = New DataTable() {}
    Public Property RPT_SQL_COMMAND As String = ""
    Public Property RTF_FILE_NAME As String = ""
    Public Property RTF_CONTENTS As String = ""
    Public Property RPT_FOLDER As String = ""
    ''' <summary>
    ''' Set once the Shown handler finishes loading. It drives SET_LOADING_STATE and guards the load
    ''' in the Shown handler.
    ''' </summary>
    Public Property LOADED As Boolean = False
    Public Property RPTS As C1.C1Report.C1Report() = New C1.C1Report.C1Report() {}
    Public Property RPT As C1.C1Report.C1Report = New C1.C1Report.C1Report
    Public Property RPT_SQL_COMMANDS As String() = New String() {}
    Public Property INSTANCE As Boolean = False
    ''' <summary>
    ''' When True, a single-table source has its string columns rewritten through TextToAsc before
    ''' the report is loaded.
    ''' </summary>
    Public Property CONVERT_RTF As Boolean = False

    Private ROW_INDEX As Integer = 0
    Private RPT_DATA As RPT_DATASOURCE = New RPT_DATASOURCE
    ''' <summary>
    ''' Root company row, fetched before the reports are loaded. LOAD_COMPANY_INFO does nothing
    ''' while it is Nothing.
    ''' </summary>
    Private COMPANY_ROW As DataRow

    ''' <summary>
    ''' Takes the connection string from Db before InitializeComponent, and callers may overwrite
    ''' RPT_CONNECTION before showing the form.
    ''' </summary>
    Public Sub New()
        Me.RPT_CONNECTION = Db.ConnectionString
        Me.LOADED = False
        Me.INSTANCE = True
        InitializeComponent()
    End Sub

    Private Sub frmReportMain_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' Brings the owning form back to the front after this preview closes.
        If Not Me.Owner Is Nothing Then
            Me.Owner.Activate()
        End If
    End Sub

    Private Sub frmReportMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is refused while RPT reports that it is busy generating.
        If Me.RPT.IsBusy Then e.Cancel = True
    End Sub


    Private Sub frmReportMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' LOADED is False on first show, so the rendering label and wait cursor appear before the
        ' work starts.
        Me.SET_LOADING_STATE(Me.LOADED)
        Try
            If Not Me.LOADED Then
                Me.Get_DataSource(Me.RPT_SQL_COMMAND, Me.RPT_TABLE, Me.RPT_SQL_COMMANDS, Me.RPT_TABLES)
                If Me.CONVERT_RTF Then
                    ' Runs after Get_DataSource so it works on the source already chosen. It
                    ' changes nothing unless that source is a single DataTable.
                    Me.Get_DataSource_AfterConvert(Me.RPT_DATA)
                End If
                ' Must come before LOAD_DATA_OBJECT, because LOAD_COMPANY_INFO is called from
                ' there and exits when COMPANY_ROW is Nothing.
                Me.COMPANY_ROW = Me.GET_COMPANY_ROW()
                Me.LOAD_DATA_OBJECT(Me.RPT_DATA)
                Me.RENDER_REPORT(Me.RPT, Me.RPTS)
                Me.LOADED = True
                Me.SET_LOADING_STATE(Me.LOADED)
            End If
        Catch ex As Exception
            ' On failure LOADED stays False, so the label and wait cursor remain.
            Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Shows RPT when it has a SQL record source or a bound recordset, which is the single-command
    ''' and single-table case. Otherwise only the first report of mrpts is shown. Or evaluates both
    ''' conditions.
    ''' </summary>
    Private Sub RENDER_REPORT(ByVal mrpt As C1.C1Report.C1Report, Optional ByVal mrpts As C1.C1Report.C1Report() = Nothing)
        Try
            If mrpt.DataSource.RecordSource IsNot Nothing Or mrpt.DataSource.Recordset IsNot Nothing Then
                Me.C1PPV.Document = mrpt.Document
            ElseIf Not mrpts Is Nothing Then
                If mrpts.Length > 0 Then
                    Me.C1PPV.Document = CType(mrpts.GetValue(0), C1.C1Report.C1Report).Document
                End If
            End If
        Catch ex As Exception
            Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Returns a fresh empty report when the array is empty. An index outside the array, or a
    ''' Nothing array, raises an exception that is alerted and logged, and the empty report is
    ''' returned instead.
    ''' </summary>
    Private Function GET_REPORT(ByVal mrpts() As C1.C1Report.C1Report, Optional ByVal index As Integer = 0) As C1.C1Report.C1Report
        Dim rpt_ As New C1.C1Report.C1Report
        Try
            If mrpts.Length > 0 Then
                rpt_ = CType(mrpts.GetValue(index), C1.C1Report.C1Report)
            End If
        Catch ex As Exception
            Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
        End Try
        Return rpt_
    End Function

    ''' <summary>
    ''' Picks one source by priority: a non-empty command, then a non-empty command array, then a
    ''' table, then a non-empty table array. For example, given both a command and a table, only the
    ''' command is kept. When none qualifies, RPT_DATA is left as it was.
    ''' </summary>
    Public Sub Get_DataSource(ByVal mstrSQLCommand As String, _
                        Optional ByVal mdt As DataTable = Nothing, _
                        Optional ByVal mstrSQLCommands() As String = Nothing, _
                        Optional ByVal mdts() As DataTable = Nothing)
        Try
            If Not mstrSQLCommand Is Nothing AndAlso mstrSQLCommand <> "" Then
                Me.RPT_DATA.str = mstrSQLCommand
                Me.RPT_DATA.strs = Nothing
                Me.RPT_DATA.dt = Nothing
                Me.RPT_DATA.dts = Nothing
            ElseIf Not mstrSQLCommands Is Nothing AndAlso mstrSQLCommands.Length > 0 Then
                Me.RPT_DATA.str = Nothing
                Me.RPT_DATA.strs = mstrSQLCommands
                Me.RPT_DATA.dt = Nothing
                Me.RPT_DATA.dts = Nothing
            ElseIf Not mdt Is Nothing Then
                Me.RPT_DATA.str = Nothing
                Me.RPT_DATA.strs = Nothing
                Me.RPT_DATA.dt = mdt
                Me.RPT_DATA.dts = Nothing
            ElseIf Not mdts Is Nothing AndAlso mdts.Length > 0 Then
                Me.RPT_DATA.str = Nothing
                Me.RPT_DATA.strs = Nothing
                Me.RPT_DATA.dt = Nothing
                Me.RPT_DATA.dts = mdts
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Replaces mobj.dt with a copy whose string columns hold TextToAsc output, and does nothing
    ''' when dt is Nothing. Values are read from the original and written into the copy at the same
    ''' row index and column name, so the original table is not modified.
    ''' </summary>
    Public Sub Get_DataSource_AfterConvert(ByRef mobj As RPT_DATASOURCE)
        Dim odt As DataTable
        If mobj.dt Is Nothing Then Exit Sub
        odt = mobj.dt.Copy
        Try
            For Each Column As System.Data.DataColumn In mobj.dt.Columns
                ' Only String columns are converted. DBNull values in them
                ' become empty text.
                If Type.GetTypeCode(Column.DataType) = TypeCode.String Then
                    For i As Integer = 0 To mobj.dt.Rows.Count - 1
                        odt.Rows(i)(Column.ColumnName) = TextToAsc(mobj.dt.Rows(i)(Column.ColumnName).ToString)
                    Next
                End If
            Next
            ' Marks the rewritten rows unchanged so the copy carries no pending edits.
            odt.AcceptChanges()
            mobj.dt = odt
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub

    Private Sub LOAD_DATA_OBJECT(ByVal mobj As frmReportMain.RPT_DATASOURCE)
        Dim objF As C1.C1Report.Field
        Try
            ' A single command becomes RPT's RecordSource. Subreports receive the same connection
            ' string but keep their own record sources.
            If Not mobj.str Is Nothing Then
                Me.RPT.Load(Me.FILE_NAME, Me.RPT_NAME)
                Me.RPT.DataSource.ConnectionString = Me.RPT_CONNECTION
                Me.RPT.DataSource.RecordSource = mobj.str
                For Each objF In Me.RPT.Fields
                    If Not objF.Subreport Is Nothing Then
                        objF.Subreport.DataSource.ConnectionString = Me.RPT_CONNECTION
                    End If
                Next
                Me.LOAD_COMPANY_INFO()

            ElseIf Not mobj.strs Is Nothing Then
                ' The upper bound is Length - 1, so the array holds one report per command. For
                ' example, three commands give RPTS(0) to RPTS(2), and RPT itself is left
                ' unloaded.
                Me.RPTS = New C1.C1Report.C1Report(mobj.strs.Length - 1) {}
                Dim ss As String() = mobj.strs
                Dim ii As Integer = 0
                Dim ss_ As String
                For Each ss_ In ss
                    Dim c1r_ As New C1.C1Report.C1Report
                    c1r_.Load(Me.FILE_NAME, Me.RPT_NAME)
                    c1r_.DataSource.ConnectionString = Me.RPT_CONNECTION
                    c1r_.DataSource.RecordSource = ss_
                    Me.RPTS.SetValue(c1r_, ii)
                    ii += 1
                Next
                ' Company details go into RPT and into every report built into RPTS.
                Me.LOAD_COMPANY_INFO()
            ElseIf Not mobj.dt Is Nothing Then
                ' A single table is bound as the Recordset, so rows come from the table rather
                ' than from a query.
                Me.RPT.Load(Me.FILE_NAME, Me.RPT_NAME)
                Me.RPT.DataSource.ConnectionString = Me.RPT_CONNECTION
                Me.RPT.DataSource.Recordset = mobj.dt
                Me.LOAD_COMPANY_INFO()
            ElseIf Not mobj.dts Is Nothing Then
                ' Same sizing as the command array, with one report per table, each bound to its
                ' own table.
                Me.RPTS = New C1.C1Report.C1Report(mobj.dts.Length - 1) {}
                Dim ii As Integer = 0
                For Each vrc As DataTable In mobj.dts
                    Dim c1r_ As New C1.C1Report.C1Report
                    c1r_.Load(Me.FILE_NAME, Me.RPT_NAME)
                    c1r_.DataSource.ConnectionString = Me.RPT_CONNECTION
                    c1r_.DataSource.Recordset = vrc
                    Me.RPTS.SetValue(c1r_, ii)
                    ii += 1
                Next
                Me.LOAD_COMPANY_INFO()
            End If

        Catch ex As Exception
            Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Copies five company columns into five named report fields of RPT and of every report in
    ''' RPTS. DBNull columns are skipped, and LOAD_DATA_TO_FIELD ignores fields a report lacks. An
    ''' exception on any target stops the loop for the remaining ones.
    ''' </summary>
    Private Sub LOAD_COMPANY_INFO()
        Try
            If Me.COMPANY_ROW Is Nothing Then Exit Sub
            Dim targets As New List(Of C1.C1Report.C1Report)
            targets.Add(Me.RPT)
            If Not Me.RPTS Is Nothing Then targets.AddRange(Me.RPTS)
            For Each target As C1.C1Report.C1Report In targets
                If Not IsDBNull(Me.COMPANY_ROW("UNREADABLE_5")) Then
                    LOAD_DATA_TO_FIELD(target, "UNREADABLE_6", CStr(Me.COMPANY_ROW("UNREADABLE_5")))
                End If
                If Not IsDBNull(Me.COMPANY_ROW("UNREADABLE_7")) Then
                    LOAD_DATA_TO_FIELD(target, "UNREADABLE_8", CStr(Me.COMPANY_ROW("UNREADABLE_7")))
                End If
                If Not IsDBNull(Me.COMPANY_ROW("UNREADABLE_9")) Then
                    LOAD_DATA_TO_FIELD(target, "UNREADABLE_10", CStr(Me.COMPANY_ROW("UNREADABLE_9")))
                End If
                If Not IsDBNull(Me.COMPANY_ROW("UNREADABLE_11")) Then
                    LOAD_DATA_TO_FIELD(target, "UNREADABLE_12", CStr(Me.COMPANY_ROW("UNREADABLE_11")))
                End If
                If Not IsDBNull(Me.COMPANY_ROW("UNREADABLE_13")) Then
                    LOAD_DATA_TO_FIELD(target, "UNREADABLE_14", CStr(Me.COMPANY_ROW("UNREADABLE_13")))
                End If
            Next
        Catch ex As Exception
            Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Takes a two-column array with a field name and new text on each row, and sets each matching
    ''' field's Text directly without TextToAsc. An array whose last dimension has more than two
    ''' entries is ignored.
    ''' </summary>
    Private Sub Seek_And_Replace(ByVal mrpt As C1.C1Report.C1Report, ByVal arrValues As Object(,))
        Try
            If arrValues.GetLength(arrValues.Rank - 1) > 2 Then Exit Sub
            Dim o As Integer = arrValues.GetLength(0)
            For s As Integer = 0 To o - 1
                If mrpt.Fields.Find(arrValues(s, 0)) Then
                    mrpt.Fields(arrValues(s, 0)).Text = arrValues(s, 1)
                End If
            Next
        Catch ex As Exception
            Alert("UNREADABLE_1", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Loads the company table, keys it on one column so Rows.Find works, finds the row for
    ''' SessionHelper.ID_DV and climbs to its root. Returns Nothing when the table is Nothing, the
    ''' session key is absent, or an error is caught.
    ''' </summary>
    Private Function GET_COMPANY_ROW() As DataRow

        Dim odt_ As DataTable = Db.LoadTable("UNREADABLE_2", False)
        Dim odr_ As DataRow = Nothing
        Try

            If Not odt_ Is Nothing Then
                odt_.PrimaryKey = New DataColumn() {odt_.Columns("UNREADABLE_3")}

                odr_ = odt_.Rows.Find(SessionHelper.ID_DV)
                odr_ = GET_ROOT_ROW(odt_, odr_)
            End If
        Catch ex As Exception
            Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
        End Try
        Return odr_
    End Function
    ''' <summary>
    ''' Follows the parent-key column recursively: a row whose value there is 0 is the root,
    ''' otherwise the row with that key is found and checked in turn. For example, key 7 pointing to
    ''' 3, with row 3 holding 0, returns row 3. A parent key missing from the table ends with
    ''' Nothing.
    ''' </summary>
    Private Function GET_ROOT_ROW(ByVal mdt As DataTable, ByVal mdr As DataRow) As DataRow
        If Not mdr Is Nothing Then
            If Not mdr Is Nothing AndAlso mdr("UNREADABLE_4") = 0 Then
                Return mdr
            Else
                Return GET_ROOT_ROW(mdt, mdt.Rows.Find(mdr("UNREADABLE_4")))
            End If
        Else
            Return mdr
        End If
    End Function

    ''' <summary>
    ''' Driven by LOADED: while it is False, the render label and wait cursor are shown, and once it
    ''' is True both are cleared.
    ''' </summary>
    Private Sub SET_LOADING_STATE(ByVal blnState As Boolean)
        Try
            If Me.LOADED = False Then
                Me.lblRender.Visible = True
                Me.Cursor = Cursors.WaitCursor
            Else
                Me.lblRender.Visible = False
                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception
            Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Writes the text only when the report has a field of that name, so missing fields are skipped
    ''' without error.
    ''' </summary>
    Public Sub LOAD_DATA_TO_FIELD(ByVal mrpt As C1.C1Report.C1Report, ByVal strFieldName As String, ByVal strFieldValue As String)
        Try
            If Not mrpt Is Nothing Then
                If mrpt.Fields.Contains(strFieldName) Then
                    ' The value passes through TextToAsc before it is written.
                    mrpt.Fields(strFieldName).Text = TextToAsc(strFieldValue)
                End If
            End If
        Catch ex As Exception
            Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Replaces each UTF-16 code unit with its decimal code wrapped between two fixed markers. For
    ''' example, "AB" becomes 65 and then 66, each enclosed in the markers. An empty string returns
    ''' empty, and so does Nothing, since Nothing equals "" in a Visual Basic comparison.
    ''' </summary>
    Public Function TextToAsc(ByVal str As String) As String

        Dim str1 As String = ""
        Try
            If IsDBNull(str) Then
                Return str1
            End If
            If str = "" Then
                Return str1
            End If
            Dim cvAsc As Integer()
            Dim cvFile_New = str.ToCharArray()
            Dim cv As Integer = 0

            ReDim cvAsc(cvFile_New.Length - 1)
            For Each c1 As Char In cvFile_New
                cvAsc.SetValue(AscW(c1), cv)
                cv = cv + 1
            Next
            For Each c2 As Integer In cvAsc
                str1 = str1 & "UNREADABLE_15" & c2.ToString & "UNREADABLE_16"
            Next
        Catch ex As Exception
            Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
        End Try
        Return str1
    End Function

    ''' <summary>
    ''' Loads an RTF file through a RichTextBox and returns its RTF markup enclosed in double
    ''' quotes. An empty name or a missing file shows an alert and returns Nothing.
    ''' </summary>
    Private Function READ_RTF_FILE(ByVal strFileName As String) As String
        Dim MyRtf As Windows.Forms.RichTextBox
        Dim bn42 As Char
        MyRtf = New Windows.Forms.RichTextBox
        If String.IsNullOrEmpty(strFileName) Then
            Alert("File's null:", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Function
        End If
        If File.Exists(strFileName) = False Then
            Alert("File not exists!" & strFileName, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Function
        End If
        MyRtf.LoadFile(strFileName, Windows.Forms.RichTextBoxStreamType.RichText)

        bn42 = Chr(34)
        Return bn42.ToString & MyRtf.Rtf & bn42.ToString
    End Function
End Class
