' Copies named report variables into C1 FlexReport fields and loads the data tables behind a
' report and its subreports. Callers store values in the shared HashOfVars table through
' addFieldVar. setupHeader adds a fixed set of header variables the same way, then SetupHashOfVars
' hands every entry to SetupFieldVar, which writes it into a matching field or creates a hidden
' one; the same pass then repeats for each subreport. LoadReportSource clears Errors, loads the
' main and sub tables, then calls CalculateSummayBalance and UpdateColumnInfo in that order. Most
' failures are appended to the shared Errors list rather than rethrown.
Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Xml
Imports C1.Win.FlexReport
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports TELDARA.LogManager

Partial Public Class ReportsClass
    Inherits ReportInfo

#Region "Received Parameters and Variable"

#End Region

#Region "addFieldVar"

    ''' <summary>
    ''' Inserts or overwrites the value stored under FieldName in HashOfVars, so the last call for a
    ''' name wins. Names that are blank or only whitespace are ignored. A Nothing name throws at
    ''' Trim and lands in the catch, which logs the error and shows a message box instead of passing
    ''' the exception on. The other overloads have the same body; VB picks one by the static type of
    ''' the argument.
    ''' </summary>
    Public Sub addFieldVar(ByVal FieldName As String, ByVal FieldValue As Integer)
        Try

            '
            ' N?u chu?i r?ng => Thoát
            '
            If FieldName.Trim = "" Then Return
            ' Add would throw on a duplicate key, so an existing key is replaced through Item
            ' instead.
            If HashOfVars.ContainsKey(FieldName) Then
                HashOfVars.Item(FieldName) = FieldValue
            Else
                HashOfVars.Add(FieldName, FieldValue)
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Decimal overload; amounts such as varDAU_KY reach the table through this one when their
    ''' declared type is Decimal.
    ''' </summary>
    Public Sub addFieldVar(ByVal FieldName As String, ByVal FieldValue As Decimal)
        Try

            ' N?u chu?i r?ng => Thoát
            If FieldName.Trim = "" Then Return
            If HashOfVars.ContainsKey(FieldName) Then
                HashOfVars.Item(FieldName) = FieldValue
            Else
                HashOfVars.Add(FieldName, FieldValue)
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Date overload; the Date stays a Date in the table until SetupFieldVar assigns it to a
    ''' field's Text and Tag.
    ''' </summary>
    Public Sub addFieldVar(ByVal FieldName As String, ByVal FieldValue As Date)
        Try

            ' N?u chu?i r?ng => Thoát
            If FieldName.Trim = "" Then Return
            If HashOfVars.ContainsKey(FieldName) Then
                HashOfVars.Item(FieldName) = FieldValue
            Else
                HashOfVars.Add(FieldName, FieldValue)
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub

    Public Sub addFieldVar(ByVal FieldName As String, ByVal FieldValue As String)
        Try

            ' N?u chu?i r?ng => Thoát
            If FieldName.Trim = "" Then Return
            If HashOfVars.ContainsKey(FieldName) Then
                HashOfVars.Item(FieldName) = FieldValue
            Else
                HashOfVars.Add(FieldName, FieldValue)
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Object overload, the fallback for any argument whose type matches none of the typed
    ''' overloads.
    ''' </summary>
    Public Sub addFieldVar(ByVal FieldName As String, ByVal FieldValue As Object)
        Try

            ' N?u chu?i r?ng => Thoát
            If FieldName.Trim = "" Then Return
            If HashOfVars.ContainsKey(FieldName) Then
                HashOfVars.Item(FieldName) = FieldValue
            Else
                HashOfVars.Add(FieldName, FieldValue)
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one variable into the report. If a field with that name exists, its Tag always
    ''' receives the value. Its Text is also replaced, except when the field is calculated, the
    ''' value is not a String, and Text is exactly "&lt;Name&gt;.Tag". Example: calculated field
    ''' varDK0 with Text "varDK0.Tag" given 1500D gets Tag = 1500 and keeps its expression. Given
    ''' "1500" as a String, its Text becomes "1500".
    ''' </summary>
    Private Sub SetupFieldVar(ByVal C1ReportObject As C1FlexReport, ByVal FieldName As String, ByVal FieldValue As Object, Optional ByVal AutoAdd As Boolean = False)
        Try

            '
            ' N?u chu?i r?ng => Thoát
            '
            If FieldName.Trim = "" Then Return

            ' 
            ' Neu d?n bi?n dã t?n t?i trong báo cáo, 
            '   thì chí c?n gán giá tr? BI?N vào T*Tag* c?a tru?ng và hi?n th?.Text
            '

            If C1ReportObject.Fields.Contains(FieldName) Then

                ' G?i giá tr? vào thu?c tính T*Tag*
                C1ReportObject.Fields.Item(FieldName).Tag = FieldValue

                With DirectCast(C1ReportObject.Fields.Item(FieldName), C1.Win.FlexReport.Field)
                    ' N?u bi?n dang ? ch? TEXT có tru?ng Calculated: CHANGE TO .TEXT (DEFAULT VALUE)
                    '                  KHONG CO: g?i giá tr? tu.Text = bi?n
                    If (.Calculated AndAlso Not (TypeOf FieldValue Is String)) Then
                        ' A calculated field whose expression is anything other than its own Tag
                        ' reference has that expression overwritten by the value.
                        If (.Text <> String.Format("{0}.Tag", .Name)) Then
                            .Text = FieldValue
                        End If
                    Else
                        ' Non-calculated fields, and any field given a String value, simply show
                        ' the value as Text.
                        .Text = FieldValue
                    End If
                End With
            Else

                ' Ngu?c l?i n?u Báo cáo chua khai báo tru?ng c?a BI?N trong Core thì?
                ' T?o tru?ng d?a ? Header/Tr*C*, hi?n th? giá tr?
                ' Set TEXT base on "FieldValue"

                If AutoAdd Then

                    ' With AutoAdd, a missing name always becomes a hidden calculated field in the
                    ' report header, even when the value is empty, so the name exists in the
                    ' report afterwards.
                    Dim _calField As New C1.Win.FlexReport.Field

                    'Add name
                    _calField.Name = FieldName
                    _calField.Visible = False '1-8-2014 : v16.3.0330 dat lai an
                    _calField.Calculated = True

                    'Gan gia tri vao tag
                    _calField.Tag = FieldValue

                    'Gan noi dung
                    _calField.Text = FieldValue

                    'Goi gia tri vao vi tri textbox
                    CType(_calField, C1.Win.FlexReport.Field).Top = -1
                    ' The new field sits at (-1, -1) in the header and is hidden, so it takes no
                    ' visible space.
                    CType(_calField, C1.Win.FlexReport.Field).Left = -1

                    'Add vao fields
                    C1ReportObject.Sections.Header.Fields.Add(_calField)

                Else '21-4-2016 : v17.4.0421
                    ' Without AutoAdd, a missing field is created only when DataHelper.IsEmpty
                    ' reports the value as not empty.
                    If Not DataHelper.IsEmpty(FieldValue) Then
                        Dim _calField As New C1.Win.FlexReport.Field

                        'Add name
                        _calField.Name = FieldName
                        _calField.Visible = False
                        _calField.Calculated = True

                        'Gan gia tri vao tag
                        _calField.Tag = FieldValue

                        'Gan noi dung
                        _calField.Text = FieldValue

                        'Goi gia tri vao vi tri textbox
                        CType(_calField, C1.Win.FlexReport.Field).Top = -1
                        CType(_calField, C1.Win.FlexReport.Field).Left = -1

                        'Add vao fields
                        C1ReportObject.Sections.Header.Fields.Add(_calField)

                    End If
                End If
            End If
        Catch ex As Exception
            ' Unlike addFieldVar, failures here are collected in Errors and logged with no dialog,
            ' so one bad variable does not stop the others.
            Errors.Add(ex.Message)
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Pushes every HashOfVars entry into the report with AutoAdd set, so each variable ends up
    ''' either in an existing field or in a new hidden header field. Each enumerated item is cast to
    ''' DictionaryEntry, which holds when HashOfVars enumerates like a Hashtable.
    ''' </summary>
    Private Sub SetupHashOfVars(ByVal C1ReportObject As C1FlexReport)
        Try
            Dim myObj As Object
            Dim oEntry As DictionaryEntry

            ' With no table there is nothing to apply, so the method returns quietly.
            If HashOfVars Is Nothing Then Return

            ' 
            ' C1ReportObject: Là d?i tu?ng c?a báo cáo
            '
            For Each myObj In HashOfVars
                oEntry = CType(myObj, DictionaryEntry)
                SetupFieldVar(C1ReportObject, CStr(oEntry.Key), oEntry.Value, True)
            Next
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub

#End Region

#Region "Setup Header & Footer"

    ''' <summary>
    ''' Registers the standard header variables and title forms in HashOfVars, writes the whole
    ''' table into the report, then recurses into each subreport field. HashOfVars is shared, so
    ''' each subreport receives every variable, including those added earlier by callers. The
    ''' addFieldVar calls run again on each recursion and store the same values. A Nothing report
    ''' does nothing.
    ''' </summary>
    Public Sub setupHeader(ByVal C1ReportObject As C1FlexReport)
        If Not C1ReportObject Is Nothing Then

            addFieldVar("varSubTitle", varSubTitle)
            addFieldVar("varMauBieu", varMauBieu)
            addFieldVar("varQuyetDinhBoTaiChinh", varQuyetDinhBoTaiChinh)

            addFieldVar("varTenDonVi", varTenDonVi)
            addFieldVar("varDiaChiDonVi", varDiaChiDonVi)
            addFieldVar("varDienThoaiDonVi", varDienThoaiDonVi)
            addFieldVar("varSoFaxDonVi", varSoFaxDonVi)
            addFieldVar("varEmailDonVi", varEmailDonVi)
            addFieldVar("varTaiKhoanNganHangDonVi", varTaiKhoanNganHangDonVi)
            addFieldVar("varTenNganHangDonVi", varTenNganHangDonVi)

            addFieldVar("varMaSoThueDonVi", varMaSoThueDonVi)
            addFieldVar("varThuTruongDonVi", varThuTruongDonVi)
            addFieldVar("varTenThuTruongDonVi", varTenThuTruongDonVi)

            addFieldVar("varTruongBoPhan", varTruongBoPhan)
            addFieldVar("varTenTruongBoPhan", varTenTruongBoPhan)

            addFieldVar("varKeToanTruong", varKeToanTruong)
            addFieldVar("varTenKeToanTruong", varTenKeToanTruong)

            addFieldVar("varKeToanVien", varKeToanVien)
            addFieldVar("varTenKeToanVien", varTenKeToanVien)

            addFieldVar("varKeToanGhiSo", varKeToanGhiSo)
            addFieldVar("varTenKeToanGhiSo", varTenKeToanGhiSo)

            addFieldVar("varThuQuy", varThuQuy)
            addFieldVar("varTenThuQuy", varTenThuQuy)

            addFieldVar("varNguoiLapPhieu", varNguoiLapPhieu)
            addFieldVar("varTenNguoiLapPhieu", varTenNguoiLapPhieu)

            addFieldVar("varThuKho", varThuKho)
            addFieldVar("varTenThuKho", varTenThuKho)

            addFieldVar("varNguoiNhanHang", varNguoiNhanHang)
            addFieldVar("varTenNguoiNhanHang", varTenNguoiNhanHang)

            addFieldVar("varNguoiMuaHang", varNguoiMuaHang)
            addFieldVar("varTenNguoiMuaHang", varTenNguoiMuaHang)

            addFieldVar("varNguoiNopTien", varNguoiNopTien)
            addFieldVar("varTenNguoiNopTien", varTenNguoiNopTien)

            addFieldVar("varTU_NGAY", varTU_NGAY)
            addFieldVar("varDEN_NGAY", varDEN_NGAY)
            addFieldVar("varDAU_KY", varDAU_KY)
            ' varDK0 carries the same value as varDAU_KY under a second name; varDK0_NT below
            ' mirrors varDAU_KY_NT the same way.
            addFieldVar("varDK0", varDAU_KY)

            addFieldVar("varDAU_KY_NT", varDAU_KY_NT)
            addFieldVar("varDK0_NT", varDAU_KY_NT)
            addFieldVar("varSOLUONG_DK", varSOLUONG_DK)

            addFieldVar("varMA_TK", varMA_TK)
            addFieldVar("varTEN_TK", varTEN_TK)
            addFieldVar("varMA_DT", varMA_DT)
            addFieldVar("varTEN_DT", varTEN_DT)
            addFieldVar("varMA_SP", varMA_SP)
            addFieldVar("varTEN_SP", varTEN_SP)
            addFieldVar("varMA_KM", varMA_KM)
            addFieldVar("varTEN_KM", varTEN_KM)
            addFieldVar("varMA_VV", varMA_VV)
            addFieldVar("varTEN_VV", varTEN_VV)
            addFieldVar("varMA_KHO", varMA_KHO)
            addFieldVar("varTEN_KHO", varTEN_KHO)
            addFieldVar("varMA_NL", varMA_NL)
            addFieldVar("varTEN_NL", varTEN_NL)

            ' Title is stored once unchanged and three times upper-cased under different names, so
            ' templates can use any of these field names.
            addFieldVar("varTIEU_DE", Title)
            addFieldVar("txtTITLE", Title.ToUpper)
            addFieldVar("varTITLE", Title.ToUpper)
            addFieldVar("txtTenBC", Title.ToUpper)

            ' This field is set directly rather than through HashOfVars, and only when the report
            ' already declares it. The dates use the current culture's short date format.
            If C1ReportObject.Fields.Contains("varTuNgayDenNgay") Then

                CType(C1ReportObject.Fields.Item("varTuNgayDenNgay"), C1.Win.FlexReport.Field).Text = "Từ ngày:   " + varTU_NGAY.ToShortDateString() + " đến ngày: " + varDEN_NGAY.ToShortDateString()
            End If

            ' Update HashOfVars
            SetupHashOfVars(C1ReportObject)

            Dim _Subreport As C1FlexReport = Nothing

            ' Load the Header of Sub Report
            Try

                ' Load the Header of Sub Report
                For Each _C1ReportObject As C1.Win.FlexReport.FieldBase In C1ReportObject.Fields

                    ' The type tests are exact matches, so a field whose runtime type derives from
                    ' SubreportField or Field falls to the Else branch and is not searched for a
                    ' subreport.
                    If _C1ReportObject.GetType Is GetType(SubreportField) Then
                        _Subreport = CType(_C1ReportObject, SubreportField).Subreport
                    ElseIf _C1ReportObject.GetType Is GetType(C1.Win.FlexReport.Field) Then
                        _Subreport = CType(_C1ReportObject, C1.Win.FlexReport.Field).Subreport
                    Else
                        _Subreport = Nothing
                    End If

                    ' Neu truong do co Subreport ==> setup header cho SubReport
                    ' Recursive function
                    If Not _Subreport Is Nothing Then setupHeader(_Subreport)

                Next

            Catch ex As Exception
                ' An error while walking the fields is shown in a message box and ends the walk,
                ' so the remaining subreports are not set up.
                MsgBox(ex.Message)
            End Try

        End If
    End Sub

    Public Sub setupFooter()

    End Sub

#End Region

#Region "Setup Source Set"

    ''' <summary>
    ''' Loads an embedded XML resource from the executing assembly by its full manifest name. An
    ''' unknown name makes GetManifestResourceStream return Nothing, and an empty XmlDocument is
    ''' returned. Malformed XML throws out of the function because there is no catch.
    ''' </summary>
    Public Function GetReportResource(ByVal _ResourceWithNamespace As String) As XmlDocument

        Dim xmlResource As New XmlDocument
        Dim streamIn As Stream = Assembly.GetExecutingAssembly().GetManifestResourceStream(_ResourceWithNamespace)

        If Not streamIn Is Nothing Then
            Using xmlTextReader As New XmlTextReader(streamIn)
                xmlResource.Load(xmlTextReader)
                streamIn.Flush()
            End Using
            ' The reader is disposed first, then the stream it read from.
            streamIn.Dispose()
            streamIn = Nothing
        End If

        Return xmlResource

    End Function

    ' Setup subreport with ReportSet
    Public Sub SetupSubReportReportSourceSet(ByVal _C1Report As C1FlexReport, ByVal dtDataSourceSub As Object)

        ' Find all subreport
        Dim _Subreport As C1FlexReport = Nothing

        ' Gives every subreport found among the top-level fields the same data object. Nested
        ' subreports are not visited.
        For Each _C1ReportObject As C1.Win.FlexReport.FieldBase In _C1Report.Fields

            If _C1ReportObject.GetType Is GetType(SubreportField) Then
                _Subreport = CType(_C1ReportObject, SubreportField).Subreport
            ElseIf _C1ReportObject.GetType Is GetType(C1.Win.FlexReport.Field) Then
                _Subreport = CType(_C1ReportObject, C1.Win.FlexReport.Field).Subreport
            Else
                _Subreport = Nothing
            End If

            ' Neu truong do co Subreport ==> nap du lieu
            If Not _Subreport Is Nothing Then

                ' Set DataSource RecordSet
                _Subreport.DataSource.ConnectionString = ""
                ' The connection string and RecordSource are cleared so the subreport takes its
                ' rows from the assigned Recordset rather than running its own query.
                _Subreport.DataSource.RecordSource = Nothing
                _Subreport.DataSource.Recordset = dtDataSourceSub

            End If

        Next
    End Sub


    ' Setup subreport with ReportSet
    Public Sub SetupSubReportReportSourceSetHash(ByVal _C1Report As Object, ByVal _htDataSourceSubReport As Hashtable)

        ' Find all subreport
        Dim _Subreport As C1FlexReport = Nothing

        ' Each hashtable key names a subreport field. For every key, the fields are scanned until
        ' the first one with that exact name that holds a subreport, and it receives the value.
        ' Example: key "srDetail" feeds field srDetail, and a key matching no field is skipped.
        ' _C1Report is typed Object, so Fields is resolved late, at run time.
        For Each oEntry As DictionaryEntry In _htDataSourceSubReport

            For Each _C1ReportObject As C1.Win.FlexReport.FieldBase In _C1Report.Fields

                If _C1ReportObject.GetType Is GetType(SubreportField) Then
                    _Subreport = CType(_C1ReportObject, SubreportField).Subreport
                ElseIf _C1ReportObject.GetType Is GetType(C1.Win.FlexReport.Field) Then
                    _Subreport = CType(_C1ReportObject, C1.Win.FlexReport.Field).Subreport
                Else
                    _Subreport = Nothing
                End If

                ' Neu truong do co Subreport ==> nap du lieu
                If Not _Subreport Is Nothing AndAlso _C1ReportObject.Name = oEntry.Key Then

                    ' Set DataSource RecordSet
                    _Subreport.DataSource.ConnectionString = ""
                    _Subreport.DataSource.RecordSource = Nothing
                    ' After the first match, Exit For ends the field scan for this key and moves
                    ' to the next key.
                    _Subreport.DataSource.Recordset = _htDataSourceSubReport(oEntry.Key)

                    ' Break FOR: Break in prototype
                    Exit For

                End If

            Next

        Next

    End Sub

#End Region

#Region "Load Data into Report"

    ''' <summary>
    ''' Loads the main data only when ReportSource is not blank and either Refresh is set or nothing
    ''' has been loaded yet. The command type and whether parameters exist decide between the
    ''' stored-procedure and plain load calls. A non-empty ReportSourceSort is applied through
    ''' DefaultView.ToTable, which yields a new table with its rows in sorted order.
    ''' </summary>
    Public Sub LoadReportSourceSet(Optional ByVal Refresh As Boolean = False)
        Try
            ' Chi load lan dau, hoac Refresh
            If ReportSource <> "" And (Refresh Or ReportSourceSet Is Nothing) Then

                Dim _dtReportSource As DataTable = Nothing

                Select Case ReportSourceType
                    Case eDataSourceType.StoredProcedure
                        If ReportSourceParameterList.Count > 0 Then
                            _dtReportSource = Db.SelectTableSP(ReportSource, ReportSourceParameterList, False)
                        Else
                            _dtReportSource = Db.SelectTableSP(ReportSource, False)
                        End If
                    Case Else
                        If ReportSourceParameterList.Count > 0 Then
                            _dtReportSource = Db.LoadTable(ReportSource, ReportSourceParameterList, False)
                        Else
                            _dtReportSource = Db.LoadTable(ReportSource, False)
                        End If
                End Select

                ' A query that returns Nothing leaves ReportSourceSet as Nothing, so the next call
                ' loads again even without Refresh.
                If Not _dtReportSource Is Nothing Then
                    If Not ReportSourceSort = String.Empty Then  '26-6-2014 :v18.20140602
                        _dtReportSource.DefaultView.Sort = ReportSourceSort
                        ReportSourceSet = _dtReportSource.DefaultView.ToTable
                    Else
                        ReportSourceSet = _dtReportSource
                    End If
                Else
                    ReportSourceSet = _dtReportSource
                End If

            ElseIf Not ReportSourceSort = String.Empty AndAlso Not ReportSourceSet Is Nothing Then
                ' When data is already loaded, a sort is reapplied. A DataTable is replaced by a
                ' sorted copy, a DataView is sorted in place, and any other type is left as it is.
                If ReportSourceSet.GetType Is GetType(DataTable) Then
                    ReportSourceSet.DefaultView.Sort = ReportSourceSort
                    Dim _ReportSourceDefaultView As DataTable = ReportSourceSet.DefaultView.ToTable
                    ReportSourceSet = _ReportSourceDefaultView
                ElseIf ReportSourceSet.GetType Is GetType(DataView) Then
                    ReportSourceSet.Sort = ReportSourceSort
                End If
            End If
        Catch ex As Exception
            ' Exceptions are only appended to Errors, with no log entry or dialog;
            ' LoadReportSource clears that list before loading.
            Errors.Add(ex.Message)
        End Try
    End Sub

    ' Giong nhu hinh thuc setup cu
    Public Sub LoadReportSourceSetSub(Optional ByVal Refresh As Boolean = False)
        ' Same rules as LoadReportSourceSet, applied to the sub source, its type, parameters, sort
        ' and ReportSourceSetSub.
        Try
            ' Chi load lan dau, hoac Refresh
            If ReportSourceSub <> "" And (Refresh Or ReportSourceSetSub Is Nothing) Then

                Dim _dtReportSourceSub As DataTable = Nothing

                Select Case ReportSourceSubType
                    Case eDataSourceType.StoredProcedure
                        If ReportSourceSubParameterList.Count > 0 Then
                            _dtReportSourceSub = Db.SelectTableSP(ReportSourceSub, ReportSourceSubParameterList, False)
                        Else
                            _dtReportSourceSub = Db.SelectTableSP(ReportSourceSub, False)
                        End If
                    Case Else
                        If ReportSourceSubParameterList.Count > 0 Then
                            _dtReportSourceSub = Db.LoadTable(ReportSourceSub, ReportSourceSubParameterList, False)
                        Else
                            _dtReportSourceSub = Db.LoadTable(ReportSourceSub, False)
                        End If
                End Select

                ' As for the main source, a Nothing result leaves ReportSourceSetSub empty, so a
                ' later call retries.
                If Not _dtReportSourceSub Is Nothing Then
                    If Not ReportSourceSubSort = String.Empty Then '26-6-2014 :v18.20140602
                        _dtReportSourceSub.DefaultView.Sort = ReportSourceSubSort
                        ReportSourceSetSub = _dtReportSourceSub.DefaultView.ToTable
                    Else
                        ReportSourceSetSub = _dtReportSourceSub
                    End If
                Else
                    ReportSourceSetSub = _dtReportSourceSub
                End If

            ElseIf Not ReportSourceSubSort = String.Empty AndAlso Not ReportSourceSetSub Is Nothing Then
                ' Same reapplied-sort rule as for the main set: a DataTable is replaced by a
                ' sorted copy, and a DataView is sorted in place.
                If ReportSourceSetSub.GetType Is GetType(DataTable) Then
                    ReportSourceSetSub.DefaultView.Sort = ReportSourceSubSort
                    Dim _ReportSourceDefaultView As DataTable = ReportSourceSetSub.DefaultView.ToTable
                    ReportSourceSetSub = _ReportSourceDefaultView
                ElseIf ReportSourceSetSub.GetType Is GetType(DataView) Then
                    ReportSourceSetSub.Sort = ReportSourceSubSort
                End If
            End If
        Catch ex As Exception
            Errors.Add(ex.Message)
        End Try
    End Sub

#End Region

#Region "Common Data Handle"

    ''' <summary>
    ''' Resolves script object names case-insensitively by lower-casing both sides. "reportvars"
    ''' returns the shared ReportVars, and both spelling names return a new NumberSpellingClass on
    ''' each request. Any other name yields Nothing.
    ''' </summary>
    Private Sub GetScriptObject_Handle(ByVal sender As Object, ByVal e As ReportGetScriptObjectEventArgs)
        Select Case e.Name.ToLower
            Case "ReportVars".ToLower
                e.Object = ReportVars

            Case "BitsSpelling".ToLower
                e.Object = New NumberSpellingClass

            Case "BitsSpellingEngLish".ToLower
                e.Object = New NumberSpellingClass

            Case Else
                e.Object = Nothing
        End Select
    End Sub

    ''' <summary>
    ''' Handler for a wait window. Errors is cleared first, so after the run it holds only failures
    ''' from this load, which the load methods append instead of throwing. The main source loads,
    ''' then the sub source, then CalculateSummayBalance and UpdateColumnInfo run, with the window
    ''' message updated between stages.
    ''' </summary>
    Private Sub LoadReportSource(ByVal sender As Object, ByVal e As WaitWindowEventArgs)

        ' Clear connection error
        Errors.Clear()

        ' 1. Load du lieu nguon
        e.Window.Message = "Chương trình đang tải dữ liệu từ máy chủ ..."
        LoadReportSourceSet()
        LoadReportSourceSetSub()

        ' 3. Tong hop du lieu
        e.Window.Message = "Chương trình đang tổng hợp dữ liệu từ máy chủ ..."
        CalculateSummayBalance()

        ' 4. Xu ly min/max column
        UpdateColumnInfo()

        e.Window.Message = "Chương trình đã tải dữ liệu thành công ..."
    End Sub

#End Region

End Class
