' Opens the module's history dialog, report previews, list forms and Word exports by mapping a
' table, report or form key to fixed settings and handing those settings to a form or to
' ReportsClass. The export path runs in three steps: ExportHelper asks for a file name, WaitWindow
' runs ExportToExcel_DoWork, and the worker fills a template from the first row of the result set.
' Keys are matched as exact strings, so a caller's key must be spelled exactly as one of the
' cases. The module constructor sets the shared month, year and default column values once, before
' the module is first used.
Imports TELDARA.HumanResource
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports TELDARA.Report.Common
Imports C1.Win.C1FlexGrid
Imports System.IO

Namespace Global.Functions
Module HumanResourceFunctions

    ''' <summary>
    ''' Set once from the date at which the module is first touched and never refreshed here, so a
    ''' session that runs past midnight keeps the old month and year.
    ''' </summary>
    Public CurrentMonth As Integer
    Public CurrentYear As Integer
    ''' <summary>
    ''' Used by Showhistory only for "Table05". It is typed Object but is passed through CStr, so it
    ''' must hold a string.
    ''' </summary>
    Public DefaultShowColumns As Object

    ''' <summary>
    ''' A module's Sub New acts as a shared constructor: it runs once, before any member of the
    ''' module is first used, and not on each call.
    ''' </summary>
    Sub New()
        CurrentMonth = Today.Month
        CurrentYear = Today.Year
        DefaultShowColumns = "Columns05"
    End Sub

#Region "Show History"
    ''' <summary>
    ''' Picks the dialog settings for the given table key, then shows the history dialog modally.
    ''' _HistoryValue is handed to the form as is, and every case uses the same history key.
    ''' </summary>
    Public Sub Showhistory(ByVal _Caller As Object, ByVal _TableName As Object, ByVal _HistoryValue As Integer)
        Dim _Title As String = "", _IDColumn As String = "", _SearchColumn As String = "", _HistoryKey As String = "", _ShowColumnsDescription As String = ""
        Dim _View As New HistoryForm

        ' An unknown key is not rejected. It falls to Case Else, which reuses the "Table07"
        ' settings, so a misspelled key opens the "Table07" history.
        Select Case CStr(_TableName)
            Case "Table01"
                _Title = "Title01"
                _IDColumn = "IDColumn01"
                _SearchColumn = "SearchColumn01"
                _HistoryKey = "HistoryKey"
                _ShowColumnsDescription = "Columns01"

            Case "Table02"
                _Title = "Title02"
                _IDColumn = "IDColumn02"
                _SearchColumn = "SearchColumn02"
                _HistoryKey = "HistoryKey"
                _ShowColumnsDescription = "Columns02"

            Case "Table03"
                _Title = "Title03"
                _IDColumn = "IDColumn03"
                _SearchColumn = "SearchColumn03"
                _HistoryKey = "HistoryKey"
                _ShowColumnsDescription = "Columns03"

            Case "Table04"
                _Title = "Title04"
                _IDColumn = "IDColumn04"
                _SearchColumn = "SearchColumn04"
                _HistoryKey = "HistoryKey"
                _ShowColumnsDescription = "Columns04"

            Case "Table05"
                _Title = "Title05"
                _IDColumn = "IDColumn05"
                _SearchColumn = "SearchColumn04"
                _HistoryKey = "HistoryKey"
                ' This is the only case that reads the shared default instead of a fixed string,
                ' so assigning DefaultShowColumns changes what "Table05" shows.
                _ShowColumnsDescription = CStr(DefaultShowColumns)

            Case "Table06"
                _Title = "Title06"
                _IDColumn = "IDColumn06"
                _SearchColumn = "SearchColumn04"
                _HistoryKey = "HistoryKey"
                _ShowColumnsDescription = "Columns06"

            Case "Table07"
                _Title = "Title07"
                _IDColumn = "IDColumn07"
                _SearchColumn = "SearchColumn05"
                _HistoryKey = "HistoryKey"
                _ShowColumnsDescription = "Columns07"

            Case "Table08"
                _Title = "Title08"
                _IDColumn = "IDColumn08"
                _SearchColumn = "SearchColumn04"
                _HistoryKey = "HistoryKey"
                _ShowColumnsDescription = "Columns08"

            Case "Table09"
                _Title = "Title09"
                _IDColumn = "IDColumn09"
                _SearchColumn = "SearchColumn01"
                _HistoryKey = "HistoryKey"
                _ShowColumnsDescription = "Columns09"

            Case Else
                _Title = "Title07"
                _IDColumn = "IDColumn07"
                _SearchColumn = "SearchColumn05"
                _HistoryKey = "HistoryKey"
                _ShowColumnsDescription = "Columns07"

        End Select

        With _View
            .StartPosition = FormStartPosition.CenterScreen
            .m_SearchColumn = _SearchColumn
            .ParameterString = CStr(_TableName)
            .MultiSelect = False
            .m_Title = _Title
            .m_TableName = CStr(_TableName)
            .m_IDColumn = _IDColumn
            .m_HistoryKey = _HistoryKey
            .m_HistoryValue = _HistoryValue
            .m_ShowColumnsDescription = _ShowColumnsDescription
            ' With no caller, the dialog is owned by whichever form is active at that moment. A
            ' non-Form caller fails the cast and throws here, before the dialog is shown.
            If _Caller Is Nothing Then
                .Owner = Form.ActiveForm
            Else
                .Owner = CType(_Caller, Form)
            End If
            ' ShowDialog blocks until the user closes the dialog. Only after that is the form
            ' disposed; a form shown with ShowDialog is not disposed by closing it.
            .ShowDialog()
        End With
        _View.Dispose()

    End Sub
#End Region

#Region "Run Report"
    ''' <summary>
    ''' Maps a report key to a report name, template file, source text and title, then previews the
    ''' result through ShowReport. Unknown keys do nothing.
    ''' </summary>
    Public Sub RunReport(ByVal _ReportKey As Object, ByVal _ID As Integer, Optional ByVal _SubID As Integer = 0, Optional ByVal _Option As Integer = 0)
        Dim _ReportName As String, _DefinitionFile As String, _ReportSource As String, _ReportTitle As String
        Dim _Key As String

        ' This check covers every key, including "Table13_1", which builds its source from _SubID.
        ' That report therefore still needs a non-zero _ID even though it never uses it.
        If _ID = 0 Then
            Fx.Alert("Xin chọn dữ liệu cần in!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End If

        _ReportName = ""
        _DefinitionFile = ""
        _ReportSource = ""
        _ReportTitle = ""
        _Key = CStr(_ReportKey)

        Select Case _Key
            ' Composite keys are built with String.Format. For example, key "Table13_1" with _ID 5
            ' and _SubID 7 gives source "Source01 7", while plain "Table13" with _ID 5 gives
            ' "Source02 5".
            Case String.Format("{0}_1", "Table13")
                _ReportName = "Report01"
                _DefinitionFile = App.ReportFolder & "\Report01.xml"
                _ReportSource = "Source01 " & _SubID
                _ReportTitle = "Report Title 01"

            Case "Table13"
                _ReportName = "Report02"
                _DefinitionFile = App.ReportFolder & "\Report02.xml"
                _ReportSource = "Source02 " & _ID
                _ReportTitle = "Report Title 02"

            Case String.Format("{0}_2", "Table13")
                _ReportName = "Report03"
                _DefinitionFile = App.ReportFolder & "\Report03.xml"
                _ReportSource = "Source03 " & _ID
                _ReportTitle = "Report Title 02"

            Case "Table07"
                _ReportName = "Report04"
                _DefinitionFile = App.ReportFolder & "\Report04.xml"
                _ReportSource = "Source04 " & _ID
                _ReportTitle = "Report Title 03"

            Case "Table04"
                _ReportName = "Report05"
                _DefinitionFile = App.ReportFolder & "\Report05.xml"
                _ReportSource = "Source05 " & _ID
                _ReportTitle = "Report Title 04"

            Case "Table10"
                _ReportName = "Report06"
                _DefinitionFile = App.ReportFolder & "\Report06.xml"
                _ReportSource = "Source06 " & _ID
                _ReportTitle = "Report Title 05"

            Case "Table11"
                _ReportName = "Report07"
                _DefinitionFile = App.ReportFolder & "\Report07.xml"
                _ReportSource = "Source07 " & _ID
                _ReportTitle = "Report Title 06"

            Case "Table05"
                _ReportName = "Report08"
                _DefinitionFile = App.ReportFolder & "\Report08.xml"
                _ReportSource = "Source08 " & _ID
                _ReportTitle = "Report Title 07"

            ' It shares the report name, template and title with "Table07" but uses a fixed source
            ' with no id appended.
            Case "Table01"
                _ReportName = "Report04"
                _DefinitionFile = App.ReportFolder & "\Report04.xml"
                _ReportSource = "Source09"
                _ReportTitle = "Report Title 03"

            Case "Table08"
                _ReportName = "Report09"
                _DefinitionFile = App.ReportFolder & "\Report09.xml"
                _ReportSource = "Source10 " & _ID
                _ReportTitle = "Report Title 08"

            Case "Table06"
                _ReportName = "Report10"
                _DefinitionFile = App.ReportFolder & "\Report10.xml"
                _ReportSource = "Source11 " & _ID
                _ReportTitle = "Report Title 09"

            Case "Table03"
                _ReportName = "Report11"
                _DefinitionFile = App.ReportFolder & "\Report11.xml"
                _ReportSource = "Source12 " & _ID
                _ReportTitle = "Report Title 10"

            Case "Table12"
                _ReportName = "Report12"
                _DefinitionFile = App.ReportFolder & "\Report12.xml"
                _ReportSource = "Source13 " & _ID
                _ReportTitle = "Report Title 11"

            Case Else
                _ReportName = ""

        End Select

        ' An empty report name stands for "no match". It skips the preview instead of opening a
        ' report with blank settings.
        If _ReportName <> "" Then
            ' The report title is passed as ShowReport's _ReportType argument, which ShowReport
            ' upper-cases into the report's Title.
            ShowReport(_ReportName, _DefinitionFile, _ReportSource, _ReportTitle, True)
        End If

    End Sub
#End Region

#Region "Show Report"
    ''' <summary>
    ''' Builds a ReportsClass from the given name, definition file and source and opens its preview.
    ''' It does nothing when m_Active is False.
    ''' </summary>
    Public Sub ShowReport(ByVal _ReportName As Object, ByVal _ReportDefinitionFile As Object, Optional ByVal _ReportSource As Object = Nothing, Optional ByVal _ReportType As String = "", Optional ByVal m_Active As Boolean = True)
        If m_Active = True Then
            Dim ReportsClass = New ReportsClass

            ReportsClass.DefinitionFile = CStr(_ReportDefinitionFile)
            ReportsClass.ReportSource = CStr(_ReportSource)
            ReportsClass.Name = CStr(_ReportName)

            ' With an empty title, the Title property is left at whatever value ReportsClass gives
            ' it, not set to an empty string.
            If _ReportType <> "" Then
                ReportsClass.Title = _ReportType.ToUpper
            End If

            ReportsClass.ShowPreview(Nothing)
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Creates the form whose full type name equals _FormName.ToString(), passes the three ids to
    ''' it and calls its MultiControls method. A name with no matching case creates nothing and
    ''' raises no error.
    ''' </summary>
    Public Sub ShowListControl(ByVal _FormName As Object, ByVal _IDHoSo As Integer, Optional ByVal _MaBangLuong As Integer = 0, Optional ByVal _ShortType As Integer = 0)
        ' Typed Object, so the member assignments and the MultiControls call below are late-bound.
        ' They are resolved at run time and throw there if a form lacks one of those members.
        Dim _View As Object
        Dim _ControlName As String

        _View = Nothing
        _ControlName = _FormName.ToString()

        Select Case _ControlName
            ' The comparison uses the full type name including its namespace, so a short class
            ' name alone will not match.
            Case GetType(DanhSachForm).FullName
                _View = New DanhSachForm
            Case GetType(HoSoForm).FullName
                _View = New HoSoForm
            Case GetType(QuaTrinhCongTacForm).FullName
                _View = New QuaTrinhCongTacForm
            Case GetType(QuaTrinhBHXHForm).FullName
                _View = New QuaTrinhBHXHForm
            Case GetType(QuaTrinhDaoTaoForm).FullName
                _View = New QuaTrinhDaoTaoForm
            Case GetType(QuaTrinhHopDongForm).FullName
                _View = New QuaTrinhHopDongForm
            Case GetType(QuaTrinhKhamSucKhoeForm).FullName
                _View = New QuaTrinhKhamSucKhoeForm
            Case GetType(QuaTrinhKhenThuongForm).FullName
                _View = New QuaTrinhKhenThuongForm
            Case GetType(QuaTrinhKyLuatForm).FullName
                _View = New QuaTrinhKyLuatForm
            Case GetType(QuaTrinhNghiPhepForm).FullName
                _View = New QuaTrinhNghiPhepForm
            Case GetType(QuaTrinhPhuCapForm).FullName
                _View = New QuaTrinhPhuCapForm
            Case GetType(QuaTrinhLuongForm).FullName
                _View = New QuaTrinhLuongForm
            Case GetType(QuaTrinhThangGiamCapForm).FullName
                _View = New QuaTrinhThangGiamCapForm
            Case GetType(QuaTrinhThuyenChuyenForm).FullName
                _View = New QuaTrinhThuyenChuyenForm
            Case GetType(QuanHeMoRongForm).FullName
                _View = New QuanHeMoRongForm
            Case Else
                _View = Nothing
        End Select

        If _View IsNot Nothing Then
            _View.IDHoSo = _IDHoSo
            _View.MaBangLuong = _MaBangLuong
            _View.ShortType = _ShortType
            _View.MultiControls()
        End If

    End Sub

#Region "COMBO BOX EVENT"

    ''' <summary>
    ''' Returns the grid style named "Style" followed by _defaultStyle, for example "Style0" by
    ''' default. _index and _Column are ignored, and _Row must be a C1FlexGridBase, not a row.
    ''' </summary>
    Public Function CreateColum(ByVal _index As Integer, ByVal _Column As Object, ByVal _Row As Object, Optional ByVal _defaultStyle As Integer = 0) As CellStyle
        Return CType(_Row, C1FlexGridBase).Styles("Style" & _defaultStyle)
    End Function

#End Region
    ''' <summary>
    ''' Loads the report declarations stored under the KhenThuongReport type name, copies the first
    ''' one into a ReportsClass and saves it to Excel, with the three ids as procedure parameters.
    ''' </summary>
    Public Sub RunReportExcel(ByVal vID_Chung As Integer, ByVal vID_HoSo As Integer, ByVal vID_PhieuLuong As Integer, ByVal _SubTitle As Object)
        Dim _listInfoByFolder As List(Of ReportInfo)
        Dim _FilesName As String

        _listInfoByFolder = New List(Of ReportInfo)
        _FilesName = GetType(KhenThuongReport).Name

        ' The list created just above is replaced by this call's result, so only the declarations
        ' returned here decide whether the export runs.
        _listInfoByFolder = LocaleHelper.CurrentLocale.GetList(Of ReportInfo)(_FilesName, "KhenThuongReport")

        ' With no declaration found, the user gets a message and nothing is saved. When there are
        ' several, only the first is used.
        If _listInfoByFolder.Count <= 0 Then
            Fx.ThongBao("Xin kiểm tra lại khai báo báo cáo!")
            Exit Sub
        End If

        Dim rp = New ReportsClass

        rp.CopyInfo(_listInfoByFolder.Item(0))

        rp.ReportSource = "THÀNH TÍCH NỔI BẬT"
        rp.ReportSourceParameterList = New List(Of DbParameter) From
        {
            New DbParameter("ID_Chung", vID_Chung, False),
            New DbParameter("ID_HoSo", vID_HoSo, False),
            New DbParameter("ID_PhieuLuong", vID_PhieuLuong, False)
         }
        rp.varSubTitle = CStr(_SubTitle)
        rp.SaveExcel()

    End Sub

#Region "Export"

    ''' <summary>
    ''' Both export entry points pass the same fixed title and use the caller's Title as the sheet
    ''' name. That sheet name becomes both part of the template name and the stored procedure to
    ''' run.
    ''' </summary>
    Public Sub ExportDatas(ByVal Title As Object, ByVal _Binding As List(Of DbParameter))
        ExportHelper("Dữ Liệu Xuất", Title, _Binding)
    End Sub
    Public Sub ExportFilterDatas(ByVal Title As Object, ByVal _Binding As List(Of DbParameter))
        ExportHelper("Dữ Liệu Xuất", Title, _Binding)
    End Sub
    Public Sub ExportHelper(ByVal titleName As Object, ByVal sheetName As Object, ByVal Params As List(Of DbParameter))
        ' For example, sheet name "X" looks for the template "<fixed title>_X.docx" in the report
        ' folder.
        Dim mainDoc As String = Path.Combine(App.ReportFolder, String.Format("{0}_{1}.docx", titleName, sheetName))
        Dim strFileName As String = String.Format("Xuất danh sách ({0})", sheetName)
        Dim lblText As String
        Dim result As Object

        Using dialog As New SaveFileDialog
            With dialog
                .Filter = "Word Document Files (*.docx)|*.docx"
                .FileName = strFileName
                ' A cancelled dialog clears the file name, and that empty name is what skips the
                ' export below.
                If .ShowDialog = DialogResult.OK Then
                    strFileName = .FileName
                Else
                    strFileName = String.Empty
                End If
            End With
        End Using

        If Not String.IsNullOrEmpty(strFileName) Then
            lblText = String.Format("<b>Đang xuất danh sách ""{0}""</b>", sheetName)
            ' ExportToExcel_DoWork reads these arguments by position: template path first, output
            ' path second, the procedure (named as the sheet) third, parameter list fourth.
            result = WaitWindow.Show(AddressOf ExportToExcel_DoWork, "Đang xử lý dữ liệu...", mainDoc, strFileName, sheetName, Params)
            ' An empty result covers three cases: no data table returned, a missing output file,
            ' and an exception. All three end in the same no-data message.
            If Not String.IsNullOrEmpty(CStr(result)) Then
                ' The returned path is appended to the success text, and answering Yes opens the
                ' written file through ReportsClass.ShowExcelFile.
                If Fx.ThongBao("Xuất tập tin thành công!<br/>Bạn có muốn mở tập tin vừa xuất?" & result, MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    ReportsClass.ShowExcelFile(result)
                End If
            Else
                Fx.ThongBao("Không có dữ liệu để xuất.")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs inside WaitWindow. It fills the Word template from the first row of the procedure's
    ''' result and reports the output path through e.Result.
    ''' </summary>
    Private Sub ExportToExcel_DoWork(ByVal sender As Object, ByVal e As WaitWindowEventArgs)
        ' Stays empty when Db.SelectTableSP returns Nothing, because neither branch below then sets a
        ' result.
        e.Result = String.Empty
        Try
            e.Window.Message = "Đang khởi tạo tập tin Word..."

            Dim doctor_Name As String = CType(e.Arguments, List(Of Object))(0).ToString()
            Dim outputFileName As String = CType(e.Arguments, List(Of Object))(1).ToString()
            Dim ProcName As String = CType(e.Arguments, List(Of Object))(2).ToString()
            Dim ParamList As List(Of DbParameter) = CType(CType(e.Arguments, List(Of Object))(3), List(Of DbParameter))

            Dim data As DataTable = Db.SelectTableSP(ProcName, ParamList)

            If data IsNot Nothing Then
                ' Each check adds a string column filled from the current session's company
                ' values, but only when the procedure did not return that column. This keeps those
                ' merge fields present in the template without overwriting values the procedure
                ' supplied. Rows already in the table take the column's DefaultValue when the
                ' column is added.
                If data.Columns.IndexOf("ID_HoSo") < 0 Then
                    Dim col1 = New DataColumn("ID_HoSo", GetType(System.String)) With {.DefaultValue = SessionHelper.MA_DV}
                    data.Columns.Add(col1)
                End If
                If data.Columns.IndexOf("CompanyName") < 0 Then
                    Dim col2 = New DataColumn("CompanyName", GetType(System.String)) With {.DefaultValue = SessionHelper.TEN_DV}
                    data.Columns.Add(col2)
                End If
                If data.Columns.IndexOf("Address") < 0 Then
                    Dim col3 = New DataColumn("Address", GetType(System.String)) With {.DefaultValue = SessionHelper.DIA_CHI_DV}
                    data.Columns.Add(col3)
                End If
                If data.Columns.IndexOf("Phone") < 0 Then
                    Dim col4 = New DataColumn("Phone", GetType(System.String)) With {.DefaultValue = SessionHelper.DIEN_THOAI_DV}
                    data.Columns.Add(col4)
                End If
                If data.Columns.IndexOf("LegalRepresentative") < 0 Then
                    Dim col5 = New DataColumn("LegalRepresentative", GetType(System.String)) With {.DefaultValue = SessionHelper.TEN_DAI_DIEN_DV}
                    data.Columns.Add(col5)
                End If
                If data.Columns.IndexOf("PositionOfRepresentative") < 0 Then
                    Dim col6 = New DataColumn("PositionOfRepresentative", GetType(System.String)) With {.DefaultValue = SessionHelper.CHUC_VU_DAI_DIEN_DV}
                    data.Columns.Add(col6)
                End If
                If data.Columns.IndexOf("RepresentativePhone") < 0 Then
                    Dim col7 = New DataColumn("RepresentativePhone", GetType(System.String)) With {.DefaultValue = SessionHelper.DV_DAIDIEN_DIENTHOAI}
                    data.Columns.Add(col7)
                End If

                ' An empty result still gets one blank row, so the merge below runs with the
                ' session defaults added above rather than failing on a missing row 0.
                If data.Rows.Count <= 0 Then
                    data.Rows.Add(data.NewRow)
                End If

                e.Window.Message = "Đã lấy dữ liệu cần xử lý."

                ' Only row 0 feeds the merge. Further rows returned by the procedure are not
                ' written to the document.
                Dim MergingField As Dictionary(Of String, Object) = data.Rows(0).ToDictionary()

                TELDARA.OpenXML.WordxHelper.FillMergingField(doctor_Name, outputFileName, MergingField)

                ' Success is judged only by whether the output file exists after the merge, and
                ' only then is its path returned.
                If File.Exists(outputFileName) Then
                    e.Window.Message = "Đã khởi tạo tập tin Word."
                    e.Result = outputFileName
                Else
                    e.Window.Message = "Không tìm thấy tập tin mẫu."
                    e.Result = String.Empty
                End If
            End If
        Catch ex As Exception
            e.Window.Message = String.Format("Không thể xuất danh sách.<br/>Nguyên nhân: {0}", ex.Message)
            e.Result = String.Empty
            ' Stopping the marquee and sleeping for five seconds on this worker thread keeps the
            ' error text readable in the wait window before the work ends with an empty result.
            e.Window.StopMarquee = True
            Threading.Thread.Sleep(5000)
        End Try
    End Sub
#End Region


#Region "SET COLUM VALUE WITH DEFAULT 0"
    ''' <summary>
    ''' Adds an Int32 "Day" column with default 0 when the table lacks one; rows already present
    ''' take that default. An existing "Day" column is left as it is, whatever its type. The
    ''' argument must be a DataTable or the cast throws.
    ''' </summary>
    Public Sub SetCol_DefaultValue(ByVal dt As Object)
        Dim dtCol As DataColumn
        If CType(dt, DataTable).Columns.IndexOf("Day") < 0 Then
            dtCol = New DataColumn("Day", GetType(Int32)) With {.DefaultValue = 0}
            CType(dt, DataTable).Columns.Add(dtCol)
        End If
    End Sub
#End Region
End Module
End Namespace
