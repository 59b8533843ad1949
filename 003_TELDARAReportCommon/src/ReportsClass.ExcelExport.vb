' Exports the rows of a DataView to an Excel workbook built with the C1Excel library, then offers
' to open the saved file. The single method runs in a fixed order: it checks its inputs, picks the
' output path, builds the cell styles and writes the report heading. Next come optional balance
' rows, the column headers with optional group headers, one sheet row per view row, an optional
' totals row and signature blocks, and finally it saves. It reads and changes state held elsewhere
' in the partial class, such as ColumnInfo, Errors, the group and total settings and the signature
' list. It writes each visible column's DataIndex back into ColumnInfo, and the detail and total
' loops depend on that value.
Imports System.ComponentModel
Imports C1.Win.FlexReport
Imports TELDARA.Extensions
Partial Public Class ReportsClass
    Inherits TELDARA.CoreLib.ReportInfo

#Region "*********SaveExcel**********"
    ''' <summary>
    ''' Writes _DataViewSource to _FileName, or to a path chosen in a save dialog when _FileName is
    ''' empty. The column, group and total strings replace the instance settings only when they are
    ''' non-empty. The three hierarchy display arguments switch on tree-style output only when all
    ''' three are non-empty. Problems are reported through Dialogs.ThongBao, and exceptions raised
    ''' inside the Try are caught and logged rather than passed to the caller.
    ''' </summary>
    Public Sub SaveExcel(ByVal _FileName As String, ByVal _DataViewSource As DataView,
                         Optional ByVal _ColumnInfo As String = "",
                         Optional ByVal _GroupOn As String = "",
                         Optional ByVal _TotalOn As String = "",
                         Optional ByVal _HierachyIDColumn As String = "",
                         Optional ByVal _HierachyLevelColumn As String = "",
                         Optional ByVal _HierachyDisplayColumn As String = "",
                         Optional ByVal _HierachyDetailDisplayColumn As String = "")
        ' A missing view is reported by joining every entry in Errors, each on its own line after
        ' a dash, and the method returns without creating a file.
        If _DataViewSource Is Nothing Then
            Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Errors.Add("Không xác định nguồn dữ liệu!")
            Dialogs.ThongBao($"Xin Quý vị lưu ý:{vbCrLf}{String.Join(vbCrLf & " - ", Errors.ToArray)}{vbCrLf}{vbCrLf}Liên hệ hỗ trợ tại: {TELDARA.CoreLib.App.WebSite}", MessageBoxButtons.OK, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Button1)
            Exit Sub
        End If
        ' Clears the list so that the messages shown from this point on come from this call.
        Errors.Clear()
        ' This checks the column list the instance already holds, unless a _ColumnInfo string is
        ' passed. The _ColumnInfo string is applied only after the styles are built.
        If ColumnInfo.Count <= 0 AndAlso TELDARA.Extensions.DataHelper.IsEmpty(_ColumnInfo) Then
            Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Errors.Add("Không xác định cột dữ liệu cần in!")
            Dialogs.ThongBao($"Xin Quý vị lưu ý:{vbCrLf}{String.Join(vbCrLf & " - ", Errors.ToArray)}{vbCrLf}{vbCrLf}Liên hệ hỗ trợ tại: {TELDARA.CoreLib.App.WebSite}", MessageBoxButtons.OK, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Button1)
            Exit Sub
        End If
        Dim varFileOut As String = ""
        ' This default is replaced at the GetExtension step by the real extension of the chosen
        ' path, which then sets both the row limit and the save format.
        Dim varExtendExcel As String = ".xlsx"
        ' With no file name given, the user picks one. Cancelling the dialog leaves the method
        ' silently, with no message and no file.
        If TELDARA.Extensions.DataHelper.IsEmpty(_FileName) Then
            Using fDlgSave As New SaveFileDialog()
                ' The two filter entries let the user choose the older .xls format. That choice
                ' reaches maxRow and the Save call only through the file extension.
                fDlgSave.Filter = "Excel file(*.xlsx)|*.xlsx|Excel 97-2003(*.xls)|*.xls"
                ' The dialog suggests Me.Name as the file name, and the same name is used for the
                ' sheet.
                fDlgSave.FileName = Me.Name
                If fDlgSave.ShowDialog <> DialogResult.OK Then Exit Sub
                varFileOut = fDlgSave.FileName
            End Using
        Else
            varFileOut = _FileName
        End If
        ' GetExtension keeps the dot, and the comparisons below are case-sensitive. For example,
        ' "Report.XLSX" gives ".XLSX", which matches neither ".xlsx" nor ".xls", so it gets the
        ' 65535 row limit but is saved as OpenXml. A path with no extension gives "" and is
        ' treated the same way.
        varExtendExcel = System.IO.Path.GetExtension(varFileOut)
        Dim varTempFile As String = System.IO.Path.GetDirectoryName(varFileOut) & "\_" & System.IO.Path.GetFileName(varFileOut)
        ' Shows the collected messages and stops if any were added after the clear.
        If Errors.Count <> 0 Then
            Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Dialogs.ThongBao($"Xin Quý vị lưu ý:{vbCrLf}{String.Join(vbCrLf & " - ", Errors.ToArray)}{vbCrLf}{vbCrLf}Liên hệ hỗ trợ tại: {TELDARA.CoreLib.App.WebSite}", MessageBoxButtons.OK, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Button1)
            Exit Sub
        End If
        ' The wait cursor stays up during the build and is reset in the Finally block on every
        ' exit from the Try.
        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Dim varSheetName As String = Me.Name
            ' Excel sheet names are limited to 31 characters, and this keeps at most 30. For
            ' example, a 40-character name keeps its first 30 characters.
            If varSheetName.Length > 30 Then varSheetName = varSheetName.Substring(0, 30)
            Dim varBook As New C1.C1Excel.C1XLBook
            varBook.Clear()
            ' The template is looked up as an embedded resource named "<assembly
            ' name>.NewBook.xltx" in the assembly that called SaveExcel. When no such resource
            ' exists the stream is Nothing and the empty book is used as it is.
            Dim varNewBook As String = Reflection.Assembly.GetCallingAssembly().GetName().Name & ".NewBook.xltx"
            Using trip As System.IO.Stream = System.Reflection.Assembly.GetCallingAssembly().GetManifestResourceStream(varNewBook)
                If trip IsNot Nothing Then varBook.Load(trip, C1.C1Excel.FileFormat.OpenXml)
            End Using
            ' Any sheets that came from the template are removed, so the workbook ends up with
            ' exactly one sheet named varSheetName.
            varBook.Sheets.Clear()
            Dim varSheet As C1.C1Excel.XLSheet = varBook.Sheets.Add(varSheetName)
            Dim maxRow As Integer = 0
            ' These are the last zero-based row indexes of the two formats: 1,048,576 rows for
            ' .xlsx and 65,536 rows for .xls. The detail loop checks its row counter against them.
            If varExtendExcel = ".xlsx" Then
                maxRow = 1048575
            Else
                maxRow = 65535
            End If
            ' Every style is created against varBook so that it belongs to that workbook. Detail
            ' styles come in normal and bold pairs, and dicCellStyles later picks one of each pair
            ' per column.
            Dim varXLStyle_TEN_BC_Normal As New C1.C1Excel.XLStyle(varBook)
            varXLStyle_TEN_BC_Normal.Format = System.String.Empty
            varXLStyle_TEN_BC_Normal.Font = TELDARA.CoreLib.App.FontNormal.Clone
            Dim varXLStyle_Normal As New C1.C1Excel.XLStyle(varBook)
            varXLStyle_Normal.Format = TELDARA.CoreLib.App.NumericFormat
            varXLStyle_TEN_BC_Normal.Font = TELDARA.CoreLib.App.FontNormal.Clone
            Dim varXLStyle_DIA_CHI_Italic As New C1.C1Excel.XLStyle(varBook)
            varXLStyle_DIA_CHI_Italic.Format = System.String.Empty
            varXLStyle_DIA_CHI_Italic.Font = New System.Drawing.Font(TELDARA.CoreLib.App.FontNormal, System.Drawing.FontStyle.Italic)
            varXLStyle_DIA_CHI_Italic.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Left
            varXLStyle_DIA_CHI_Italic.AlignVert = C1.C1Excel.XLAlignVertEnum.Center
            Dim varXLStyle_Title_Bold As New C1.C1Excel.XLStyle(varBook)
            varXLStyle_Title_Bold.Format = System.String.Empty
            varXLStyle_Title_Bold.Font = New System.Drawing.Font(TELDARA.CoreLib.App.FontHeading1, System.Drawing.FontStyle.Bold)
            varXLStyle_Title_Bold.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Center
            varXLStyle_Title_Bold.AlignVert = C1.C1Excel.XLAlignVertEnum.Center
            Dim varXLStyle_SubTitle_Normal As New C1.C1Excel.XLStyle(varBook)
            varXLStyle_SubTitle_Normal.Format = System.String.Empty
            varXLStyle_SubTitle_Normal.Font = TELDARA.CoreLib.App.FontNormal.Clone
            varXLStyle_SubTitle_Normal.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Center
            varXLStyle_SubTitle_Normal.AlignVert = C1.C1Excel.XLAlignVertEnum.Center
            ' Column header style: thin borders on all four sides, a silver fill, a bold heading
            ' font, and text centred both ways.
            Dim varXLStyle_Header As New C1.C1Excel.XLStyle(varBook)
            varXLStyle_Header.Format = System.String.Empty
            varXLStyle_Header.BorderTop = C1.C1Excel.XLLineStyleEnum.Thin
            varXLStyle_Header.BorderLeft = C1.C1Excel.XLLineStyleEnum.Thin
            varXLStyle_Header.BorderRight = C1.C1Excel.XLLineStyleEnum.Thin
            varXLStyle_Header.BorderBottom = C1.C1Excel.XLLineStyleEnum.Thin
            varXLStyle_Header.BackColor = System.Drawing.Color.Silver
            varXLStyle_Header.Font = New System.Drawing.Font(TELDARA.CoreLib.App.FontHeading4, System.Drawing.FontStyle.Bold)
            varXLStyle_Header.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Center
            varXLStyle_Header.AlignVert = C1.C1Excel.XLAlignVertEnum.Center
            ' Detail text cells get left, right and bottom borders but no top border, so each
            ' row's bottom border closes the row above. Text wraps and is aligned to the top left.
            Dim varXLStyle_Detail_Normal As New C1.C1Excel.XLStyle(varBook)
            varXLStyle_Detail_Normal.Font = TELDARA.CoreLib.App.FontNormal.Clone
            varXLStyle_Detail_Normal.Format = System.String.Empty
            varXLStyle_Detail_Normal.BorderLeft = C1.C1Excel.XLLineStyleEnum.Thin
            varXLStyle_Detail_Normal.BorderRight = C1.C1Excel.XLLineStyleEnum.Thin
            varXLStyle_Detail_Normal.BorderBottom = C1.C1Excel.XLLineStyleEnum.Thin
            varXLStyle_Detail_Normal.WordWrap = True
            varXLStyle_Detail_Normal.AlignVert = C1.C1Excel.XLAlignVertEnum.Top
            varXLStyle_Detail_Normal.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Left
            ' Numeric detail cells use App.NumericFormat and are right aligned. The bold twin
            ' further down differs only in its font.
            Dim varXLStyle_Normal_Numeric As New C1.C1Excel.XLStyle(varBook)
            varXLStyle_Normal_Numeric.Font = TELDARA.CoreLib.App.FontNormal.Clone
            varXLStyle_Normal_Numeric.Format = TELDARA.CoreLib.App.NumericFormat
            varXLStyle_Normal_Numeric.BorderLeft = C1.C1Excel.XLLineStyleEnum.Thin
            varXLStyle_Normal_Numeric.BorderRight = C1.C1Excel.XLLineStyleEnum.Thin
            varXLStyle_Normal_Numeric.BorderBottom = C1.C1Excel.XLLineStyleEnum.Thin
            varXLStyle_Normal_Numeric.AlignVert = C1.C1Excel.XLAlignVertEnum.Top
            varXLStyle_Normal_Numeric.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Right
            ' Date cells take their number format from the short date pattern of App.CultureInfo,
            ' so the sheet shows dates in the application's culture.
            Dim varXLStyle_Normal_Date As New C1.C1Excel.XLStyle(varBook)
            varXLStyle_Normal_Date.Font = TELDARA.CoreLib.App.FontNormal.Clone
            varXLStyle_Normal_Date.Format = TELDARA.CoreLib.App.CultureInfo.DateTimeFormat.ShortDatePattern
            varXLStyle_Normal_Date.BorderLeft = C1.C1Excel.XLLineStyleEnum.Thin
            varXLStyle_Normal_Date.BorderRight = C1.C1Excel.XLLineStyleEnum.Thin
            varXLStyle_Normal_Date.BorderBottom = C1.C1Excel.XLLineStyleEnum.Thin
            varXLStyle_Normal_Date.AlignVert = C1.C1Excel.XLAlignVertEnum.Top
            varXLStyle_Normal_Date.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Justify
            Dim varXLStyle_Detail_Bold As New C1.C1Excel.XLStyle(varBook)
            varXLStyle_Detail_Bold.Font = New System.Drawing.Font(TELDARA.CoreLib.App.FontNormal, System.Drawing.FontStyle.Bold)
            varXLStyle_Detail_Bold.Format = System.String.Empty
            varXLStyle_Detail_Bold.BorderLeft = C1.C1Excel.XLLineStyleEnum.Thin
            varXLStyle_Detail_Bold.BorderRight = C1.C1Excel.XLLineStyleEnum.Thin
            varXLStyle_Detail_Bold.BorderBottom = C1.C1Excel.XLLineStyleEnum.Thin
            varXLStyle_Detail_Bold.WordWrap = True
            varXLStyle_Detail_Bold.AlignVert = C1.C1Excel.XLAlignVertEnum.Top
            varXLStyle_Detail_Bold.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Left
            Dim varXLStyle_Normal_Numeric_Bold As New C1.C1Excel.XLStyle(varBook)
            varXLStyle_Normal_Numeric_Bold.Format = TELDARA.CoreLib.App.NumericFormat
            varXLStyle_Normal_Numeric_Bold.BorderLeft = C1.C1Excel.XLLineStyleEnum.Thin
            varXLStyle_Normal_Numeric_Bold.BorderRight = C1.C1Excel.XLLineStyleEnum.Thin
            varXLStyle_Normal_Numeric_Bold.BorderBottom = C1.C1Excel.XLLineStyleEnum.Thin
            varXLStyle_Normal_Numeric_Bold.Font = New System.Drawing.Font(TELDARA.CoreLib.App.FontNormal, System.Drawing.FontStyle.Bold)
            varXLStyle_Normal_Numeric_Bold.AlignVert = C1.C1Excel.XLAlignVertEnum.Top
            varXLStyle_Normal_Numeric_Bold.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Right
            Dim varXLStyle_Normal_Date_Bold As New C1.C1Excel.XLStyle(varBook)
            varXLStyle_Normal_Date_Bold.Font = New System.Drawing.Font(TELDARA.CoreLib.App.FontNormal, System.Drawing.FontStyle.Bold)
            varXLStyle_Normal_Date_Bold.Format = TELDARA.CoreLib.App.CultureInfo.DateTimeFormat.ShortDatePattern
            varXLStyle_Normal_Date_Bold.BorderLeft = C1.C1Excel.XLLineStyleEnum.Thin
            varXLStyle_Normal_Date_Bold.BorderRight = C1.C1Excel.XLLineStyleEnum.Thin
            varXLStyle_Normal_Date_Bold.BorderBottom = C1.C1Excel.XLLineStyleEnum.Thin
            varXLStyle_Normal_Date_Bold.AlignVert = C1.C1Excel.XLAlignVertEnum.Top
            varXLStyle_Normal_Date_Bold.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Justify
            ' Style for the signature captions: a bold font, centred.
            Dim varXLStyle_Footer_NoBold As New C1.C1Excel.XLStyle(varBook)
            varXLStyle_Footer_NoBold.Format = System.String.Empty
            varXLStyle_Footer_NoBold.Font = New System.Drawing.Font(TELDARA.CoreLib.App.FontNormal, System.Drawing.FontStyle.Bold)
            varXLStyle_Footer_NoBold.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Center
            ' Italic centred style, used for the signature date and for each signature's
            ' description line.
            Dim varXLStyle_Signature_NoBold As New C1.C1Excel.XLStyle(varBook)
            varXLStyle_Signature_NoBold.Format = System.String.Empty
            varXLStyle_Signature_NoBold.Font = New System.Drawing.Font(TELDARA.CoreLib.App.FontNormal, System.Drawing.FontStyle.Italic)
            varXLStyle_Signature_NoBold.AlignVert = C1.C1Excel.XLAlignVertEnum.Center
            varXLStyle_Signature_NoBold.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Center
            Dim varXLStyle_Signature_Bold As New C1.C1Excel.XLStyle(varBook)
            varXLStyle_Signature_Bold.Format = System.String.Empty
            varXLStyle_Signature_Bold.Font = New System.Drawing.Font(TELDARA.CoreLib.App.FontNormal, System.Drawing.FontStyle.Bold)
            varXLStyle_Signature_Bold.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Center
            Dim varXLStyle_Footer_Bold As New C1.C1Excel.XLStyle(varBook)
            varXLStyle_Footer_Bold.Font = New System.Drawing.Font(TELDARA.CoreLib.App.FontNormal, System.Drawing.FontStyle.Bold)
            varXLStyle_Footer_Bold.Format = System.String.Empty
            varXLStyle_Footer_Bold.AlignVert = C1.C1Excel.XLAlignVertEnum.Center
            varXLStyle_Footer_Bold.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Right
            ' Bold numeric style with no borders, used for the balance and quantity values above
            ' the table.
            Dim varXLStyle_Footer_Bold_Numeric As New C1.C1Excel.XLStyle(varBook)
            varXLStyle_Footer_Bold_Numeric.Font = New System.Drawing.Font(TELDARA.CoreLib.App.FontNormal, System.Drawing.FontStyle.Bold)
            varXLStyle_Footer_Bold_Numeric.Format = TELDARA.CoreLib.App.NumericFormat
            varXLStyle_Footer_Bold_Numeric.AlignVert = C1.C1Excel.XLAlignVertEnum.Center
            varXLStyle_Footer_Bold_Numeric.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Right
            ' Bold, centred and bordered on three sides, this style is used for the "Tổng cộng"
            ' label cell of the totals row.
            Dim varXLStyle_Footer_Bold_empty As New C1.C1Excel.XLStyle(varBook)
            varXLStyle_Footer_Bold_empty.Font = New System.Drawing.Font(TELDARA.CoreLib.App.FontNormal, System.Drawing.FontStyle.Bold)
            varXLStyle_Footer_Bold_empty.Format = System.String.Empty
            varXLStyle_Footer_Bold_empty.BorderLeft = C1.C1Excel.XLLineStyleEnum.Thin
            varXLStyle_Footer_Bold_empty.BorderRight = C1.C1Excel.XLLineStyleEnum.Thin
            varXLStyle_Footer_Bold_empty.BorderBottom = C1.C1Excel.XLLineStyleEnum.Thin
            varXLStyle_Footer_Bold_empty.WordWrap = True
            varXLStyle_Footer_Bold_empty.AlignVert = C1.C1Excel.XLAlignVertEnum.Top
            varXLStyle_Footer_Bold_empty.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Center
            ' These assignments run after all styles exist. They change the instance itself, so
            ' the new column, group and total settings remain after this call returns.
            If TELDARA.Extensions.DataHelper.IsEmpty(_ColumnInfo) = False Then Me.ColumnInfoString = _ColumnInfo
            If TELDARA.Extensions.DataHelper.IsEmpty(_GroupOn) = False Then Me.GroupOnColumns = _GroupOn
            If TELDARA.Extensions.DataHelper.IsEmpty(_TotalOn) = False Then Me.TotalOnColumns = _TotalOn
            ' The layout starts at row 0, column 0. rowHeader is the running sheet row for
            ' everything below, including the detail rows.
            Dim varRecRowTable As Integer = 0
            Dim varRecRowCol As Integer = 0
            Dim rowHeader As Integer = varRecRowTable
            Dim colHeader As Integer = varRecRowCol
            ' colTotal counts only the visible columns and sets the width of the heading rows. For
            ' example, 8 columns with 2 hidden give colTotal 6, so the heading spans columns 0 to
            ' 5.
            Dim colTotal As Integer = varRecRowCol + Me.ColumnInfo.Count
            Dim recRowEnd As Integer = varRecRowTable + _DataViewSource.Count
            'Đếm số cột bỏ ẩn
            For Each col In Me.ColumnInfo
                If col.Visible = False Then
                    colTotal -= 1
                End If
            Next
            ' Writes the unit name row, then the address row. The address step adds 2, which
            ' leaves one blank row above the title.
            xlWriteCellRange(varSheet, rowHeader, rowHeader, colHeader, colTotal - 1,
                             TELDARA.CoreLib.SessionHelper.TEN_DV, varXLStyle_TEN_BC_Normal) : rowHeader += 1
            xlWriteCellRange(varSheet, rowHeader, rowHeader, colHeader, colTotal - 1,
                             TELDARA.CoreLib.SessionHelper.DIA_CHI_DV, varXLStyle_DIA_CHI_Italic) : rowHeader += 2
            ' The title is passed across columns colHeader to colTotal - 1 of a single row, as the
            ' other heading rows are.
            xlWriteCellRange(varSheet, rowHeader, rowHeader, colHeader, colTotal - 1,
                             Me.Title,
                             varXLStyle_Title_Bold)
            ' When varSubTitle is empty, varSubTitleNgayThang gets its own row and the following
            ' row receives the empty varSubTitle. When varSubTitle is set, only that one row is
            ' written.
            If String.IsNullOrEmpty(varSubTitle) Then
                rowHeader += 1
                xlWriteCellRange(varSheet, rowHeader, rowHeader, colHeader, colTotal - 1,
                                varSubTitleNgayThang,
                                varXLStyle_SubTitle_Normal)
            End If
            rowHeader += 1
            xlWriteCellRange(varSheet, rowHeader, rowHeader, colHeader, colTotal - 1,
                             varSubTitle, varXLStyle_SubTitle_Normal)
            ' The balance block appears only when an opening value exists and the summary is not
            ' shown inside the detail rows. Each row places its value in the last two visible
            ' columns and its label in the two columns to their left.
            If Me.HasOpeningValue And Me.ShowSummaryInDetail = False Then
                'Hiện số dư 
                rowHeader += 1
                ' Example with colTotal 10: the value spans columns 8 and 9. With ShowNT the
                ' second value goes in column 7 and the label in columns 5 and 6. Without ShowNT
                ' the label covers columns 6 and 7.
                colHeader = colTotal - 2
                ' Only the magnitude is written, so the sign is dropped. For example, an
                ' OpeningValue of -1500 appears as 1500.
                xlWriteCellRange(varSheet, rowHeader, rowHeader, colHeader, colHeader + 1,
                                 IIf(Me.OpeningValue < 0, Math.Abs(Me.OpeningValue), Me.OpeningValue), varXLStyle_Footer_Bold_Numeric)
                If Me.ShowNT Then
                    colHeader -= 1
                    varSheet(rowHeader, colHeader).Value = Me.OpeningValue2
                    xlWriteCellRange(varSheet, rowHeader, rowHeader, colHeader, colHeader,
                                     IIf(Me.OpeningValue2 < 0, Math.Abs(Me.OpeningValue2), Me.OpeningValue2), varXLStyle_Footer_Bold_Numeric)
                End If
                colHeader -= 2
                xlWriteCellRange(varSheet, rowHeader, rowHeader, colHeader, colHeader + 1,
                                 Me.OpeningValue0Description, varXLStyle_Footer_Bold)
                'PS RECPAY
                If Not (TELDARA.Extensions.DataHelper.IsEmpty(Me.LeftColumn) Or TELDARA.Extensions.DataHelper.IsEmpty(Me.RightColumn)) Then
                    'Tính cột Giá trị
                    rowHeader += 1
                    ' The two movement rows are written only when both LeftColumn and RightColumn
                    ' are set. They use the same layout as the opening row: varPS_NO with
                    ' LeftColumnDescription first, then varPS_CO with RightColumnDescription.
                    colHeader = colTotal - 2
                    xlWriteCellRange(varSheet, rowHeader, rowHeader, colHeader, colHeader + 1,
                                     varPS_NO, varXLStyle_Footer_Bold_Numeric)
                    If Me.ShowNT Then
                        colHeader -= 1
                        xlWriteCellRange(varSheet, rowHeader, rowHeader, colHeader, colHeader, varPS_NO_NT, varXLStyle_Footer_Bold_Numeric)
                    End If
                    colHeader -= 2
                    xlWriteCellRange(varSheet, rowHeader, rowHeader, colHeader, colHeader + 1,
                                     Me.LeftColumnDescription, varXLStyle_Footer_Bold)
                    ' Second movement row, laid out like the first, with the optional ShowNT value
                    ' one column further left.
                    rowHeader += 1
                    colHeader = colTotal - 2
                    varSheet(rowHeader, colHeader).Value = varPS_CO
                    xlWriteCellRange(varSheet, rowHeader, rowHeader, colHeader, colHeader + 1,
                                     varPS_CO, varXLStyle_Footer_Bold_Numeric)
                    If Me.ShowNT Then
                        colHeader -= 1
                        xlWriteCellRange(varSheet, rowHeader, rowHeader, colHeader, colHeader, varPS_CO_NT, varXLStyle_Footer_Bold_Numeric)
                    End If
                    colHeader -= 2
                    xlWriteCellRange(varSheet, rowHeader, rowHeader, colHeader, colHeader + 1,
                                     Me.RightColumnDescription, varXLStyle_Footer_Bold)
                End If
                'PS RECPAY
                rowHeader += 1
                ' The closing balance row closes the block, written as a magnitude like the
                ' opening value, with the same column layout.
                colHeader = colTotal - 2
                xlWriteCellRange(varSheet, rowHeader, rowHeader, colHeader, colHeader + 1,
                                 IIf(Me.ClosingValue < 0, Math.Abs(Me.ClosingValue), Me.ClosingValue), varXLStyle_Footer_Bold_Numeric)
                If Me.ShowNT Then
                    colHeader -= 1
                    xlWriteCellRange(varSheet, rowHeader, rowHeader, colHeader, colHeader,
                                     IIf(Me.ClosingValue2 < 0, Math.Abs(Me.ClosingValue2), Me.ClosingValue2), varXLStyle_Footer_Bold_Numeric)
                End If
                colHeader -= 2
                xlWriteCellRange(varSheet, rowHeader, rowHeader, colHeader, colHeader + 1,
                                 Me.ClosingValue0Description, varXLStyle_Footer_Bold)
            End If
            ' The opening quantity row does not depend on the balance block. It has no ShowNT
            ' column, so the value spans colTotal - 2 to colTotal - 1 and the label spans colTotal
            ' - 4 to colTotal - 3.
            If varSOLUONG_DK <> 0 Then
                'SL ĐẦU KỲ
                rowHeader += 1
                colHeader = colTotal - 2
                xlWriteCellRange(varSheet, rowHeader, rowHeader, colHeader, colHeader + 1,
                                 varSOLUONG_DK, varXLStyle_Footer_Bold_Numeric)
                colHeader -= 2
                xlWriteCellRange(varSheet, rowHeader, rowHeader, colHeader, colHeader + 1,
                                 Me.OpeningValue0Description, varXLStyle_Footer_Bold)
            End If
            ' Columns are written from the left edge again, and rowHeader moves to the first
            ' column header row.
            colHeader = varRecRowCol
            rowHeader += 1
            Dim hasGroupHeader As Boolean = False
            ' Maps each group to a DataField that holds the summed widths of its visible member
            ' columns. The field's ExtData maps each member's name to its visible index. For
            ' example, Debit at index 4 and Credit at index 5, both in group "Amount", give one
            ' entry holding {Debit: 4, Credit: 5}.
            Dim dicListGroup As New Dictionary(Of String, Object) 'Nhóm cột
            For Each ic In ColumnInfo
                If ic.Visible AndAlso String.IsNullOrEmpty(ic.HeaderGroup) = False Then
                    hasGroupHeader = True
                    ' The key is the slug of the group text, while Caption keeps the HeaderGroup
                    ' text of the first member column seen.
                    Dim group As String = ic.HeaderGroup.ToSlugString("_")
                    If dicListGroup.ContainsKey(group) = False Then
                        Dim dfGroup As New CoreLib.DataField With {.Name = group, .Caption = ic.HeaderGroup, .Width = ic.Width, .WidthInTwips = ic.WidthInTwips}
                        dfGroup.ExtData(ic.Name) = ic.VisibleIndex
                        dicListGroup.Add(dfGroup.Name, dfGroup)
                    Else
                        dicListGroup(group).Width += ic.Width
                        dicListGroup(group).WidthInTwips += ic.WidthInTwips
                        dicListGroup(group).ExtData(ic.Name) = ic.VisibleIndex
                    End If
                End If
            Next
            ' Holds two entries per visible column, keyed by the name and by the name plus "Bold".
            ' Two visible columns with the same name would make Add throw, and the Catch below
            ' would report it.
            Dim dicCellStyles As New Dictionary(Of String, Object)
            For Each ic In Me.ColumnInfo
                If ic.Visible Then
                    ' With any group present, the header takes two rows. Ungrouped columns repeat
                    ' their caption in both rows and are merged vertically. Grouped columns show
                    ' the group text on top and their own caption below.
                    If hasGroupHeader Then
                        If String.IsNullOrEmpty(ic.HeaderGroup) Then
                            Dim rng As New C1.C1Excel.XLCellRange(rowHeader, rowHeader + 1, ic.VisibleIndex, ic.VisibleIndex)
                            varSheet(rowHeader, ic.VisibleIndex).Value = ic.Caption
                            varSheet(rowHeader, ic.VisibleIndex).Style = varXLStyle_Header
                            varSheet(rowHeader + 1, ic.VisibleIndex).Value = ic.Caption
                            varSheet(rowHeader + 1, ic.VisibleIndex).Style = varXLStyle_Header
                            varSheet.MergedCells.Add(rng)
                        Else
                            varSheet(rowHeader, ic.VisibleIndex).Value = ic.HeaderGroup
                            varSheet(rowHeader, ic.VisibleIndex).Style = varXLStyle_Header
                            varSheet(rowHeader + 1, ic.VisibleIndex).Value = ic.Caption
                            varSheet(rowHeader + 1, ic.VisibleIndex).Style = varXLStyle_Header
                        End If
                    Else
                        varSheet(rowHeader, ic.VisibleIndex).Value = ic.Caption
                        varSheet(rowHeader, ic.VisibleIndex).Style = varXLStyle_Header
                    End If
                    ' DataIndex is -1 when the view's table has no column of that name. The detail
                    ' and total loops use it to decide whether to read a value from the row.
                    ic.DataIndex = _DataViewSource.Table.Columns.IndexOf(ic.Name)
                    ' Styles are chosen in this order: no data column gives text; a format
                    ' starting "#,#" or a numeric DataType gives numeric; a datetime DataType
                    ' gives date; then the table column's .NET type name decides between Date and
                    ' String. Anything else, such as a Boolean column, falls through to the
                    ' numeric style.
                    If ic.DataIndex < 0 Then
                        dicCellStyles.Add(ic.Name, varXLStyle_Detail_Normal)
                        dicCellStyles.Add(ic.Name & "Bold", varXLStyle_Detail_Bold)
                    ElseIf ic.Format.StartsWith("#,#") OrElse TELDARA.Extensions.DataHelper.IsNumericType(ic.DataType) Then
                        dicCellStyles.Add(ic.Name, varXLStyle_Normal_Numeric)
                        dicCellStyles.Add(ic.Name & "Bold", varXLStyle_Normal_Numeric_Bold)
                    ElseIf TELDARA.Extensions.DataHelper.IsDatetimeType(ic.DataType) Then
                        dicCellStyles.Add(ic.Name, varXLStyle_Normal_Date)
                        dicCellStyles.Add(ic.Name & "Bold", varXLStyle_Normal_Date_Bold)
                    ElseIf _DataViewSource.Table.Columns(ic.DataIndex).DataType.Name.Contains("Date") Then
                        dicCellStyles.Add(ic.Name, varXLStyle_Normal_Date)
                        dicCellStyles.Add(ic.Name & "Bold", varXLStyle_Normal_Date_Bold)
                    ElseIf _DataViewSource.Table.Columns(ic.DataIndex).DataType.Name.Contains("String") Then
                        dicCellStyles.Add(ic.Name, varXLStyle_Detail_Normal)
                        dicCellStyles.Add(ic.Name & "Bold", varXLStyle_Detail_Bold)
                    Else
                        dicCellStyles.Add(ic.Name, varXLStyle_Normal_Numeric)
                        dicCellStyles.Add(ic.Name & "Bold", varXLStyle_Normal_Numeric_Bold)
                    End If
                    ' ic.Width is taken as pixels, scaled by ScaleFactor and converted to twips. A
                    ' width of zero or less leaves the sheet's default column width. For example,
                    ' a width of 100 with ScaleFactor 1.25 gives 125 pixels.
                    Dim varWifthPixel As Integer = Convert.ToInt32(ic.Width)
                    If varWifthPixel > 0 Then
                        varWifthPixel = varWifthPixel * TELDARA.CoreLib.App.ScaleFactor
                        varSheet.Columns(ic.VisibleIndex).Width = C1.C1Excel.C1XLBook.PixelsToTwips(varWifthPixel)
                    End If
                End If
            Next
            ' Grouped headers get two rows at 400 × ScaleFactor each, and a single header row gets
            ' 550 × ScaleFactor.
            If hasGroupHeader Then
                varSheet.Rows(rowHeader).Height = 400 * TELDARA.CoreLib.App.ScaleFactor
                For Each icGroup As CoreLib.DataField In dicListGroup.Values
                    Dim minGroupColIndex As Integer = -1
                    Dim maxGroupColIndex As Integer = -1
                    ' minGroupColIndex keeps the first index stored and maxGroupColIndex keeps the
                    ' largest. The merge covers every column between them, so a group's columns
                    ' are expected to sit next to each other.
                    For Each item In icGroup.ExtData.Values
                        Dim vTag As Integer = TELDARA.Extensions.DataHelper.Parse(Of Integer)(item)
                        If minGroupColIndex < 0 Then
                            minGroupColIndex = vTag
                        End If
                        If maxGroupColIndex < vTag Then
                            maxGroupColIndex = vTag
                        End If
                    Next
                    If minGroupColIndex >= 0 And maxGroupColIndex >= 0 Then
                        Dim rng1 As New C1.C1Excel.XLCellRange(rowHeader, rowHeader, minGroupColIndex, maxGroupColIndex)
                        varSheet.MergedCells.Add(rng1)
                        ' The merged range shows the contents of its first cell, which holds the
                        ' group text written in the header loop above. That cell is given the
                        ' header style again here.
                        varSheet(rowHeader, minGroupColIndex).Style = varXLStyle_Header
                    End If
                Next
                ' Moves to the caption row, so the first detail row lands just below the header.
                rowHeader += 1
                varSheet.Rows(rowHeader).Height = 400 * TELDARA.CoreLib.App.ScaleFactor
            Else
                varSheet.Rows(rowHeader).Height = 550 * TELDARA.CoreLib.App.ScaleFactor
            End If
            ' Tree mode needs the level, display and detail display column names. The ID column is
            ' not part of this check, but tree mode reads it for every row.
            Dim saveIndexView As Boolean = (_HierachyLevelColumn <> "" And _HierachyDisplayColumn <> "" And _HierachyDetailDisplayColumn <> "") 'Có cấu trúc dạng cây
            Dim colIdxDisplay As Integer = -1
            ' colIdxDisplay takes the matching column's Index, or its position in ColumnInfo when
            ' Index is negative. In tree mode it is compared with j, the count of visible columns
            ' passed so far.
            If TELDARA.Extensions.DataHelper.IsEmpty(_HierachyDisplayColumn) = False Then
                For i As Integer = 0 To ColumnInfo.Count - 1
                    If ColumnInfo(i).Name = _HierachyDisplayColumn Then
                        colIdxDisplay = ColumnInfo(i).Index
                        If colIdxDisplay >= 0 Then Exit For
                        colIdxDisplay = i : Exit For
                    End If
                Next
            End If
            ' stt numbers the written rows from 1 and fills any column named STT, in either case.
            Dim stt As Integer = 0
            For i As Integer = 0 To _DataViewSource.Count - 1
                ' The limit is compared with the sheet row index, header rows included. The
                ' warning is shown once and the remaining rows are dropped.
                If rowHeader >= maxRow Then
                    Dialogs.ThongBao("Quý khách lưu ý: Dữ liệu vượt quá giới hạn của Excel(File excel có thể thiếu dữ liệu)", MessageBoxButtons.OK, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft, "", CoreLib.eDefaultButton.Button1)
                    Exit For
                End If
                stt += 1
                rowHeader += 1
                ' Each detail row is 1.2 times the sheet's default height, scaled by ScaleFactor.
                varSheet.Rows(rowHeader).Height = varSheet.DefaultRowHeight * 1.2 * TELDARA.CoreLib.App.ScaleFactor
                Dim j As Integer = 0
                For Each ic As CoreLib.DataField In ColumnInfo
                    If ic.Visible Then
                        ' In tree mode, data cells go to colHeader + j, where j counts visible
                        ' columns in ColumnInfo order. The STT and missing-column cells in this
                        ' branch still use VisibleIndex.
                        If saveIndexView Then
                            If j = colIdxDisplay Then
                                Dim header As String = ""
                                ' Rows above level 1 are indented by four spaces per level. For
                                ' example, level 3 gives 12 leading spaces, while levels 0 and 1
                                ' get none.
                                If _DataViewSource.Item(i)(_HierachyLevelColumn) > 1 Then
                                    header = New String(" "c, CInt(4 * _DataViewSource.Item(i)(_HierachyLevelColumn)))
                                End If
                                ' A positive ID marks a row of the tree that shows the display
                                ' column. Other rows show the detail display column. The same test
                                ' makes the whole row bold further down.
                                If TELDARA.Extensions.DataHelper.GetValue(_DataViewSource.Item(i)(_HierachyIDColumn), 0) > 0 Then
                                    varSheet(rowHeader, colHeader + colIdxDisplay).Value = header & _DataViewSource.Item(i)(_HierachyDisplayColumn).ToString
                                Else
                                    varSheet(rowHeader, colHeader + colIdxDisplay).Value = header & _DataViewSource.Item(i)(_HierachyDetailDisplayColumn).ToString
                                End If
                            Else
                                If ic.DataIndex >= 0 Then
                                    varSheet(rowHeader, colHeader + j).Value = _DataViewSource.Item(i)(ic.Name)
                                Else
                                    If ic.Name.Equals("STT", StringComparison.OrdinalIgnoreCase) Then
                                        'Add STT cho những cột không tham gia vào add source lên grid.
                                        varSheet(rowHeader, colHeader + ic.VisibleIndex).Value = stt
                                    Else
                                        varSheet(rowHeader, colHeader + ic.VisibleIndex).Value = DBNull.Value
                                    End If
                                End If
                            End If
                            ' Each visible column's cell takes the bold or the normal style from
                            ' dicCellStyles according to the row's ID.
                            If TELDARA.Extensions.DataHelper.GetValue(_DataViewSource.Item(i)(_HierachyIDColumn), 0) > 0 Then
                                varSheet(rowHeader, colHeader + j).Style = dicCellStyles.Item(ic.Name & "Bold")
                            Else
                                varSheet(rowHeader, colHeader + j).Style = dicCellStyles.Item(ic.Name)
                            End If
                            j += 1
                        Else
                            ' Outside tree mode, every cell goes to its column's VisibleIndex. An
                            ' STT column always gets the running number, even when the view has a
                            ' column of that name.
                            If ic.Name.Equals("STT", StringComparison.OrdinalIgnoreCase) Then
                                'Add STT cho những cột không tham gia vào add source lên grid.
                                varSheet(rowHeader, colHeader + ic.VisibleIndex).Value = stt
                            Else
                                If ic.DataIndex >= 0 Then
                                    ' Guid values are written as their string form. Other values
                                    ' are passed to the cell as they are, and DBNull fills columns
                                    ' that have no data.
                                    If ic.DataType.Contains("Guid") Then
                                        varSheet(rowHeader, colHeader + ic.VisibleIndex).Value = _DataViewSource.Item(i)(ic.Name).ToString
                                    Else
                                        varSheet(rowHeader, colHeader + ic.VisibleIndex).Value = _DataViewSource.Item(i)(ic.Name)
                                    End If
                                Else
                                    varSheet(rowHeader, colHeader + ic.VisibleIndex).Value = DBNull.Value
                                End If
                            End If
                            ' Bold rows are chosen in this order: the BoldStateColumn flag when
                            ' that column name is set, otherwise a non-zero UserDataColumn value
                            ' when m_HasUserDataColumn is true, otherwise never.
                            If TELDARA.Extensions.DataHelper.IsEmpty(Me.BoldStateColumn, False) = False Then
                                If CBool(TELDARA.Extensions.DataHelper.GetValue(_DataViewSource.Item(i)(Me.BoldStateColumn), False)) Then
                                    varSheet(rowHeader, colHeader + ic.VisibleIndex).Style = dicCellStyles.Item(ic.Name & "Bold")
                                Else
                                    varSheet(rowHeader, colHeader + ic.VisibleIndex).Style = dicCellStyles.Item(ic.Name)
                                End If
                            Else
                                If Me.m_HasUserDataColumn Then
                                    If TELDARA.Extensions.DataHelper.GetValue(_DataViewSource.Item(i)(Me.UserDataColumn), 0) <> 0 Then
                                        varSheet(rowHeader, colHeader + ic.VisibleIndex).Style = dicCellStyles.Item(ic.Name & "Bold")
                                    Else
                                        varSheet(rowHeader, colHeader + ic.VisibleIndex).Style = dicCellStyles.Item(ic.Name)
                                    End If
                                Else
                                    varSheet(rowHeader, colHeader + ic.VisibleIndex).Style = dicCellStyles.Item(ic.Name)
                                End If
                            End If
                        End If
                    End If
                Next
            Next
            ' The totals row is added only when TotalOnColumns is set. A column is summed only
            ' when it is visible, exists in the data and has its TotalOn flag.
            If TELDARA.Extensions.DataHelper.IsEmpty(Me.TotalOnColumns) = False Then
                rowHeader += 1
                Dim varColTotle As Integer = 0
                'Cần cộng cột nào 
                For Each ic_TotalCol In ColumnInfo
                    If ic_TotalCol.Visible AndAlso ic_TotalCol.DataIndex >= 0 AndAlso ic_TotalCol.TotalOn Then
                        ' The "Tổng cộng" label spans from colHeader up to the column before the
                        ' first totalled one. Example: with colHeader 0 and the first totalled
                        ' column at visible index 4, the label covers columns 0 to 3. When no
                        ' totalled column is found, the label spans two cells.
                        If varColTotle <= 0 Then
                            varColTotle = ic_TotalCol.VisibleIndex
                        End If
                        ' Sums the rows in the view, so rows hidden by the view's filter are not
                        ' counted, while rows past the Excel limit still are. Nulls count as zero
                        ' and other numeric types are converted to Decimal.
                        Dim totalValue As Decimal = _DataViewSource.Cast(Of DataRowView)().Sum(Function(aRow) If(IsDBNull(aRow(ic_TotalCol.Name)), 0D, Convert.ToDecimal(aRow(ic_TotalCol.Name))))
                        varSheet(rowHeader, colHeader + ic_TotalCol.VisibleIndex).Value = totalValue
                        ' Each total uses its column's bold style, so its number format matches
                        ' the detail cells above it.
                        varSheet(rowHeader, colHeader + ic_TotalCol.VisibleIndex).Style = dicCellStyles.Item(ic_TotalCol.Name & "Bold")
                    End If
                Next
                If varColTotle <= 0 Then
                    varColTotle = 2
                End If
                xlWriteCellRange(varSheet, rowHeader, rowHeader, colHeader, colHeader + varColTotle - 1, "Tổng cộng", varXLStyle_Footer_Bold_empty)
            End If
            ' SignMerge is the number of extra columns each signature block spans beyond its
            ' first. For example, colTotal 10 with 3 signatures gives 10 \ 3 - 1 = 2, so each
            ' block is three columns wide.
            Dim SignMerge As Integer = 1
            If Me.SignatureList.Count > 0 Then
                SignMerge = colTotal \ Me.SignatureList.Count
                SignMerge -= 1
                If SignMerge < 0 Then SignMerge = 0
            End If
            ' The signature date spans the last three visible columns, or starts at column 0 when
            ' fewer than three are visible. It sits two rows below the last written row.
            If TELDARA.Extensions.DataHelper.IsEmpty(SignatureDate) = False Then
                rowHeader += 2
                xlWriteCellRange(varSheet, rowHeader, rowHeader, IIf(colTotal - 3 >= 0, colTotal - 3, 0), colTotal - 1, SignatureDate, varXLStyle_Signature_NoBold)
            End If
            ' Continuing the example, blocks cover columns 0–2 and 3–5. For the last block lCount
            ' becomes 10 - (6 + 2) - 1 = 1, so SignMerge grows to 3 and the block covers columns
            ' 6–9, reaching the right edge.
            If Me.SignatureList.Count > 0 Then
                rowHeader += 2
                colHeader = varRecRowCol
                Dim lCount As Integer = Me.SignatureList.Count
                For Each df As CoreLib.DataField In Me.SignatureList
                    If lCount = 1 Then
                        lCount = colTotal - (colHeader + SignMerge) - 1
                        If lCount > 0 Then SignMerge += lCount
                    End If
                    xlWriteCellRange(varSheet, rowHeader, rowHeader, colHeader, colHeader + SignMerge, df.Caption, varXLStyle_Footer_NoBold)
                    If TELDARA.Extensions.DataHelper.IsEmpty(df.Description) = False Then
                        xlWriteCellRange(varSheet, rowHeader + 1, rowHeader + 1, colHeader, colHeader + SignMerge, df.Description, varXLStyle_Signature_NoBold)
                    End If
                    ' The keyword "UserFullName" is replaced by the session user's full name in
                    ' the SignatureList entry itself, so later exports see the name and not the
                    ' keyword. The name is placed six rows below the caption, leaving room to
                    ' sign.
                    If TELDARA.Extensions.DataHelper.IsEmpty(df.DefaultValue) = False Then
                        If String.Equals(df.DefaultValue, "UserFullName", StringComparison.OrdinalIgnoreCase) Then
                            df.DefaultValue = TELDARA.CoreLib.SessionHelper.UserFullName
                        End If
                        xlWriteCellRange(varSheet, rowHeader + 6, rowHeader + 6, colHeader, colHeader + SignMerge, df.DefaultValue, varXLStyle_Signature_Bold)
                    End If
                    colHeader += SignMerge + 1
                    lCount -= 1
                Next
            End If
            varFileOut = TELDARA.Extensions.FileHelper.GetSafePath(varFileOut)
            ' Only an exact ".xls" uses Save without a format argument. Every other extension is
            ' written as OpenXml.
            If varExtendExcel = ".xls" Then
                varBook.Save(varFileOut)
            Else
                varBook.Save(varFileOut, C1.C1Excel.FileFormat.OpenXml)
            End If
            If Dialogs.ThongBao("Dữ liệu đã được lưu ra file: " & varFileOut & vbCrLf &
                                         "Quý vị có mở file này không?", MessageBoxButtons.YesNo, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft, "", CoreLib.eDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                ' Process.Start with a file path opens the file in whatever program is registered
                ' for its extension.
                Process.Start(varFileOut)
            End If
            Exit Sub
        Catch ex As Exception
            ' Any exception from the Try ends here, including errors in building the sheet, not
            ' only file access. The message shows the path and ex.Message, and the error is logged
            ' under this method's name.
            Dialogs.ThongBao("Chương trình không có quyền truy cập file hoặc file đang mở: " & vbCrLf & varFileOut & vbCrLf & vbCrLf & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Error, System.Drawing.ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Button1)
            TELDARA.LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Exit Sub
        Finally
            ' Runs on every exit from the Try, including the early Exit Sub after saving.
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
#End Region

End Class
