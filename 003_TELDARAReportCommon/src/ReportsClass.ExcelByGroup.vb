' Exports the rows of a DataView to an Excel workbook and sends the loaded report to the printer.
' SaveExcelByGroup checks the source and column layout, asks for a target file if none is given,
' and builds a C1XLBook sheet from top to bottom. The sheet holds a header block (unit name,
' address, title, date subtitle, optional filter lines and opening values), a styled column
' header, one sheet row per view row, and a signature block. When group and hierarchy columns are
' supplied, one display column is indented by level and rows with a positive hierarchy ID are
' bolded; otherwise bolding follows the user data column. Print loads the report source and
' definition and then renders and prints, showing any problem collected in Errors through
' ThongBao.
Imports System.IO
Imports System.Reflection
Imports System.Drawing
Imports System.ComponentModel
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports C1.Win.C1Input
Imports C1.C1Excel
Imports XLS = C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports System.Windows.Forms
Imports TELDARA.LogManager
Imports TELDARA.Controls.UI

Partial Public Class ReportsClass
    Inherits ReportInfo

#Region "Insert the code below to Reports class"

    ''' <summary>
    ''' Writes the sheet to a temporary file first and moves it onto _FileName only after the save
    ''' succeeds, so an existing target is left alone if building or saving fails.
    ''' </summary>
    Public Overloads Sub SaveExcelByGroup(_FileName As String, _DataViewSource As DataView, _
                                          Optional _ColumnInfo As String = "", _
                                          Optional _GroupOn As String = "", _
                                          Optional _TotalOn As String = "", _
                                          Optional _HierachyIDColumn As String = "", _
                                          Optional _HierachyLevelColumn As String = "", _
                                          Optional _HierachyDisplayColumn As String = "", _
                                          Optional _HierachyDetailDisplayColumn As String = "")
        ' A missing source adds an entry to Errors, shows the collected errors with the support
        ' site, and returns before any dialog or file work.
        If _DataViewSource Is Nothing Then
            Cursor.Current = Cursors.Default
            Errors.Add("Không xác định nguồn dữ liệu!")
            ThongBao(String.Format("Xin Quý vị lưu ý:{0}{1}{0}{0}Liên hệ hỗ trợ tại: {2}", vbCrLf,
                                       String.Join(vbCrLf & " - ", Errors.ToArray), App.WebSite),
                     MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Return
        End If

        ' A non-empty _ColumnInfo replaces ColumnInfoString; otherwise the current ColumnInfo is
        ' kept. An empty ColumnInfo ends the call quietly, with no message.
        If Not _ColumnInfo.IsEmpty Then ColumnInfoString = _ColumnInfo
        If ColumnInfo.Count <= 0 Then Return
        '------------------------BEGIN : Section ----------------------------------
        If _FileName.IsEmpty Then
            ' Without a file name the dialog offers .xlsx and .xls, prefilled with Name.
            ' Cancelling ends the export.
            Using _SaveFileDialog As New SaveFileDialog
                _SaveFileDialog.Filter = "Excel file(*.xlsx)|*.xlsx|Excel 97-2003(*.xls)|*.xls"
                _SaveFileDialog.FileName = Name
                If _SaveFileDialog.ShowDialog <> DialogResult.OK Then Return
                _FileName = _SaveFileDialog.FileName
            End Using
        End If
        ' The extension is compared literally, case included: only ".xlsx" gets the larger row
        ' limit, and only ".xls" is saved in the legacy format. For example, ".XLSX" gets the
        ' 65535 limit but is still saved as OpenXml.
        Dim _Extension = Path.GetExtension(_FileName)
        ' The temp copy keeps the target's file name, so it is placed in the user's temp folder
        ' under that same name.
        Dim _TempFileName = My.Computer.FileSystem.SpecialDirectories.Temp & "\" & Path.GetFileName(_FileName)
        Cursor.Current = Cursors.WaitCursor
        '------------------------END : Section------------------------------------
        If Errors.Count <> 0 Then
            Cursor.Current = Cursors.Default
            ThongBao(String.Format("Xin Quý vị lưu ý:{0}{1}{0}{0}Liên hệ hỗ trợ tại: {2}", vbCrLf,
                                           String.Join(vbCrLf & " - ", Errors.ToArray), App.WebSite),
                     MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Return
        End If
        Try
            '--------------------BEGIN : Excel Book and Excel Sheet------------------------------
            Cursor.Current = Cursors.WaitCursor
            ' The sheet is named after Name, cut to 30 characters because Excel rejects sheet
            ' names longer than 31.
            Dim _SheetName As String = Name
            If _SheetName.Length > 30 Then _SheetName = _SheetName.Substring(0, 30)
            Dim _Book As New XLS.C1XLBook
            _Book.Clear()
            '--------------------------------------
            Dim _StyleSheet = Assembly.GetCallingAssembly.GetName.Name & ".NewBook.xltx"
            Using _StyleStream = Assembly.GetCallingAssembly.GetManifestResourceStream(_StyleSheet)
                If _StyleStream IsNot Nothing Then _Book.Load(_StyleStream, FileFormat.OpenXml)
            End Using
            '--------------------------------------
            _Book.Sheets.Clear()
            Dim _Sheet = _Book.Sheets.Add(_SheetName)
            Dim _MaxRows As Integer = 0
            ' Each limit is one below Excel's row count for the format (1,048,576 rows for xlsx,
            ' 65,536 for xls). The loop below compares the sheet row index against it.
            If _Extension = ".xlsx" Then
                _MaxRows = 1048575
            Else
                _MaxRows = 65535
            End If
            ' TitleStyle1 and DateTimeStyle1 style the label and value cells of the opening-value
            ' rows. Despite its name, DateTimeStyle1 uses NumericFormat.
            Dim TitleStyle1 As New XLS.XLStyle(_Book) With _
        {.Format = "", .Font = CType(FontNormal.Clone, Font)}
            Dim DateTimeStyle1 As New XLS.XLStyle(_Book) With _
        {.Format = NumericFormat, .Font = CType(FontNormal.Clone, Font)}
            Dim CompanyStyle As New XLS.XLStyle(_Book) With _
       {.Format = "", .Font = New Font(FontNormal, FontStyle.Italic), .AlignHorz = XLS.XLAlignHorzEnum.Left, .AlignVert = XLS.XLAlignVertEnum.Center}
            Dim TitleStyle As New XLS.XLStyle(_Book) With _
        {.Format = "", .Font = New Font(FontHeading1, FontStyle.Bold), .AlignHorz = XLS.XLAlignHorzEnum.Center, .AlignVert = XLS.XLAlignVertEnum.Center}
            Dim SubTitleStyle As New XLS.XLStyle(_Book) With _
           {.Format = "", .Font = CType(FontNormal.Clone, Font), .AlignHorz = XLS.XLAlignHorzEnum.Center, .AlignVert = XLS.XLAlignVertEnum.Center}
            ' Column header cells get a full thin border, a silver fill and bold heading font.
            ' Data cell styles below leave out the top border, because the row above supplies that
            ' line.
            Dim CellTitleStyle As New XLS.XLStyle(_Book) With _
            {.Format = "", .BorderTop = XLS.XLLineStyleEnum.Thin, .BorderLeft = XLS.XLLineStyleEnum.Thin, .BorderRight = XLS.XLLineStyleEnum.Thin, .BorderBottom = XLS.XLLineStyleEnum.Thin, _
             .BackColor = Color.Silver, .Font = New Font(FontHeading4, FontStyle.Bold)}
            ' Each data style (string, number, date) has a bold twin. Both are registered per
            ' column under Name and Name & "Bold" so rows can switch between them.
            Dim StringCellStyle As New XLS.XLStyle(_Book) With _
        {.Font = CType(FontNormal.Clone, Font), .Format = "", .BorderLeft = XLS.XLLineStyleEnum.Thin, .BorderRight = XLS.XLLineStyleEnum.Thin, .BorderBottom = XLS.XLLineStyleEnum.Thin, _
         .WordWrap = True, .AlignVert = XLS.XLAlignVertEnum.Top, .AlignHorz = XLS.XLAlignHorzEnum.Left}
            Dim NumberCellStyle As New XLS.XLStyle(_Book) With _
        {.Font = CType(FontNormal.Clone, Font), .Format = NumericFormat, .BorderLeft = XLS.XLLineStyleEnum.Thin, .BorderRight = XLS.XLLineStyleEnum.Thin, .BorderBottom = XLS.XLLineStyleEnum.Thin, _
         .AlignVert = XLS.XLAlignVertEnum.Top, .AlignHorz = XLS.XLAlignHorzEnum.Right}
            Dim DateTimeStringCellStyle = New XLS.XLStyle(_Book) With _
            {.Font = CType(FontNormal.Clone, Font), .Format = CultureInfo.DateTimeFormat.ShortDatePattern, .BorderLeft = XLS.XLLineStyleEnum.Thin, .BorderRight = XLS.XLLineStyleEnum.Thin, .BorderBottom = XLS.XLLineStyleEnum.Thin, _
            .AlignVert = XLS.XLAlignVertEnum.Top, .AlignHorz = XLS.XLAlignHorzEnum.Justify}
            Dim StringCellStyleBold As New XLS.XLStyle(_Book) With _
       {.Font = New Font(FontNormal, FontStyle.Bold), .Format = "", .BorderLeft = XLS.XLLineStyleEnum.Thin, .BorderRight = XLS.XLLineStyleEnum.Thin, .BorderBottom = XLS.XLLineStyleEnum.Thin, _
        .WordWrap = True, .AlignVert = XLS.XLAlignVertEnum.Top, .AlignHorz = XLS.XLAlignHorzEnum.Left}
            Dim NumberCellStyleBold As New XLS.XLStyle(_Book) With _
      {.Format = NumericFormat, .BorderLeft = XLS.XLLineStyleEnum.Thin, .BorderRight = XLS.XLLineStyleEnum.Thin, .BorderBottom = XLS.XLLineStyleEnum.Thin, _
        .Font = New Font(FontNormal, FontStyle.Bold), .AlignVert = XLS.XLAlignVertEnum.Top, .AlignHorz = XLS.XLAlignHorzEnum.Right}
            Dim DateTimeStringCellStyleBold = New XLS.XLStyle(_Book) With _
           {.Font = New Font(FontNormal, FontStyle.Bold), .Format = CultureInfo.DateTimeFormat.ShortDatePattern, .BorderLeft = XLS.XLLineStyleEnum.Thin, .BorderRight = XLS.XLLineStyleEnum.Thin, .BorderBottom = XLS.XLLineStyleEnum.Thin, _
            .AlignVert = XLS.XLAlignVertEnum.Top, .AlignHorz = XLS.XLAlignHorzEnum.Justify}
            Dim SignatureStyle As New XLS.XLStyle(_Book) With {.Format = "", .Font = New Font(FontNormal, FontStyle.Bold), .AlignHorz = XLS.XLAlignHorzEnum.Center}
            Dim SignatureDescriptionStyle As New XLS.XLStyle(_Book) With {.Format = "", .Font = New Font(FontNormal, FontStyle.Italic), .AlignHorz = XLS.XLAlignHorzEnum.Center}
            Dim SignatureDefaultValueStyle As New XLS.XLStyle(_Book) With {.Format = "", .Font = New Font(FontNormal, FontStyle.Bold), .AlignHorz = XLS.XLAlignHorzEnum.Center}
            '-----------------------------------------------------
            Dim _StartColumn As Integer = 0
            Dim _StartRow As Integer = 0
            Dim _Row As Integer = _StartRow
            Dim _Col As Integer = _StartColumn
            ' Despite the name, _EndRowTitle ends up as the number of visible columns and is used
            ' as an exclusive column bound. For example, 8 columns with 2 hidden gives 6, so
            ' merged title rows span columns 0 to 5.
            Dim _EndRowTitle As Integer = _StartColumn + ColumnInfo.Count
            Dim _EndRowData As Integer = _StartRow + _DataViewSource.Count

            For Each _c In ColumnInfo
                If Not _c.Visible Then _EndRowTitle -= 1
            Next
            '-----------------------------------------------------
            XLWriteCellRange(_Sheet, _Row, _Row, _StartColumn, _EndRowTitle - 1, SessionHelper.TEN_DV, TitleStyle1)
            _Row += 1
            XLWriteCellRange(_Sheet, _Row, _Row, _StartColumn, _EndRowTitle - 1, SessionHelper.DIA_CHI_DV, CompanyStyle)
            _Row += 2
            XLWriteCellRange(_Sheet, _Row, _Row, _StartColumn, _EndRowTitle - 1, Title, TitleStyle)
            _Row += 1
            XLWriteCellRange(_Sheet, _Row, _Row, _StartColumn, _EndRowTitle - 1, varSubTitleNgayThang, SubTitleStyle)
            '------------------------------------------------------
            If varMA_TK <> "" Or varTEN_TK <> "" Then
                Dim value = varMA_TK
                AddString(value, varTEN_TK, " - ")
                value = "Tài khoản: " & value
                _Row += 1
                XLWriteCellRange(_Sheet, _Row, _Row, _StartColumn, _EndRowTitle - 1, value, SubTitleStyle)
            End If
            If varMA_DT <> "" Or varTEN_DT <> "" Then
                Dim value = varMA_DT
                AddString(value, varTEN_DT, " - ")
                value = "Đối tượng: " & value
                _Row += 1
                XLWriteCellRange(_Sheet, _Row, _Row, _StartColumn, _EndRowTitle - 1, value, SubTitleStyle)
            End If
            If varMA_SP <> "" Or varTEN_SP <> "" Then
                Dim value = varMA_SP
                AddString(value, varTEN_SP, " - ")
                value = "Sản phẩm: " & value
                _Row += 1
                XLWriteCellRange(_Sheet, _Row, _Row, _StartColumn, _EndRowTitle - 1, value, SubTitleStyle)
            End If
            If varMA_KM <> "" Or varTEN_KM <> "" Then
                Dim value = varMA_KM
                AddString(value, varTEN_KM, " - ")
                value = "Khoản mục: " & value
                _Row += 1
                XLWriteCellRange(_Sheet, _Row, _Row, _StartColumn, _EndRowTitle - 1, value, SubTitleStyle)
            End If
            If varMA_VV <> "" Or varTEN_VV <> "" Then
                Dim value = varMA_VV
                AddString(value, varTEN_VV, " - ")
                value = "Vụ việc: " & value
                _Row += 1
                XLWriteCellRange(_Sheet, _Row, _Row, _StartColumn, _EndRowTitle - 1, value, SubTitleStyle)
            End If
            If varMA_YTP <> "" Or varTEN_YTP <> "" Then
                Dim value = varMA_YTP
                AddString(value, varTEN_YTP, " - ")
                value = "Yếu tố : " & value
                _Row += 1
                XLWriteCellRange(_Sheet, _Row, _Row, _StartColumn, _EndRowTitle - 1, value, SubTitleStyle)
            End If
            If varMA_KHO <> "" Or varTEN_KHO <> "" Then
                Dim value = varMA_KHO
                AddString(value, varTEN_KHO, " - ")
                value = "Kho : " & value
                _Row += 1
                XLWriteCellRange(_Sheet, _Row, _Row, _StartColumn, _EndRowTitle - 1, value, SubTitleStyle)
            End If
            If varMA_NL <> "" Or varTEN_NL <> "" Then
                Dim value = varMA_NL
                AddString(value, varTEN_NL, " - ")
                value = "Nguồn lực : " & value
                _Row += 1
                XLWriteCellRange(_Sheet, _Row, _Row, _StartColumn, _EndRowTitle - 1, value, SubTitleStyle)
            End If
            '------------------------------------------------------
            If SummaryBalanceRows <= 0 Then
                ' In a single-line If, every colon-separated statement after Then is conditional,
                ' so a zero value adds no row at all. Opening values appear only when
                ' SummaryBalanceRows is not positive.
                If OpeningValue2 <> 0 Then _Row += 1 : _Sheet(_Row, _StartColumn).Value = "Đầu kỳ(NT):" : _Sheet(_Row, _StartColumn).Style = TitleStyle1 : _Sheet(_Row, _StartColumn + 1).Value = OpeningValue2 : _Sheet(_Row, _StartColumn + 1).Style = DateTimeStyle1
                If OpeningValue <> 0 Then _Row += 1 : _Sheet(_Row, _StartColumn).Value = "Đầu kỳ:" : _Sheet(_Row, _StartColumn).Style = TitleStyle1 : _Sheet(_Row, _StartColumn + 1).Value = OpeningValue : _Sheet(_Row, _StartColumn + 1).Style = DateTimeStyle1
            End If
            '-----------------------------------------------------
            If varSOLUONG_DK <> 0 Then
                _Row += 1
                _Sheet(_Row, _StartColumn).Value = "Số lượng đầu kỳ:" : _Sheet(_Row, _StartColumn).Style = TitleStyle1 : _Sheet(_Row, _StartColumn + 1).Value = varSOLUONG_DK : _Sheet(_Row, _StartColumn + 1).Style = DateTimeStyle1
            End If
            '-------------------------------------------------------
            _Row += 2
            _StartRow = _Row
            Dim _ColumnDictionary As New Dictionary(Of String, Object)
            ' Hidden columns are skipped. Each visible column gets DataIndex set to its position
            ' in the source table, or -1 if the table lacks it. Its caption goes in the header at
            ' VisibleIndex, and its pixel width is converted to twips.
            For Each _Column In ColumnInfo
                If Not _Column.Visible Then Continue For
                _Column.DataIndex = _DataViewSource.Table.Columns.IndexOf(_Column.Name)
                _Sheet(_Row, _Column.VisibleIndex).Value = _Column.Caption
                _Sheet(_Row, _Column.VisibleIndex).Style = CellTitleStyle
                ' Columns missing from the table get string styles. Otherwise the data type name
                ' decides: a name containing "Date" gets date styles, one containing "String" gets
                ' string styles, and anything else is treated as numeric.
                If _Column.DataIndex < 0 Then
                    ' Dictionary.Add throws on a repeated key. Two visible columns with the same
                    ' Name therefore end the export in the outer Catch.
                    _ColumnDictionary.Add(_Column.Name, StringCellStyle)
                    _ColumnDictionary.Add(_Column.Name & "Bold", StringCellStyleBold)
                Else
                    If (_DataViewSource.Table.Columns(_Column.DataIndex).DataType.Name.Contains("Date")) Then
                        _ColumnDictionary.Add(_Column.Name, DateTimeStringCellStyle)
                        _ColumnDictionary.Add(_Column.Name & "Bold", DateTimeStringCellStyleBold)
                    ElseIf (_DataViewSource.Table.Columns(_Column.DataIndex).DataType.Name.Contains("String")) Then
                        _ColumnDictionary.Add(_Column.Name, StringCellStyle)
                        _ColumnDictionary.Add(_Column.Name & "Bold", StringCellStyleBold)
                    Else
                        _ColumnDictionary.Add(_Column.Name, NumberCellStyle)
                        _ColumnDictionary.Add(_Column.Name & "Bold", NumberCellStyleBold)
                    End If
                End If
                _Sheet.Columns(_Column.VisibleIndex).Width = XLS.C1XLBook.PixelsToTwips(_Column.Width)
            Next

            ' Grouped output uses the GroupOnColumns property and needs the level, display and
            ' detail display column names all non-empty. The hierarchy ID column is not part of
            ' this check but is read on every grouped row.
            Dim _ShouldGroup = Not GroupOnColumns = "" And Not _HierachyLevelColumn = "" And Not _HierachyDisplayColumn = "" And Not _HierachyDetailDisplayColumn = ""

            ' _FindIndex becomes the column's Index when that is non-negative, otherwise its
            ' position in ColumnInfo. It stays -1 when no display column is named or found; then
            ' no cell matches, and the column is written like any other.
            Dim _FindIndex = -1
            If Not _HierachyDisplayColumn.IsEmpty Then
                For i = 0 To ColumnInfo.Count - 1
                    If ColumnInfo(i).Name = _HierachyDisplayColumn Then
                        _FindIndex = ColumnInfo(i).Index
                        If _FindIndex >= 0 Then
                            Exit For
                        Else
                            _FindIndex = i
                            Exit For
                        End If

                    End If
                Next
            End If
            For r As Integer = 0 To _DataViewSource.Count - 1
                ' The sheet row index is counted here, header rows included. When it reaches the
                ' limit the user is warned once and the remaining rows are dropped, but the file
                ' is still saved.
                If _Row >= _MaxRows Then
                    ThongBao("Quý khách lưu ý: Dữ liệu vượt quá giới hạn của Excel(File excel có thể thiếu dữ liệu)",
                             MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                    Exit For
                End If
                ' _Row is advanced before writing, so the first data row sits directly under the
                ' column header.
                _Row += 1
                ' In grouped mode _Col counts the visible columns seen so far in this row and
                ' serves as the target column. In ungrouped mode VisibleIndex is used instead.
                _Col = 0
                For Each _GridColumn In ColumnInfo
                    If _GridColumn.Visible Then
                        If _ShouldGroup Then
                            If _Col = _FindIndex Then
                                Dim _Space As String = ""
                                ' Indentation is four spaces per level, applied only above level
                                ' 1. For example, level 3 gives 12 spaces, while levels 0 and 1
                                ' get none.
                                If _DataViewSource(r)(_HierachyLevelColumn) > 1 Then _Space = New String(" "c, 4 * _DataViewSource(r)(_HierachyLevelColumn))
                                ' Rows with a positive hierarchy ID show the display column text;
                                ' other rows show the detail display column text in the same cell.
                                If GetValue(_DataViewSource(r)(_HierachyIDColumn), 0) > 0 Then
                                    _Sheet(_Row, _StartColumn + _FindIndex).Value = _Space & _DataViewSource(r)(_HierachyDisplayColumn).ToString
                                Else
                                    _Sheet(_Row, _StartColumn + _FindIndex).Value = _Space & _DataViewSource(r)(_HierachyDetailDisplayColumn).ToString
                                End If
                            Else
                                If _GridColumn.DataIndex < 0 Then
                                    _Sheet(_Row, _StartColumn + _GridColumn.VisibleIndex).Value = DBNull.Value
                                Else
                                    _Sheet(_Row, _StartColumn + _Col).Value = _DataViewSource(r)(_GridColumn.Name)
                                End If
                            End If
                            ' Every cell of a row whose hierarchy ID reads above 0 (with 0 as the
                            ' GetValue fallback) gets the bold style, marking group rows.
                            If GetValue(_DataViewSource(r)(_HierachyIDColumn), 0) > 0 Then
                                _Sheet(_Row, _StartColumn + _Col).Style = _ColumnDictionary(_GridColumn.Name & "Bold")
                            Else
                                _Sheet(_Row, _StartColumn + _Col).Style = _ColumnDictionary(_GridColumn.Name)
                            End If
                            _Col += 1
                        Else
                            If _GridColumn.DataIndex < 0 Then
                                _Sheet(_Row, _StartColumn + _GridColumn.VisibleIndex).Value = DBNull.Value
                            Else
                                _Sheet(_Row, _StartColumn + _GridColumn.VisibleIndex).Value = _DataViewSource(r)(_GridColumn.Name)
                            End If

                            ' Without grouping, bolding is driven by UserDataColumn, if one is
                            ' present: a non-zero value marks the whole row bold.
                            If m_HasUserDataColumn Then
                                If GetValue(_DataViewSource(r)(UserDataColumn), 0) <> 0 Then
                                    _Sheet(_Row, _StartColumn + _GridColumn.VisibleIndex).Style = _ColumnDictionary(_GridColumn.Name & "Bold")
                                Else
                                    _Sheet(_Row, _StartColumn + _GridColumn.VisibleIndex).Style = _ColumnDictionary(_GridColumn.Name)
                                End If
                            Else
                                _Sheet(_Row, _StartColumn + _GridColumn.VisibleIndex).Style = _ColumnDictionary(_GridColumn.Name)
                            End If
                        End If
                    End If
                Next
            Next
            '-----------------------------------------------------------------------------
            Dim _SiginatureWidth As Integer = 1
            ' Each signature block spans visible columns divided by signature count, rounded half
            ' away from zero, with a minimum of 1. For example, 7 columns and 3 signatures gives
            ' 2.33, rounded to 2, so the blocks cover columns 0-1, 2-3 and 4-5.
            If SignatureList.Count > 0 Then
                _SiginatureWidth = CInt(Round(CDec(_EndRowTitle / SignatureList.Count), 0, MidpointRounding.AwayFromZero))
                If _SiginatureWidth <= 0 Then _SiginatureWidth = 1
            End If
            ' The signature date goes two rows below the last written row. It is merged over the
            ' last _SiginatureWidth visible columns, so it lines up with the right edge of the
            ' table.
            If Not SignatureDate.IsEmpty Then
                _Row += 2
                XLWriteCellRange(_Sheet, _Row, _Row, _EndRowTitle - _SiginatureWidth, _EndRowTitle - 1, SignatureDate, SignatureDescriptionStyle)
            End If
            ' Captions go two rows further down, each with its description on the row below. Any
            ' default value goes six rows under the caption, leaving room for a handwritten
            ' signature.
            If SignatureList.Count > 0 Then
                _Row += 2
                Dim _SignatureIndex As Integer = _StartColumn
                For Each item In SignatureList
                    XLWriteCellRange(_Sheet, _Row, _Row, _SignatureIndex, _SignatureIndex + _SiginatureWidth - 1, item.Caption, SignatureStyle)
                    If Not item.Description.IsEmpty Then
                        XLWriteCellRange(_Sheet, _Row + 1, _Row + 1, _SignatureIndex, _SignatureIndex + _SiginatureWidth - 1, item.Description, SignatureDescriptionStyle)
                    End If
                    If Not DataHelper.IsEmpty(item.DefaultValue) Then

                        ' A default value of "UserFullName", in any letter case, is replaced with
                        ' the session user's full name. The replacement is stored back into the
                        ' list item, so later exports see the name rather than the token.
                        If String.Equals(CType(item.DefaultValue, String), "UserFullName", StringComparison.OrdinalIgnoreCase) Then item.DefaultValue = SessionHelper.UserFullName
                        XLWriteCellRange(_Sheet, _Row + 6, _Row + 6, _SignatureIndex, _SignatureIndex + _SiginatureWidth - 1, item.DefaultValue, SignatureDefaultValueStyle)
                    End If
                    _SignatureIndex += _SiginatureWidth
                Next
            End If
            ' Freezing _StartRow + 1 rows keeps the header block and column header fixed while
            ' scrolling through the data.
            _Sheet.Rows.Frozen = _StartRow + 1
            '---------------------------------------------------------------------------------------------------------
            If File.Exists(_TempFileName) Then File.Delete(_TempFileName)
            If _Extension = ".xls" Then
                _Book.Save(_TempFileName)
            Else
                _Book.Save(_TempFileName, FileFormat.OpenXml)
            End If
            ' The move overwrites an existing target. If the target is open in another program,
            ' the failure lands in the Catch below.
            My.Computer.FileSystem.MoveFile(_TempFileName, _FileName, True)
            ' Answering Yes opens the saved file with the program the system associates with its
            ' extension.
            If ThongBao("Dữ liệu đã được lưu ra file: " & _FileName & vbCrLf & _
                         "Quý vị có mở file này không?",
                        MessageBoxButtons.YesNo, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = DialogResult.Yes Then _
                System.Diagnostics.Process.Start(_FileName)
        Catch ex As Exception
            ' Any exception raised while building, saving or moving is shown with the file name
            ' and exception text, then logged under this method's name.
            ThongBao("Chương trình không có quyền truy cập file hoặc file đang mở: " & vbCrLf & _FileName _
                     & vbCrLf & vbCrLf & ex.Message,
                     MessageBoxButtons.OK, MessageBoxIcon.Error, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Prints the report definition after loading its data source. A missing source is reported
    ''' through Errors instead of printing.
    ''' </summary>
    Public Overloads Sub Print()
        Try
            Cursor.Current = Cursors.WaitCursor
            ' LoadReportSource is passed to WaitWindow.Show as a delegate, and the report
            ' definition is loaded only when Loaded is still false.
            WaitWindow.Show(AddressOf LoadReportSource)
            If Not Loaded Then LoadReportDefinition()
            ' The early Return still runs the Finally block, so the cursor is reset even on this
            ' path.
            If ReportSourceSet Is Nothing Then
                Cursor.Current = Cursors.Default
                Me.Errors.Add("Nguồn dữ liệu không xác định!")
                ThongBao(String.Format("Xin Quý vị lưu ý:{0}{1}{0}{0}Liên hệ hỗ trợ tại: {2}", vbCrLf, _
                                           String.Join(vbCrLf & " - ", Errors.ToArray), App.WebSite),
                         MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                Return
            End If
            ' Render is called before Print and only when the definition is loaded. If loading
            ' left Loaded false, nothing is printed and no message is shown.
            If Loaded Then Report.Render() : Report.Print()
        Catch ex As Exception
            ' Unlike the export, exceptions here are shown as an information message and are not
            ' logged.
            ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
#End Region

End Class
