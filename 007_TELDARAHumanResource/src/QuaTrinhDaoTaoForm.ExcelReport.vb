' Builds an Excel report through Office interop from two DataTables: the first row of one becomes
' a block of caption/value lines, and the other becomes a bordered, numbered detail table. The
' single method checks its input, starts a new Excel instance with one sheet, and writes from the
' top down while a row cursor advances: title rows, then the label block, then the detail table.
' It then shows Excel and its Save As dialog. The width of the merged title and label rows comes
' from the detail table's column count, so they line up with the table. Failures are logged and
' reported to the user through ThongBao.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.Dictionary
Partial Public Class QuaTrinhDaoTaoForm
    Inherits TELDARA.CoreLib.FormBase16


#Region " Xuat bao cao "
    'Xuat bao cao
    Private Sub XuatBaoCaoExcel(ByVal tblData As DataTable, ByVal tblDataSum As DataTable, ByVal UnitName As String, ByVal Address As String, Optional ByVal DongTieuDe1 As String = "", Optional ByVal DongTieuDe2 As String = "", Optional ByVal DongTieuDe3 As String = "", Optional ByVal TenBaoCao As String = "")
        ' The report is written top-down with startRow as a moving cursor and startCol fixed at
        ' column 1: title rows 1, 2 and 4, then one line per tblData column, a blank row, the
        ' header row and the detail rows.
        Dim startRow, startCol As Integer
        ' Both tables must exist and hold at least one row; otherwise the user gets a message and
        ' no Excel instance is started. Because Or does not short-circuit, both Is Nothing tests
        ' always run, which is harmless, and the row-count test is only reached once both tables
        ' are known to be non-null.
        If tblData Is Nothing Or tblDataSum Is Nothing Then
            ThongBao("Khong co du lieu de xuat bao cao!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        ElseIf tblData.Rows.Count <= 0 Or tblDataSum.Rows.Count <= 0 Then
            ThongBao("Khong co du lieu de xuat bao cao!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End If
        ' Row 4 is the report-title row; the upper title rows are addressed as startRow - 3 and
        ' startRow - 2, so changing this value moves the whole header block with it.
        startRow = 4
        startCol = 1
        ' TotalCell is the number of detail columns and sets the right edge of every merged row at
        ' column TotalCell + 1, since column 1 holds the row number; TotalRowSum is the number of
        ' detail rows written.
        Dim TotalCell, TotalRowSum As Integer
        TotalCell = 0
        TotalRowSum = 0
        ' Declared outside the Try so the Catch can clear them as well.
        Dim oApp As Microsoft.Office.Interop.Excel.Application = Nothing
        Dim oBook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim oSheetData As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Try
            ' Starts a separate Excel instance, which stays hidden until Visible is set near the
            ' end; an Excel installation is needed for this call to succeed.
            oApp = New Microsoft.Office.Interop.Excel.Application()
            'Tao moi Book
            oBook = oApp.Workbooks.Add()
            'Tao moi sheet
            oSheetData = CType(oBook.Worksheets.Add(), Microsoft.Office.Interop.Excel.Worksheet)
            ' The name joins "Sheet", Address, a space and the current day, month and year without
            ' zero padding, separated by hyphens. Excel rejects sheet names over 31 characters or
            ' containing characters such as / or :, so a long or unusual Address makes this
            ' assignment throw and the export ends in the Catch.
            oSheetData.Name = "Sheet" & Address & " " & Date.Now.Day & "-" & Date.Now.Month & "-" & Date.Now.Year

            ' Removes every worksheet except the one just added, so the workbook holds only the
            ' report sheet; the comparison relies on the new sheet's name having been set just
            ' before.
            For Each wsh As Microsoft.Office.Interop.Excel.Worksheet In oBook.Worksheets
                If wsh.Name <> oSheetData.Name Then
                    wsh.Delete()
                End If
            Next

            'Xac dinh so cot va so dong cua table du lieu chi tiet
            TotalCell = LaySoCot(tblDataSum)
            ' Both counts come from helper methods on tblDataSum, and the loops below index
            ' tblDataSum.Columns and Rows with them, so they must not exceed its real column and
            ' row counts or an index error ends the export.
            TotalRowSum = LaySoDong(tblDataSum)
            ' Right after Workbooks.Add this holds; if it did not, nothing would be written and
            ' the references would simply be cleared.
            If oApp.Workbooks.Count > 0 Then 'Khoi tao thong tin header bieu mau
                ' The writes below mix oSheetData.Cells with oApp.Cells and oApp.Range, and the
                ' latter act on the active sheet, so this selection must come first for both to
                ' address the same sheet.
                oApp.Sheets(oSheetData.Name).Select()

                'Dong tieu de ben trai
                With oSheetData.Cells(startRow - 3, startCol)
                    ' Top-left heading in A1, upper-cased, bold 11 pt; it is not merged, so it
                    ' stays inside column 1.
                    .Value = UCase(DongTieuDe1)
                    .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                    .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlBottom
                    'Set font cho tieu de
                    With .Font
                        ' Font properties are set one by one on each styled cell, so a change of
                        ' report font has to be repeated in every one of these blocks.
                        .Name = "Times New Roman"
                        .Size = 11
                        .FontStyle = "Bold"
                        .Strikethrough = False
                        .Superscript = False
                        .Subscript = False
                        .OutlineFont = False
                        .Shadow = False
                        .Underline = Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone
                        .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                    End With
                End With

                ' Second heading starts at B1, upper-cased, bold 12 pt; Merge on a single cell
                ' changes nothing, and the real merge follows on the range below.
                With oApp.Cells(startRow - 3, startCol + 1)
                    .Value = UCase(DongTieuDe2)
                    .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                    .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlBottom
                    .WrapText = False
                    .Orientation = 0
                    .AddIndent = False
                    .IndentLevel = 0
                    .ShrinkToFit = False
                    .ReadingOrder = Microsoft.Office.Interop.Excel.Constants.xlContext
                    .MergeCells = True
                    .Merge()
                    'Set font cho tieu de
                    With .Font
                        .Name = "Times New Roman"
                        .Size = 12
                        .FontStyle = "Bold"
                        .Strikethrough = False
                        .Superscript = False
                        .Subscript = False
                        .OutlineFont = False
                        .Shadow = False
                        .Underline = Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone
                        .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                    End With
                End With

                ' Merges row 1 from column 2 to TotalCell + 1 so the heading spans exactly the
                ' detail columns; with TotalCell = 5 this is B1:F1, matching data columns B to F
                ' beside the row-number column A.
                With oApp.Range(oApp.Cells(startRow - 3, startCol + 1), oApp.Cells(startRow - 3, TotalCell + 1))
                    .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                    .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlBottom
                    .WrapText = False
                    .Orientation = 0
                    .AddIndent = False
                    .IndentLevel = 0
                    .ShrinkToFit = False
                    .ReadingOrder = Microsoft.Office.Interop.Excel.Constants.xlContext
                    .MergeCells = True
                    .Merge()
                End With

                ' Third heading goes into B2 as given, without upper-casing, bold 12 pt.
                With oApp.Cells(startRow - 2, startCol + 1)
                    .Value = DongTieuDe3
                    .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                    .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlBottom
                    'Set font cho tieu de
                    With .Font
                        .Name = "Times New Roman"
                        .FontStyle = "Bold"
                        .Size = 12
                        .Strikethrough = False
                        .Superscript = False
                        .Subscript = False
                        .OutlineFont = False
                        .Shadow = False
                        .Underline = Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone
                        .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                    End With
                End With

                ' Same span rule as row 1: B2 through column TotalCell + 1, so with TotalCell = 5
                ' the merge is B2:F2.
                With oApp.Range(oApp.Cells(startRow - 2, startCol + 1), oApp.Cells(startRow - 2, TotalCell + 1))
                    .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                    .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlBottom
                    .WrapText = False
                    .Orientation = 0
                    .AddIndent = False
                    .IndentLevel = 0
                    .ShrinkToFit = False
                    .ReadingOrder = Microsoft.Office.Interop.Excel.Constants.xlContext
                    .MergeCells = True
                    .Merge()
                End With

                'Tao tieu de bao cao
                oSheetData.Cells(startRow, startCol).Value = UCase(TenBaoCao)
                ' The report name was just written to A4, and unlike the upper headings it is
                ' merged from column 1, covering the row-number column too; with TotalCell = 5 the
                ' merge is A4:F4. Row 3 stays empty as a spacer.
                With oApp.Range(oApp.Cells(startRow, startCol), oApp.Cells(startRow, TotalCell + 1))
                    .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                    .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlBottom
                    .WrapText = False
                    .Orientation = 0
                    .AddIndent = False
                    .IndentLevel = 0
                    .ShrinkToFit = False
                    .ReadingOrder = Microsoft.Office.Interop.Excel.Constants.xlContext
                    .MergeCells = True
                    .Merge()
                    'Set font cho tieu de
                    With .Font
                        .Name = "Times New Roman"
                        .Size = 15
                        .FontStyle = "Bold"
                        .Strikethrough = False
                        .Superscript = False
                        .Subscript = False
                        .OutlineFont = False
                        .Shadow = False
                        .Underline = Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone
                        .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                    End With
                End With
                ' Moves the cursor to row 6, leaving row 5 blank between the title and the label
                ' block.
                startRow = startRow + 2

                'Dien du lieu cua tblData
                For colHead As Integer = 0 To tblData.Columns.Count - 1
                    ' Each tblData column becomes one sheet line with its caption in column 1 and
                    ' the value from tblData.Rows(0) in column 2; further rows of tblData are
                    ' never read.
                    oApp.Cells(startRow, startCol).Value = tblData.Columns(colHead).Caption
                    ' Date columns are recognised by comparing type names with that of
                    ' System.DateTime; the format is applied before the value is assigned so the
                    ' cell shows day/month/year.
                    If tblData.Columns(colHead).DataType.ToString = GetType(Date).ToString Then
                        oApp.Cells(startRow, startCol + 1).NumberFormat = "dd/MM/yyyy"
                    End If
                    oApp.Cells(startRow, startCol + 1).Value = tblData.Rows(0)(colHead)
                    ' Caption cell: bold 10 pt, left-aligned, no border.
                    With oApp.Cells(startRow, startCol)
                        With .Font
                            .Name = "Times New Roman"
                            .FontStyle = "Bold"
                            .Size = 10
                            .Strikethrough = False
                            .Superscript = False
                            .Subscript = False
                            .OutlineFont = False
                            .Shadow = False
                            .Underline = Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone
                            .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                        End With
                        .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlLeft
                    End With
                    ' Value cell: regular 10 pt, left-aligned, no border.
                    With oApp.Cells(startRow, startCol + 1)
                        With .Font
                            .Name = "Times New Roman"
                            .FontStyle = "Regular"
                            .Size = 10
                            .Strikethrough = False
                            .Superscript = False
                            .Subscript = False
                            .OutlineFont = False
                            .Shadow = False
                            .Underline = Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone
                            .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                        End With
                        .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlLeft
                    End With
                    ' The value cell is merged across columns 2 to TotalCell + 1 so a long value
                    ' gets the full table width; alignment is set again here for the whole merged
                    ' area.
                    With oApp.Range(oApp.Cells(startRow, startCol + 1), oApp.Cells(startRow, TotalCell + 1))
                        .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlLeft
                        .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlBottom
                        .WrapText = False
                        .Orientation = 0
                        .AddIndent = False
                        .IndentLevel = 0
                        .ShrinkToFit = False
                        .ReadingOrder = Microsoft.Office.Interop.Excel.Constants.xlContext
                        .MergeCells = True
                        .Merge()
                    End With
                    ' One sheet row per tblData column; with three columns the lines land on rows
                    ' 6, 7 and 8 and the cursor ends on row 9.
                    startRow = startRow + 1
                Next
                ' Skips one blank row, so in the three-column example the detail header is written
                ' on row 10.
                startRow = startRow + 1

                'Tao header cho table chi tiet
                With oApp.Cells(startRow, startCol)
                    ' Header cell of the row-number column, bold and boxed with thin borders on
                    ' all four edges; diagonal lines are cleared so only the box shows.
                    .Value = "No"
                    .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                    .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlBottom
                    With .Font
                        .Name = "Times New Roman"
                        .FontStyle = "Bold"
                        .Size = 10
                        .Strikethrough = False
                        .Superscript = False
                        .Subscript = False
                        .OutlineFont = False
                        .Shadow = False
                        .Underline = Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone
                        .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                    End With
                    .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                    .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                    With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft)
                        .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                        .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                    End With
                    With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop)
                        .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                        .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                    End With
                    With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom)
                        .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                        .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                    End With
                    With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight)
                        .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                        .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                    End With
                End With
                'Tao cac cot header cua table chi tiet
                For colHead As Integer = 0 To TotalCell - 1
                    ' Captions sit one column right of their index because column 1 holds the row
                    ' number: tblDataSum column 0 lands in column 2, column 4 in column 6.
                    With oApp.Cells(startRow, colHead + startCol + 1)
                        .Value = tblDataSum.Columns(colHead).Caption.ToString
                        .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                        .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlBottom
                        'Set font cho tieu de
                        With .Font
                            .Name = "Times New Roman"
                            .FontStyle = "Bold"
                            .Size = 10
                            .Strikethrough = False
                            .Superscript = False
                            .Subscript = False
                            .OutlineFont = False
                            .Shadow = False
                            .Underline = Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone
                            .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                        End With
                        .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                        .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                        With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft)
                            .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                            .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                            .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                        End With
                        With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop)
                            .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                            .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                            .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                        End With
                        With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom)
                            .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                            .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                            .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                        End With
                        With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight)
                            .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                            .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                            .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                        End With
                    End With
                Next
                'Ket thuc xac dinh cot cua header tieu de bang
                startRow = startRow + 1

                'Dien du lieu table chi tiet tblDataSum
                For rowData As Integer = 0 To TotalRowSum - 1
                    'Cot STT
                    oApp.Cells(startRow + rowData, startCol).Value = rowData + 1
                    ' Numbering starts at 1 for tblDataSum row 0, so with the header on row 10 the
                    ' first detail row is sheet row 11, numbered 1; the cursor itself stays put
                    ' inside this loop and rowData supplies the offset.
                    oApp.Cells(startRow + rowData, startCol).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                    ' The number cell gets the same thin four-edge box as the header cells so the
                    ' grid runs unbroken down column 1.
                    With oApp.Cells(startRow + rowData, startCol)
                        With .Font
                            .Name = "Times New Roman"
                            .FontStyle = "Regular"
                            .Size = 10
                            .Strikethrough = False
                            .Superscript = False
                            .Subscript = False
                            .OutlineFont = False
                            .Shadow = False
                            .Underline = Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone
                            .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                        End With
                        .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                        .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                        With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft)
                            .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                            .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                            .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                        End With
                        With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop)
                            .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                            .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                            .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                        End With
                        With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom)
                            .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                            .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                            .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                        End With
                        With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight)
                            .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                            .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                            .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                        End With
                    End With

                    ' Same column mapping as the header: tblDataSum column colData is written to
                    ' sheet column colData + 2.
                    For colData As Integer = 0 To TotalCell - 1
                        If tblDataSum.Columns(colData).DataType.ToString = GetType(Date).ToString Then
                            ' Formats only this cell, so the label block values and heading text
                            ' above in the same column keep their own format.
                            oApp.Cells(rowData + startRow, colData + startCol + 1).NumberFormat = "dd/MM/yyyy"
                        End If
                        'Cho nay la dien noi dung du lieu chi tiet
                        oApp.Cells(rowData + startRow, colData + startCol + 1).Value = tblDataSum.Rows(rowData)(colData)
                        ' Each detail cell is styled individually, one interop call per property,
                        ' so the work grows with rows times columns; 50 rows of 6 columns means
                        ' 300 cells styled this way.
                        With oApp.Cells(rowData + startRow, colData + startCol + 1)
                            With .Font
                                .Name = "Times New Roman"
                                .FontStyle = "Regular"
                                .Size = 10
                                .Strikethrough = False
                                .Superscript = False
                                .Subscript = False
                                .OutlineFont = False
                                .Shadow = False
                                .Underline = Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone
                                .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                            End With
                            .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                            .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                            With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft)
                                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                                .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                            End With
                            With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop)
                                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                                .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                            End With
                            With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom)
                                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                                .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                            End With
                            With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight)
                                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                                .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                            End With
                            ' Detail values are left-aligned whatever their type, numbers and
                            ' dates included.
                            .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlLeft
                        End With
                    Next
                Next
                ' Widths are fitted only after all values are written so they reflect the final
                ' content.
                oSheetData.Columns.AutoFit()
                ' Excel becomes visible only once the sheet is complete, and then the built-in
                ' Save As dialog lets the user choose the file; this method does not save or close
                ' the workbook itself, whatever the user picks there.
                oApp.Visible = True
                'Cho người dùng chọn tên file và thư mục cần save file
                oApp.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogSaveAs).Show()
            End If
            ' Clearing these only drops this method's references to the interop objects; the Excel
            ' instance stays open and visible with the report for the user.
            oSheetData = Nothing
            oBook = Nothing
            oApp = Nothing
        Catch ex As Exception
            ' On any exception the same references are dropped; cells already written stay in the
            ' Excel instance, which remains hidden if the failure came before Visible was set.
            oSheetData = Nothing
            oBook = Nothing
            oApp = Nothing
            ' The error is logged under the current method's name, found by reflection, and its
            ' message is shown through the same ThongBao call used for empty input.
            TELDARA.LogManager.LogError(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            ThongBao(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
#End Region

End Class
