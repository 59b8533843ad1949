' Partial class part of QuaTrinhBHXHForm that exports two DataTables to a new Excel workbook
' through Office interop and then hands it to the user through Excel's own Save As dialog. ToExcel
' starts a hidden Excel instance and keeps only one fresh worksheet. On that sheet it writes a
' heading block, then a label/value block from the first row of dtKQ, then a bordered, numbered
' table from dtMoTa. The column count from GetColCount(dtMoTa) sets the merge width for every
' block. On failure, a still-hidden Excel is closed and the error goes through the form's message
' helpers.
Partial Public Class QuaTrinhBHXHForm
    Inherits TELDARA.CoreLib.FormBase16

#Region "Overriden functions"
#Region "Printing, Templating"
    ''' <summary>
    ''' Layout with colIndex 1: SubTitle1 goes in A1, SubTitle2 in B1 and SubTitle3 in B2, each
    ''' merged across to column cnt+1. msg goes in A4, merged from A. Then come one label/value row
    ''' per dtKQ column, a blank row, a header row and the dtMoTa rows. Example with cnt=4, three
    ''' dtKQ columns and two dtMoTa rows: labels in rows 6-8, row 9 blank, headers in row 10, data
    ''' in rows 11-12. dtKQ must have at least one row, because only Rows(0) is read. A missing row
    ''' raises an exception that the Catch block reports.
    ''' </summary>
    Private Overloads Sub ToExcel(ByVal dtKQ As DataTable, ByVal dtMoTa As DataTable, ByVal TitleName As String, ByVal SubTitle As String, Optional ByVal SubTitle1 As String = "", Optional ByVal SubTitle2 As String = "", Optional ByVal SubTitle3 As String = "", Optional ByVal msg As String = "")
        ' Headings are addressed relative to this start value: rowIndex-3 is row 1, rowIndex-2 is
        ' row 2, and msg sits on row 4 itself. Row 3 stays empty.
        Dim rowIndex As Integer = 4
        Dim colIndex As Integer = 1
        Dim dtKQColCnt As Integer = 0
        Dim dtKQRowCnt As Integer = 0
        ' All three start as Nothing so the Catch block can tell how far setup got before an
        ' exception, and clean up only what exists.
        Dim exApp As Microsoft.Office.Interop.Excel.Application = Nothing
        Dim exBooks As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Try
            ' A newly created interop Application is not visible. It stays hidden until the layout
            ' is finished, and the Catch block uses that hidden state to decide whether it may
            ' quit Excel.
            exApp = New Microsoft.Office.Interop.Excel.Application
            exBooks = exApp.Workbooks.Add
            oSheet = exBooks.Worksheets.Add()
            ' The sheet name is SubTitle plus the current day, month and year joined with hyphens,
            ' with no zero padding. Excel rejects invalid or overlong sheet names by throwing,
            ' which lands in the Catch block.
            oSheet.Name = SubTitle + " ngay " + Date.Now.Day.ToString + "-" + Date.Now.Month.ToString + "-" + Date.Now.Year.ToString
            ' Deletes every worksheet except the one just added, so the workbook handed to the
            ' user holds only the report sheet. The empty Then branch is what spares the new
            ' sheet.
            For Each aSheet As Microsoft.Office.Interop.Excel.Worksheet In exBooks.Worksheets
                If aSheet.Name = oSheet.Name Then

                Else
                    aSheet.Delete()
                End If
            Next

            ' Both counts come from dtMoTa, not dtKQ. The column count also sets how wide the
            ' heading and label/value merges are: the merges run from column B to column cnt+1, so
            ' cnt=5 merges B through F.
            dtKQColCnt = GetColCount(dtMoTa)
            dtKQRowCnt = GetRowCount(dtMoTa)
            ' The whole layout, the Visible switch and the Save As dialog run only inside this
            ' check. If it fails, only the local references are cleared.
            If exApp.Workbooks.Count > 0 Then

                ' exApp.Cells and exApp.Range resolve against the active sheet. Activating the
                ' report sheet makes them address the same sheet as oSheet.Cells in the code
                ' below.
                exApp.Sheets(oSheet.Name).Activate()

                ' SubTitle1 sits alone in A1, to the left of the centred subtitle block. It is 11
                ' pt, while the subtitles in column B are 12 pt.
                With oSheet.Cells(rowIndex - 3, colIndex)
                    .Value = SubTitle1
                    .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                    .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlBottom
                    .Font.Name = "Times New Roman"
                    .Font.Size = 11
                    .Font.FontStyle = "Bold"
                    .Font.Strikethrough = False
                    .Font.Superscript = False
                    .Font.Subscript = False
                    .Font.OutlineFont = False
                    .Font.Shadow = False
                    .Font.Underline = Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone
                    .Font.ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                End With
                ' SubTitle2 is written into B1 first. The range below then widens the merge from
                ' B1 to the last data column, and Excel keeps the upper-left value when merging.
                With exApp.Cells(rowIndex - 3, colIndex + 1)
                    .Value = SubTitle2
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
                    .Font.Name = "Times New Roman"
                    .Font.Size = 12
                    .Font.FontStyle = "Bold"
                    .Font.Strikethrough = False
                    .Font.Superscript = False
                    .Font.Subscript = False
                    .Font.OutlineFont = False
                    .Font.Shadow = False
                    .Font.Underline = Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone
                    .Font.ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                End With
                ' When dtKQColCnt is 0 the end cell is column 1, so this range becomes A1:B1. The
                ' merge is skipped in that case, which keeps SubTitle1 in A1 from being merged
                ' away into the subtitle block.
                With exApp.Range(exApp.Cells(rowIndex - 3, colIndex + 1), exApp.Cells(rowIndex - 3, dtKQColCnt + 1))
                    .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                    .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlBottom
                    .WrapText = False
                    .Orientation = 0
                    .AddIndent = False
                    .IndentLevel = 0
                    .ShrinkToFit = False
                    .ReadingOrder = -5002
                    If dtKQColCnt > 0 Then
                        .MergeCells = True
                        .Merge()
                    End If
                End With

                ' SubTitle3 is placed in B2 and receives the same merge treatment as row 1, using
                ' the same guard against a zero column count.
                With exApp.Cells(rowIndex - 2, colIndex + 1)
                    .Value = SubTitle3
                    .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                    .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlBottom
                    .Font.Name = "Times New Roman"
                    .Font.FontStyle = "Bold"
                    .Font.Size = 12
                    .Font.Strikethrough = False
                    .Font.Superscript = False
                    .Font.Subscript = False
                    .Font.OutlineFont = False
                    .Font.Shadow = False
                    .Font.Underline = Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone
                    .Font.ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                End With
                With exApp.Range(exApp.Cells(rowIndex - 2, colIndex + 1), exApp.Cells(rowIndex - 2, dtKQColCnt + 1))
                    .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                    .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlBottom
                    .WrapText = False
                    .Orientation = 0
                    .AddIndent = False
                    .IndentLevel = 0
                    .ShrinkToFit = False
                    .ReadingOrder = -5002
                    If dtKQColCnt > 0 Then
                        .MergeCells = True
                        .Merge()
                    End If
                End With

                ' msg is written to A4 before the range is formatted. This block spans from column
                ' A, unlike the subtitles, so the merged message covers the label column too and
                ' uses the largest font (15 pt).
                oSheet.Cells(rowIndex, colIndex).Value = msg
                With exApp.Range(exApp.Cells(rowIndex, colIndex), exApp.Cells(rowIndex, dtKQColCnt + 1))
                    .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                    .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlBottom
                    .WrapText = False
                    .Orientation = 0
                    .AddIndent = False
                    .IndentLevel = 0
                    .ShrinkToFit = False
                    .ReadingOrder = -5002
                    If dtKQColCnt > 0 Then
                        .MergeCells = True
                        .Merge()
                    End If
                    .Font.Name = "Times New Roman"
                    .Font.Size = 15
                    .Font.FontStyle = "Bold"
                    .Font.Strikethrough = False
                    .Font.Superscript = False
                    .Font.Subscript = False
                    .Font.OutlineFont = False
                    .Font.Shadow = False
                    .Font.Underline = Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone
                    .Font.ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                End With

                ' Skips row 5 so one blank row separates the message from the label/value block,
                ' which starts on row 6.
                rowIndex = rowIndex + 2
                ' Each column of dtKQ becomes one sheet row: its caption goes in column A and its
                ' value from dtKQ.Rows(0) goes in column B. Only the first row of dtKQ is ever
                ' read, so any further rows are ignored.
                For i As Integer = 0 To dtKQ.Columns.Count - 1
                    exApp.Cells(rowIndex, colIndex).Value = dtKQ.Columns(i).Caption
                    ' Data types are compared by their type-name strings. For String columns, the
                    ' text format is set before the value is assigned. Excel converts
                    ' numeric-looking text written into a General cell, so this order keeps values
                    ' such as codes with leading zeros exactly as stored.
                    If dtKQ.Columns(i).DataType.ToString = GetType(String).ToString Then
                        exApp.Cells(rowIndex, colIndex + 1).NumberFormat = "@"
                    End If
                    exApp.Cells(rowIndex, colIndex + 1).Value = dtKQ.Rows(0)(i)

                    With exApp.Cells(rowIndex, colIndex)
                        .Font.Name = "Times New Roman"
                        .Font.FontStyle = "Bold"
                        .Font.Size = 10
                        .Font.Strikethrough = False
                        .Font.Superscript = False
                        .Font.Subscript = False
                        .Font.OutlineFont = False
                        .Font.Shadow = False
                        .Font.Underline = Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone
                        .Font.ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                        .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlLeft
                    End With

                    With exApp.Cells(rowIndex, colIndex + 1)
                        .Font.Name = "Times New Roman"
                        .Font.FontStyle = "Regular"
                        .Font.Size = 10
                        .Font.Strikethrough = False
                        .Font.Superscript = False
                        .Font.Subscript = False
                        .Font.OutlineFont = False
                        .Font.Shadow = False
                        .Font.Underline = Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone
                        .Font.ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                        .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlLeft
                    End With

                    ' The value cell is merged from B to column cnt+1 so the value spans the width
                    ' of the table below. With cnt=1 the range is just B and the merge has nothing
                    ' to join.
                    With exApp.Range(exApp.Cells(rowIndex, colIndex + 1), exApp.Cells(rowIndex, dtKQColCnt + 1))
                        .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlLeft
                        .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlBottom
                        .WrapText = False
                        .Orientation = 0
                        .AddIndent = False
                        .IndentLevel = 0
                        .ShrinkToFit = False
                        .ReadingOrder = -5002
                        If dtKQColCnt > 0 Then
                            .MergeCells = True
                            .Merge()
                        End If
                    End With

                    ' Moves to the next label row. After the loop, rowIndex sits one row past the
                    ' last label, for example 9 when dtKQ has three columns.
                    rowIndex = rowIndex + 1
                Next

                ' Adds one more row, leaving a blank row between the label/value block and the
                ' table header.
                rowIndex = rowIndex + 1
                ' The bordered caption in column A heads the sequence-number column filled below.
                ' It is written only when the table has at least one column.
                If dtKQColCnt > 0 Then
                    With exApp.Cells(rowIndex, colIndex)
                        .Value = "Lý do điều chỉnh"
                        .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                        .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlBottom
                        .Font.Name = "Times New Roman"
                        .Font.FontStyle = "Bold"
                        .Font.Size = 10
                        .Font.Strikethrough = False
                        .Font.Superscript = False
                        .Font.Subscript = False
                        .Font.OutlineFont = False
                        .Font.Shadow = False
                        .Font.Underline = Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone
                        .Font.ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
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
                End If

                ' Header cells start at column B, since column A holds the sequence numbers. Each
                ' dtMoTa caption is passed through GetDBVietName and upper-cased. The loop indexes
                ' dtMoTa.Columns directly, so GetColCount(dtMoTa) must not exceed the table's real
                ' column count.
                For i As Integer = 0 To dtKQColCnt - 1

                    With exApp.Cells(rowIndex, i + colIndex + 1)
                        .Value = GetDBVietName(dtMoTa.Columns(i).Caption).ToUpper
                        .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                        .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlBottom
                        .Font.Name = "Times New Roman"
                        .Font.FontStyle = "Bold"
                        .Font.Size = 10
                        .Font.Strikethrough = False
                        .Font.Superscript = False
                        .Font.Subscript = False
                        .Font.OutlineFont = False
                        .Font.Shadow = False
                        .Font.Underline = Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone
                        .Font.ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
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

                ' Data starts on the row right after the header. Row i of dtMoTa lands on sheet
                ' row rowIndex+i, with no gaps.
                rowIndex = rowIndex + 1
                ' The loop runs GetRowCount(dtMoTa) times and reads dtMoTa.Rows(i), so that count
                ' must not exceed the table's actual rows. Zero rows produce a header with no
                ' body.
                For i As Integer = 0 To dtKQRowCnt - 1
                    ' Column A gets a 1-based running number (i+1), so the first data row shows 1
                    ' no matter which sheet row it lands on.
                    exApp.Cells(rowIndex + i, colIndex).Value = i + 1
                    exApp.Cells(rowIndex + i, colIndex).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                    With exApp.Cells(rowIndex + i, colIndex)
                        .Font.Name = "Times New Roman"
                        .Font.FontStyle = "Regular"
                        .Font.Size = 10
                        .Font.Strikethrough = False
                        .Font.Superscript = False
                        .Font.Subscript = False
                        .Font.OutlineFont = False
                        .Font.Shadow = False
                        .Font.Underline = Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone
                        .Font.ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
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
                    ' Fills the data cells from column B onward, in the same column order as the
                    ' header row. Every cell gets the same thin four-sided border as the header,
                    ' so the table forms a closed grid.
                    For ii As Integer = 0 To dtKQColCnt - 1
                        If dtMoTa.Columns(ii).DataType.ToString = GetType(String).ToString Then
                            ' Formats only this cell as text, so the label block values above in
                            ' the same column keep their own format. It comes before the value
                            ' write for the same reason as the text format in the detail rows.
                            exApp.Cells(rowIndex + i, ii + colIndex + 1).NumberFormat = "@"
                        End If
                        ' The value is assigned only after any text format has been set, so String
                        ' columns keep their text as it is in the DataTable.
                        exApp.Cells(rowIndex + i, ii + colIndex + 1).Value = dtMoTa.Rows(i)(ii)
                        With exApp.Cells(rowIndex + i, ii + colIndex + 1)
                            .Font.Name = "Times New Roman"
                            .Font.FontStyle = "Regular"
                            .Font.Size = 10
                            .Font.Strikethrough = False
                            .Font.Superscript = False
                            .Font.Subscript = False
                            .Font.OutlineFont = False
                            .Font.Shadow = False
                            .Font.Underline = Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone
                            .Font.ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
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
                            .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlLeft
                        End With
                    Next
                Next
                ' Column widths are fitted only after every value is written, so they match the
                ' final content of each column.
                oSheet.Columns.AutoFit()

                ' Excel is made visible before the dialog appears. After this point the Catch
                ' block leaves Excel running, and on success the workbook stays open for the user
                ' whether the dialog is confirmed or cancelled.
                exApp.Visible = True
                exApp.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogSaveAs).Show()

            End If

            ' Only the local references are cleared here; Quit is not called, so the visible Excel
            ' instance stays open for the user on success.
            oSheet = Nothing
            exBooks = Nothing
            exApp = Nothing
            dtKQ = Nothing
            dtMoTa = Nothing
        Catch ex As Exception
            ' While Excel is still hidden, the workbook is closed without saving and the instance
            ' is quit, so no invisible Excel process is left behind. Once Visible is True, the
            ' user's window is left untouched.
            If exApp IsNot Nothing Then
                ' Failures during this cleanup are swallowed, so the exception reported below is
                ' always the original one and not one raised while shutting Excel down.
                Try
                    If Not exApp.Visible Then
                        If exBooks IsNot Nothing Then exBooks.Close(False)
                        exApp.Quit()
                    End If
                Catch
                End Try
            End If
            oSheet = Nothing
            exBooks = Nothing
            exApp = Nothing
            dtKQ = Nothing
            dtMoTa = Nothing
            ' The exception goes through the form's exception dialog, built from ExceptionMessage,
            ' and ex.Message is then passed on to ShowMessage.
            Dim f = New frmExceptionMessage(ExceptionMessage)
            f.ShowWithException(ex)
            ShowMessage(ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub

#End Region
#End Region

End Class
