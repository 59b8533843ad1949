' Prepares a FlexReport for display by matching the report's column metadata to its data source
' and then finding and loading a report definition. UpdateColumnInfo works through ColumnInfo
' against ReportSourceSet, adding expression columns and choosing formats. LoadReportDefinition
' tries several definition sources in a fixed order and stops at the first that loads into
' m_Report, building one with BuildReportDefinition when none applies. It then binds data,
' connections, script handlers, localisation and fonts. The helpers below it each walk a report's
' Fields, and most of them also walk its subreports.
Imports System.Reflection
Imports System.IO
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports TELDARA.Extensions
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1List

Partial Public Class ReportsClass
    Inherits TELDARA.CoreLib.ReportInfo

#Region "Fields"

#End Region

#Region "   Public Overloads Sub UpdateColumnInfo()"
    ''' <summary>
    ''' Reconciles every DataField with ReportSourceSet: it sets GroupOn and TotalOn from the comma
    ''' lists, sets Visible and DataType from the source columns, and adds a computed DataColumn for
    ''' a column that exists only as an Expression. It returns without changing anything when there
    ''' is no source set.
    ''' </summary>
    Public Overloads Sub UpdateColumnInfo()
        If ReportSourceSet Is Nothing Then Exit Sub

        ' Split does not trim, and IndexOf below is exact and case-sensitive, so "A, B" yields "
        ' B" and does not match a column named "B".
        Dim GrpList() As String = Split(GroupOnColumns, ",")
        Dim TotList() As String = Split(TotalOnColumns, ",")

        For Each Col As DataField In ColumnInfo
            ' Both statements after Then belong to the If, so an STT column is made visible and
            ' skips all later steps, including typing, formatting and TotalOn.
            If Col.Name.Equals("STT", StringComparison.OrdinalIgnoreCase) Then Col.Visible = True : Continue For
            ' A grouped column is forced visible. A column that is not grouped keeps its Visible
            ' value unless the suffix rules below change it.
            If Array.IndexOf(GrpList, Col.Name) >= 0 Then
                Col.GroupOn = True
                Col.Visible = True
            Else
                Col.GroupOn = False
            End If

            ' The suffix test is case-sensitive. Columns ending in "_NT" follow ShowValue2, and
            ' the accumulated column follows Accumulated.
            If Col.Name.EndsWith("_NT") Then
                Col.Visible = Me.ShowValue2
            ElseIf Col.Name.Equals(Me.AccumulatedColumn, StringComparison.OrdinalIgnoreCase) Then
                Col.Visible = Me.Accumulated
            End If

            'Xác định kiểu dữ liệu của cột
            If Col.Visible Then
                ' The exact type check with Is means a class derived from DataTable matches
                ' neither branch, so that column keeps its current Visible and DataType values.
                If ReportSourceSet.GetType Is GetType(DataTable) Then
                    ' Columns.IndexOf returns -1 for a missing name, which sends the column down
                    ' the expression path.
                    Col.DataIndex = DirectCast(ReportSourceSet, DataTable).Columns.IndexOf(Col.Name)
                    If Col.DataIndex >= 0 Then
                        ' The type is stored as a full name string such as "System.Decimal". The
                        ' IsNumericType and IsDatetimeType checks later in this method read that
                        ' string.
                        Col.DataType = DirectCast(ReportSourceSet, DataTable).Columns(Col.Name).DataType.FullName
                        Col.Visible = True
                    Else ' Kiểu Expression 
                        ' A column that is absent from the source and has no expression is hidden,
                        ' so the grid never shows a field with nothing behind it.
                        If String.IsNullOrEmpty(Col.Expression) Then
                            Col.Visible = False
                        Else
                            Dim Column As DataColumn
                            ' An "AutoNumber" column is created as Integer with no expression, so
                            ' its values are not filled in here.
                            If Col.Expression.Equals("AutoNumber", StringComparison.OrdinalIgnoreCase) Then
                                Column = New DataColumn(Col.Name, GetType(Integer))
                            Else
                                ' OrElse tests Format first. For example, Format "#,##0.##" with a
                                ' text DataType still counts as numeric and gives a Decimal
                                ' column.
                                If Col.Format.StartsWith("#,#") OrElse Col.DataType.IsNumericType Then
                                    ' Only these four patterns are replaced by App.NumericFormat.
                                    ' Any other "#,#" pattern is kept as written.
                                    If Col.Format.Equals("#,###.####") Or Col.Format.Equals("#,##0.####") Or
                                    Col.Format.Equals("#,###.##") Or Col.Format.Equals("#,##0.##") Then Col.Format = App.NumericFormat
                                    Column = New DataColumn(Col.Name, GetType(Decimal))
                                ElseIf Col.DataType.IsDatetimeType Then
                                    Column = New DataColumn(Col.Name, GetType(Date))
                                Else
                                    ' A DataColumn created without a type defaults to String.
                                    Column = New DataColumn(Col.Name)
                                End If
                                Column.Expression = Col.Expression
                            End If

                            ' The column is added to the caller's table itself. On a second call
                            ' IndexOf finds it, and the column takes the plain DataIndex branch
                            ' instead.
                            DirectCast(ReportSourceSet, DataTable).Columns.Add(Column)
                            Col.Visible = True
                        End If
                    End If
                ElseIf ReportSourceSet.GetType Is GetType(DataView) Then
                    ' This branch mirrors the DataTable one but works on the view's underlying
                    ' Table. Unlike that branch, it leaves DataIndex as it was.
                    If DirectCast(ReportSourceSet, DataView).Table.Columns.IndexOf(Col.Name) >= 0 Then
                        Col.DataType = DirectCast(ReportSourceSet, DataView).Table.Columns(Col.Name).DataType.FullName
                        Col.Visible = True
                    Else
                        If String.IsNullOrEmpty(Col.Expression) Then
                            Col.Visible = False
                        Else
                            Dim Column As DataColumn
                            If Col.Expression.Equals("AutoNumber", StringComparison.OrdinalIgnoreCase) Then
                                Column = New DataColumn(Col.Name, GetType(Integer))
                            Else
                                If Col.Format.StartsWith("#,#") OrElse Col.DataType.IsNumericType Then
                                    If Col.Format.Equals("#,###.####") Or Col.Format.Equals("#,##0.####") Or
                                    Col.Format.Equals("#,###.##") Or Col.Format.Equals("#,##0.##") Then Col.Format = App.NumericFormat
                                    Column = New DataColumn(Col.Name, GetType(Decimal))
                                ElseIf Col.DataType.IsDatetimeType Then
                                    Column = New DataColumn(Col.Name, GetType(Date))
                                Else
                                    Column = New DataColumn(Col.Name)
                                End If
                                Column.Expression = Col.Expression
                            End If

                            ' Adding the column to the view's base table also exposes it to every
                            ' other view over that table.
                            DirectCast(ReportSourceSet, DataView).Table.Columns.Add(Column)
                            Col.Visible = True
                        End If
                    End If
                End If
            End If

            ' Only an empty Format is filled, and this runs for hidden columns too. Numeric
            ' columns get the app numeric format, and date columns get the app culture's short
            ' date pattern.
            If String.IsNullOrEmpty(Col.Format) Then
                If Col.DataType.IsNumericType Then
                    Col.Format = App.NumericFormat
                ElseIf Col.DataType.IsDatetimeType Then
                    Col.Format = App.CultureInfo.DateTimeFormat.ShortDatePattern
                End If
            End If

            ' m_HasUserDataColumn is only ever set to True here and is never reset, so a True from
            ' an earlier call persists.
            If Col.Name = Me.UserDataColumn Then m_HasUserDataColumn = True
            ' TotalOn is recomputed on every call, unlike UserDataColumn detection.
            Col.TotalOn = Array.IndexOf(TotList, Col.Name) >= 0
        Next

        ' This runs after every Visible flag is final, so it sees the settled state.
        ColumnInfo.UpdateVisibleState()

        ' Localisation runs only when LanguageMode is non-zero, and it covers every column
        ' including STT.
        If App.LanguageMode <> 0 Then
            For Each Col As DataField In ColumnInfo
                LocaleHelper.SetLocalizedText(Col)
            Next
        End If
    End Sub

#End Region

#Region "   Sub LoadReportDefinition()"

    ''' <summary>
    ''' Sources are tried in this order: inline XML in ReportNode, a .flxr or .xml file, an
    ''' encrypted .bcr or .xml.bcr file, a zipped FlexReport package, a resource in an assembly, and
    ''' finally a server copy. The first source that loads cleanly jumps to L_. After that, every
    ''' path shares the same steps for conversion, data binding and setup, and the method returns
    ''' m_Report.
    ''' </summary>
    Public Function LoadReportDefinition() As C1.Win.FlexReport.C1FlexReport
        ' A runtime error from here on resumes at the next statement, and each source checks
        ' Err.Number before trying the next one. A successful load jumps to L_ with Err.Number = 0.
        On Error Resume Next
        ' Loaded stays False until the final step, so a caller polling it never sees a
        ' half-prepared report as ready.
        Loaded = False
        m_ErrorDescription = String.Empty
        Cursor.Current = Cursors.WaitCursor
        Dim vFileExists As Boolean = False

        ' Inline XML in ReportNode takes priority over DefinitionFile.
        If ReportNode <> "" Then
            Dim xmlDoc As New System.Xml.XmlDocument
            xmlDoc.LoadXml(ReportNode)
            mReportInfo = C1.Win.FlexReport.C1FlexReport.GetReportList(xmlDoc)
            ' When Name is not among the definition's report names, the mismatch is recorded in
            ' m_ErrorDescription and the first report is used instead. With an empty list, the
            ' index raises an error that sets Err and leaves Name unchanged.
            If Array.IndexOf(Me.ReportInfo, Name) < 0 Then
                m_ErrorDescription = String.Format("Kiểm tra mẫu in chuẩn: {0}", Name)
                Name = Me.ReportInfo(0)
            End If
            m_Report.Load(xmlDoc, Name)
            If Err.Number = 0 Then GoTo L_

            ' Err is not cleared here. If DefinitionFile is empty, this error is still set at L_
            ' and gets reported there. Otherwise it is cleared at the start of the file lookups.
            Errors.Add(Err.Number & ": " & Err.Description)
        End If


        ' With no definition file, the report is marked as auto-built and all file lookups are
        ' skipped.
        If DefinitionFile = "" Then
            m_IsAutoReport = True
        Else
            ' For example, "%ReportDir%\Sales.rpt" becomes the App.ReportFolder path followed by
            ' "\Sales.rpt".
            DefinitionFile = DefinitionFile.Replace("%ReportDir%", App.ReportFolder)
            Err.Clear()

            'Xử lý rpt
            Dim vFileName As String = Path.ChangeExtension(DefinitionFile, ".flxr")
            vFileExists = File.Exists(vFileName)
            If vFileExists Then
                ' DefinitionFile is repointed at the file that was found, and every later
                ' ChangeExtension derives from that path. For example, "Sales.xml" then becomes
                ' "Sales.bcr".
                DefinitionFile = vFileName
                vFileExists = True
            Else
                vFileName = Path.ChangeExtension(DefinitionFile, ".xml")
                vFileExists = File.Exists(vFileName)
                If vFileExists Then
                    DefinitionFile = vFileName
                End If
            End If

            If vFileExists Then
                'Khi sử dụng fast report: flxr
                mReportInfo = C1.Win.FlexReport.C1FlexReport.GetReportList(DefinitionFile)
                If Array.IndexOf(Me.ReportInfo, Name) < 0 Then
                    m_ErrorDescription = String.Format("Kiểm tra mẫu in chuẩn: {0}", Name)
                    Name = Me.ReportInfo(0)
                End If
                m_Report.Load(DefinitionFile, Name)
                If Err.Number = 0 Then GoTo L_

                Errors.Add(Err.Number & ": " & Err.Description)
            End If

            Err.Clear()
            'Xử lý bcr
            vFileName = Path.ChangeExtension(DefinitionFile, ".bcr")
            vFileExists = File.Exists(vFileName)
            If vFileExists Then
                DefinitionFile = vFileName
                vFileExists = True
            Else
                vFileName = Path.ChangeExtension(DefinitionFile, ".xml.bcr")
                vFileExists = File.Exists(vFileName)
                If vFileExists Then
                    DefinitionFile = vFileName
                End If
            End If


            If vFileExists Then
                Dim oDESC As New Cryptography.DESCryptography
                ' The decrypted XML is kept in ReportNode, so the next call to this method loads
                ' it through the inline branch before it looks at any file.
                ReportNode = oDESC.FileDecrypt(DefinitionFile)
                Dim xmlDoc As New System.Xml.XmlDocument
                xmlDoc.LoadXml(ReportNode)
                mReportInfo = C1.Win.FlexReport.C1FlexReport.GetReportList(xmlDoc)
                If Array.IndexOf(Me.ReportInfo, Name) < 0 Then
                    m_ErrorDescription = String.Format("Kiểm tra mẫu in chuẩn: {0}", Name)
                    Name = Me.ReportInfo(0)
                End If
                m_Report.Load(xmlDoc, Name)
                If Err.Number = 0 Then
                    m_IsAutoReport = False
                    GoTo L_
                Else
                    ' m_IsAutoReport may be set True here, but a later source that loads
                    ' successfully resets it to False.
                    m_IsAutoReport = True
                    Errors.Add(Err.Number & ": " & Err.Description)
                End If
            Else
                m_IsAutoReport = True
            End If

            Err.Clear()
            'Xử lý FlexReport: .flxrx/.rptx 
            vFileName = Path.ChangeExtension(DefinitionFile, App.ReportExtensionX)
            vFileExists = File.Exists(vFileName)
            If vFileExists Then
                DefinitionFile = vFileName
                vFileExists = True
            Else
                vFileName = Path.ChangeExtension(DefinitionFile, App.ReportExtension)
                vFileExists = File.Exists(vFileName)
                If vFileExists Then
                    DefinitionFile = vFileName
                End If
            End If

            If vFileExists Then
                ' The package is a password-protected zip, and the password comes from
                ' FlexConverter. Only the first entry is read as the definition XML.
                Dim vZip As New C1.C1Zip.C1ZipFile
                vZip.Open(DefinitionFile)
                Dim converter As New Converter.FlexConverter
                vZip.Password = converter.Password
                Dim _stream As IO.Stream = vZip.Entries(0).OpenReader
                Dim xmlDoc As New System.Xml.XmlDocument
                ' Whitespace is preserved so that the text in the definition loads exactly as
                ' stored.
                xmlDoc.PreserveWhitespace = True
                xmlDoc.Load(_stream)
                _stream.Close()
                vZip.Close()
                mReportInfo = C1.Win.FlexReport.C1FlexReport.GetReportList(xmlDoc)
                If Array.IndexOf(Me.ReportInfo, Name) < 0 Then
                    m_ErrorDescription = String.Format("Kiểm tra mẫu in chuẩn: {0}", Name)
                    Name = Me.ReportInfo(0)
                End If
                m_Report.Load(xmlDoc, Name)
                If Err.Number = 0 Then
                    m_IsAutoReport = False
                    GoTo L_
                Else
                    m_IsAutoReport = True
                    Errors.Add(Err.Number & ": " & Err.Description)
                End If
            End If

            Err.Clear()
            'Trường hợp không tìm thấy file 
            If Not Me.ReportEmbededResourceLocation Is Nothing Then
                Dim EmbededResourceDLLLocation As String = ""
                If Me.ReportEmbededResourceLocation.GetType Is GetType(String) Then
                    EmbededResourceDLLLocation = Me.ReportEmbededResourceLocation
                Else
                    ' For example, an object whose type lives in namespace "MyReports" resolves to
                    ' "MyReports.dll" in the startup folder.
                    EmbededResourceDLLLocation = Me.ReportEmbededResourceLocation.GetType.Namespace
                End If

                ' Only the exact ".dll" and ".DLL" endings are recognised. A name ending "x.Dll"
                ' therefore gets ".dll" appended.
                If Not (EmbededResourceDLLLocation.EndsWith(".dll") Or EmbededResourceDLLLocation.EndsWith(".DLL")) Then
                    EmbededResourceDLLLocation = EmbededResourceDLLLocation & ".dll"
                End If

                EmbededResourceDLLLocation = IO.Path.Combine(Application.StartupPath, EmbededResourceDLLLocation)
                If EmbededResourceDLLLocation <> "" And File.Exists(EmbededResourceDLLLocation) Then
                    Dim ReportName As String = Path.GetFileName(DefinitionFile)
                    If ReportName.EndsWith(".bcr") Then ReportName = ReportName.Remove(ReportName.Length - ".bcr".Length)
                    Dim _ResourceAssembly As Assembly = Assembly.LoadFrom(EmbededResourceDLLLocation)
                    ' The resource name is the assembly's simple name plus the file name, with any
                    ' trailing ".bcr" removed. For example, "MyReports" and "Sales.xml.bcr" give
                    ' "MyReports.Sales.xml".
                    Dim _ResourceStream As IO.Stream = _ResourceAssembly.GetManifestResourceStream(_ResourceAssembly.GetName.Name & "." & ReportName)
                    If _ResourceStream IsNot Nothing Then
                        mReportInfo = C1.Win.FlexReport.C1FlexReport.GetReportList(_ResourceStream)
                        If Array.IndexOf(Me.ReportInfo, Name) < 0 Then
                            m_ErrorDescription = String.Format("Kiểm tra mẫu in chuẩn: {0}", Name)
                            Name = Me.ReportInfo(0)
                        End If
                        m_Report.Load(_ResourceStream, Name)
                        _ResourceStream.Close()
                    End If
                    ' A missing resource stream raises no error, so Err.Number is still 0 here and
                    ' control also goes to L_.
                    If Err.Number = 0 Then GoTo L_

                    Errors.Add(Err.Number & ": " & Err.Description)
                End If
            End If

            Err.Clear()
            'trường hợp server, chưa hỗ trợ cho c/s
            If App.ReportExtension.ToLower = ".srv" Then
                Dim tempFileName As String = Path.GetFileName(DefinitionFile)
                Dim tempFile As String = tempFileName
                ' For example, "Sales.srv" becomes "Sales.bcr" under TempFolder.
                If Not tempFile.ToLower.EndsWith(".bcr") Then tempFile = Path.ChangeExtension(tempFile, ".bcr")
                tempFile = Path.Combine(App.TempFolder, tempFile)

                If Not File.Exists(tempFile) Then
                    DefinitionFile = DownloadReportFile(tempFileName, App.TempFolder)
                Else
                    DefinitionFile = tempFile
                End If
            End If
        End If

L_:
        ' A non-zero Err here comes from the last failed attempt, or from the inline attempt when
        ' there is no file, and it is added to Errors as a user-facing message.
        If Err.Number <> 0 Then
            Dim vError As String = String.Format("Không mở được/không có mẫu in chuẩn của hệ thống.{0}Mã lỗi: {1}", _
                                                 vbCrLf, Err.Description)
            Errors.Add(vError)
        ElseIf Not m_IsAutoReport AndAlso Not App.IsDebugMode Then
            'MODE: SERVER - SERVICE - LOCAL

            'MODE: LOCAL: Khi bản đã > 20, kích hoạt mode local update luôn mẫu in
            Dim sExt As String = Path.GetExtension(DefinitionFile).ToLower
            ' sExt is lower-cased, but the App extensions are compared as they are stored.
            If sExt <> App.ReportExtension AndAlso sExt <> App.ReportExtensionX Then
                Dim converter As New Converter.FlexConverter
                converter.DeleteAfterConvert = True
                converter.BackupBeforeConvert = True
                converter.Overwrite = True
                ' The whole report folder is converted from this extension to the extended format,
                ' not just this one file, with the converter's delete, backup and overwrite
                ' options turned on. Afterwards all .bcr files are removed and the converter's
                ' text is written to Convert.log.
                converter.ConvertDirectory(App.ReportFolder, sExt, App.ReportFolder, App.ReportExtensionX)

                'Xóa bcr sau khi chuyển
                converter.DeleteFiles(App.ReportFolder, ".bcr")
                IO.File.WriteAllText(Path.Combine(App.ReportFolder, "Convert.log"), converter.StringAppender.Text)
            Else
                vFileExists = File.Exists(DefinitionFile)
                If Not vFileExists Then
                    ' The extension is appended directly to the message to show which file type
                    ' was missing.
                    Errors.Add("Mẫu in chuẩn không xác định" & sExt)
                End If
            End If
        End If

        ' Err is cleared, but On Error Resume Next remains in force, so errors in the setup below
        ' are ignored silently.
        Err.Clear()
        ' A report is built from scratch only when no designed definition was loaded.
        If m_IsAutoReport Then BuildReportDefinition()

        setupHeader(m_Report)
        setupFooter()

        If Not Me.ReportSourceSet Is Nothing Then
            ' Assigning Recordset binds the report to the in-memory data.
            m_Report.DataSource.Recordset = Me.ReportSourceSet
        End If

        ' Only the first non-null sub-source applies, in this order: the set, the hash, the
        ' set-hash, and finally a plain connection.
        If Not Me.ReportSourceSetSub Is Nothing Then
            SetupSubReportReportSourceSet(m_Report, Me.ReportSourceSetSub)
        ElseIf Not Me.ReportSourceSubHash Is Nothing Then
            SetupReportConnection(m_Report, Me.ReportSourceSubHash)
        ElseIf Not Me.ReportSourceSetSubHash Is Nothing Then
            SetupSubReportReportSourceSetHash(m_Report, Me.ReportSourceSetSubHash)
        Else
            SetupReportConnection(m_Report)
        End If

        ' The filter is applied only to the main report's data source.
        If Me.FilterString <> "" Then m_Report.DataSource.Filter = Me.FilterString
        SetupScriptObjects(m_Report)

        ' This is set after the connection setup, and it applies only to the main report.
        m_Report.DataSource.CommandTimeOut = 1800
        m_Report.Culture = App.CultureInfo

        ' Localisation and font remapping are applied only to designed reports, never to
        ' auto-built ones.
        If App.LanguageMode > 0 AndAlso Not m_IsAutoReport Then LocalizeReport(m_Report)
        If Not m_IsAutoReport Then SetupReportFont(m_Report)
        ' Loaded becomes True even when Errors or m_ErrorDescription hold messages, so callers
        ' must check those as well.
        Me.Loaded = True
        Cursor.Current = Cursors.Default
        Return m_Report
    End Function

#End Region

#Region "   Function SetupReportFont()"
    ''' <summary>
    ''' Maps each text field's point size into one of the App font sizes and switches its face to
    ''' App.FontName, keeping the style. It recurses into subreports. The parameter is late-bound,
    ''' so any report object with Fields can be passed.
    ''' </summary>
    Public Sub SetupReportFont(_C1Report As Object)
        ' A FontMode at or below None leaves every field unchanged.
        If App.FontMode <= FontMode.None Then Return

        For Each Field As Object In _C1Report.Fields
            Dim FontName = String.Empty
            If Field.GetType Is GetType(C1.Win.FlexReport.SubreportField) Then
                If DirectCast(Field, C1.Win.FlexReport.SubreportField).Subreport IsNot Nothing Then SetupReportFont(DirectCast(Field, C1.Win.FlexReport.SubreportField).Subreport)
            ElseIf Field.GetType Is GetType(C1.Win.FlexReport.TextField) Or
                  Field.GetType Is GetType(C1.Win.FlexReport.Field) Or
                  Field.GetType Is GetType(C1.Win.FlexReport.RtfField) Then
                'Khi có nhu cầu chỉnh sửa Font chữ
                Try
                    ' Any failure while mapping a field is logged, and only that field is left
                    ' unchanged. The loop then moves on to the next field.
                    Dim DefaultFont As System.Drawing.Font = CType(Field, C1.Win.FlexReport.Field).Font
                    If DefaultFont Is Nothing Then Continue For
                    Dim FontSize As Single = 0
                    ' Four size tables are chosen by whether App.FontName is Times New Roman and
                    ' whether the field's face matches it. For example, a Times field at 11.75
                    ' fails the 10–11 band and gets the FontHeading4 size. A Times field at 9 also
                    ' gets FontHeading4, because only the first band has a lower bound.
                    If App.FontName.Equals("Times New Roman", StringComparison.InvariantCultureIgnoreCase) Then
                        If DefaultFont.Name.Equals(App.FontName, StringComparison.InvariantCultureIgnoreCase) Then
                            If DefaultFont.Size >= 10 And DefaultFont.Size <= 11 Then '10.75
                                FontSize = App.FontNormal.Size
                            ElseIf DefaultFont.Size <= 12 Then ' 11. 11.75
                                FontSize = App.FontHeading4.Size
                            ElseIf DefaultFont.Size <= 14 Then ' 13. 13.75
                                FontSize = App.FontHeading3.Size
                            ElseIf DefaultFont.Size <= 15 Then ' 14.75
                                FontSize = App.FontHeading2.Size
                            ElseIf DefaultFont.Size <= 18 Then ' 14.75
                                FontSize = App.FontHeading1.Size
                            End If
                        Else
                            ' When the faces differ, for example with a 9.75 field, the field gets
                            ' the FontNormal size. Anything above 18 gets FontNormal plus one.
                            If DefaultFont.Size >= 9 And DefaultFont.Size <= 10 Then '9.75
                                FontSize = App.FontNormal.Size
                            ElseIf DefaultFont.Size <= 11 Then ' 10. 10.75
                                FontSize = App.FontHeading4.Size
                            ElseIf DefaultFont.Size <= 13 Then ' 12. 13.75
                                FontSize = App.FontHeading3.Size
                            ElseIf DefaultFont.Size <= 14 Then ' 13.75
                                FontSize = App.FontHeading2.Size
                            ElseIf DefaultFont.Size <= 18 Then ' 14.75
                                FontSize = App.FontHeading1.Size
                            Else
                                FontSize = App.FontNormal.Size + 1
                            End If
                        End If
                    Else
                        If DefaultFont.Name.Equals("Times New Roman", StringComparison.InvariantCultureIgnoreCase) Then
                            If DefaultFont.Size >= 10 And DefaultFont.Size <= 11 Then '10.75
                                FontSize = App.FontNormal.Size
                            ElseIf DefaultFont.Size <= 12 Then ' 11. 11.75
                                FontSize = App.FontHeading4.Size
                            ElseIf DefaultFont.Size <= 14 Then ' 13. 13.75
                                FontSize = App.FontHeading3.Size
                            ElseIf DefaultFont.Size <= 15 Then ' 14.75
                                FontSize = App.FontHeading2.Size
                            ElseIf DefaultFont.Size <= 18 Then ' 14.75
                                FontSize = App.FontHeading1.Size
                            Else
                                ' A Times field above 18 in this table gets FontNormal minus one.
                                FontSize = App.FontNormal.Size - 1
                            End If
                        Else
                            ' In this table a field above 18 matches no band, so FontSize stays 0.
                            If DefaultFont.Size >= 9 And DefaultFont.Size <= 10 Then '9.75
                                FontSize = App.FontNormal.Size
                            ElseIf DefaultFont.Size <= 11 Then ' 10. 10.75
                                FontSize = App.FontHeading4.Size
                            ElseIf DefaultFont.Size <= 13 Then ' 12. 13.75
                                FontSize = App.FontHeading3.Size
                            ElseIf DefaultFont.Size <= 14 Then ' 13.75
                                FontSize = App.FontHeading2.Size
                            ElseIf DefaultFont.Size <= 18 Then ' 14.75
                                FontSize = App.FontHeading1.Size
                            End If
                        End If
                    End If

                    ' Zero means no band matched, and the field keeps its original font.
                    If FontSize <> 0 Then
                        Dim NewFont As System.Drawing.Font = New System.Drawing.Font(App.FontName, FontSize, DefaultFont.Style)
                        Field.Font = NewFont
                    End If

                Catch ex As Exception
                    LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
                End Try

            End If
        Next
    End Sub
#End Region

#Region "   Sub LocalizeReport()"
    ''' <summary>
    ''' Makes text and non-calculated data fields grow to fit their text, then looks up a translated
    ''' caption keyed by the first three characters of the field name. It recurses into subreports.
    ''' </summary>
    Public Sub LocalizeReport(_C1Report As Object)
        For Each Field As Object In _C1Report.Fields
            Dim PrefixKey As String = String.Empty
            If Field.GetType Is GetType(C1.Win.FlexReport.TextField) Then
                CType(Field, C1.Win.FlexReport.TextField).AutoHeight = C1.Win.FlexReport.AutoSizeBehavior.CanGrow
                ' The prefix is taken only from names longer than three characters. For example,
                ' "lblTitle" gives "lbl", while a three-letter name gives an empty prefix.
                If CType(Field, C1.Win.FlexReport.TextField).Name.Length > 3 Then PrefixKey = CType(Field, C1.Win.FlexReport.TextField).Name.Substring(0, 3)
                ' The Continue For is already at the end of this branch, so the line's only effect
                ' is to call SetLocalizedText when the field has text.
                If String.IsNullOrEmpty(CType(Field, C1.Win.FlexReport.TextField).Text) OrElse Not LocaleHelper.SetLocalizedText(Field, PrefixKey, "", "Caption") Then Continue For

            ElseIf Field.GetType Is GetType(C1.Win.FlexReport.Field) Then
                ' Calculated fields are skipped so their expressions are never replaced with
                ' caption text.
                If Not CType(Field, C1.Win.FlexReport.Field).Calculated Then
                    CType(Field, C1.Win.FlexReport.Field).AutoHeight = C1.Win.FlexReport.AutoSizeBehavior.CanGrow
                    If CType(Field, C1.Win.FlexReport.Field).Name.Length > 3 Then PrefixKey = CType(Field, C1.Win.FlexReport.Field).Name.Substring(0, 3)
                    If String.IsNullOrEmpty(CType(Field, C1.Win.FlexReport.Field).Text) OrElse Not LocaleHelper.SetLocalizedText(Field, PrefixKey, "", "Caption") Then Continue For
                End If
            ElseIf Field.GetType Is GetType(C1.Win.FlexReport.SubreportField) Then
                If CType(Field, C1.Win.FlexReport.SubreportField).Subreport IsNot Nothing Then LocalizeReport(CType(Field, C1.Win.FlexReport.SubreportField).Subreport)
            End If

        Next
    End Sub

#End Region

#Region "   Sub SetupScriptObjects()"
    ''' <summary>
    ''' Attaches the GetScriptObject handler to the report and to each direct subreport, one level
    ''' deep. Any error is shown to the user in a message box.
    ''' </summary>
    Public Sub SetupScriptObjects(_C1Report As C1.Win.FlexReport.C1FlexReport)
        Try
            ' Removing the handler before adding it keeps a single subscription even when the same
            ' report is loaded again.
            RemoveHandler _C1Report.GetScriptObject, AddressOf GetScriptObject_Handle
            AddHandler _C1Report.GetScriptObject, AddressOf GetScriptObject_Handle

            Dim subReport As C1.Win.FlexReport.C1FlexReport = Nothing
            ' Only direct child fields are inspected, so a subreport nested inside another
            ' subreport gets neither the culture nor the handler here.
            For Each Field As C1.Win.FlexReport.FieldBase In _C1Report.Fields
                If Field.GetType Is GetType(C1.Win.FlexReport.SubreportField) Then
                    subReport = DirectCast(Field, C1.Win.FlexReport.SubreportField).Subreport
                ElseIf Field.GetType Is GetType(C1.Win.FlexReport.Field) Then
                    subReport = DirectCast(Field, C1.Win.FlexReport.Field).Subreport
                Else : subReport = Nothing
                End If

                If subReport IsNot Nothing Then
                    'P/S: Nếu không set giá trị ở đây, mặc định là CurrentCulture trong quá trình in báo cáo.
                    subReport.Culture = App.CultureInfo
                    RemoveHandler subReport.GetScriptObject, AddressOf GetScriptObject_Handle
                    AddHandler subReport.GetScriptObject, AddressOf GetScriptObject_Handle
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region "   Sub SetupReportConnection()"
    ''' <summary>
    ''' Rewrites the text of every ConnectionString element in the XML string with
    ''' BuildConnectionString. The string is ByRef, so the caller's string is updated. An empty
    ''' string is left as it is.
    ''' </summary>
    Public Overloads Sub SetupReportConnection(ByRef ReportXMLDefinition As String)
        If ReportXMLDefinition = "" Then Exit Sub

        Const TagBegin As String = "<ConnectionString>"
        Const TagEnd As String = "</ConnectionString>"
        Dim ConnectionString As String = Me.BuildConnectionString

        ' InStr is 1-based while Substring is 0-based, which is why the -1 appears below. For
        ' "<ConnectionString>abc</ConnectionString>", Begin=1 and End=22, so the start index is 18
        ' and the length is 22-19=3, which gives "abc".
        Dim PositionBegin As Integer = InStr(ReportXMLDefinition, TagBegin)
        Dim PositionEnd As Integer = InStr(ReportXMLDefinition, TagEnd)
        Dim CurrentConnectionString As String = ""
        Do While PositionBegin > 0 And PositionBegin <> PositionEnd And PositionBegin < PositionEnd
            CurrentConnectionString = ReportXMLDefinition.Substring(PositionBegin + TagBegin.Length - 1, PositionEnd - (PositionBegin + TagBegin.Length))
            CurrentConnectionString = TagBegin & CurrentConnectionString & TagEnd
            ' Replace changes every identical element at once, not only the one just found.
            ReportXMLDefinition = ReportXMLDefinition.Replace(CurrentConnectionString, TagBegin & ConnectionString & TagEnd)
            ' The search resumes after the old end position. When no further begin tag exists,
            ' InStr returns 0 and the loop condition ends the loop.
            PositionBegin = InStr(PositionEnd + 1, ReportXMLDefinition, TagBegin)
            PositionEnd = InStr(PositionBegin + 1, ReportXMLDefinition, TagEnd)
        Loop
    End Sub

    ''' <summary>
    ''' Sets the main report's connection and recurses into every subreport at any depth. Because
    ''' subReport is typed as a report and not a String, the recursive call resolves to this
    ''' overload.
    ''' </summary>
    Public Overloads Sub SetupReportConnection(_C1Report As Object) 'Có thể là mọi loại báo cáo C1FlexReport
        _C1Report.DataSource.ConnectionString = BuildConnectionString()
        Dim subReport As C1.Win.FlexReport.C1FlexReport = Nothing
        For Each Field As C1.Win.FlexReport.FieldBase In _C1Report.Fields
            If Field.GetType Is GetType(C1.Win.FlexReport.SubreportField) Then
                subReport = DirectCast(Field, C1.Win.FlexReport.SubreportField).Subreport
            ElseIf Field.GetType Is GetType(C1.Win.FlexReport.Field) Then
                subReport = DirectCast(Field, C1.Win.FlexReport.Field).Subreport
            Else : subReport = Nothing
            End If

            If subReport IsNot Nothing Then
                SetupReportConnection(subReport)
            End If
        Next
    End Sub
#End Region


End Class
