' Exports the visible columns of the ListSelectedLot grid to a new, visible Excel worksheet, and
' fills one combo box from the value selected in another. InvocCallback builds the sheet from top
' to bottom: a merged title block in rows 2–4, captions in row 5, then one sheet row per grid data
' row from row 6 with a running number in column A, and finally borders, header styling and column
' auto-fit. The double-click handler passes its sender to Load_Data_Navigate, which turns the
' selected numeric value into an id for LoadCbo. Both report exceptions through ShowNotification
' and WriteLog.
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreSystem
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports C1.Win.C1Input
Imports TELDARA.Extensions
Imports Microsoft.Office.Interop
Partial Public Class SearchForm
    Inherits FormBase16
    ''' <summary>
    ''' Gates dtTime_MouseDoubleClick: while this is False the handler does nothing, so events
    ''' raised before it is set load no data.
    ''' </summary>
    Private _isLoadedOK As Boolean
    ''' <summary>
    ''' Writes the grid through late-bound Excel Cells calls, one cell at a time, so each row and
    ''' column position below comes from the fixed header row held in row.
    ''' </summary>
    Private Sub InvocCallback()
        Dim row_begin As Integer
        Dim xlApp As Microsoft.Office.Interop.Excel.Application
        Dim xlWorkBook As Microsoft.Office.Interop.Excel.Workbook
        Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim row, Col As Integer
        Dim colIndex, rowIndex As Integer
        Dim borderRows As Integer
        ' Starts a new Excel instance with a new workbook and adds the sheet that receives the
        ' export; the loop below removes sheets whose names don't match the compared text.
        xlApp = New Microsoft.Office.Interop.Excel.Application
        xlWorkBook = xlApp.Workbooks.Add()
        xlWorkSheet = xlWorkBook.Worksheets.Add

        If LCase(xlApp.Sheets(xlWorkSheet.Name).Name) <> "" Then
            xlApp.Sheets(xlWorkSheet.Name).Name = ""
        End If
        For Each sheet As Microsoft.Office.Interop.Excel.Worksheet In xlWorkBook.Worksheets
            If LCase(sheet.Name) <> "" Then
                xlApp.Sheets(sheet.Name).Select()
                xlApp.ActiveWindow.SelectedSheets.Delete()
            End If
        Next
        ' The application is shown before any cell is written, so the user sees the sheet fill in
        ' as the loops run.
        xlApp.Visible = True

        GetVisibleColCount()
        row_begin = GetDataRowCount() + 4
        ' Captions go in row 5 and grid data row n goes in sheet row 5 + n. The title block uses
        ' rows 2–4 (row - 3 to row - 1).
        row = 5
        If xlApp.Workbooks.Count > 0 Then
            xlApp.Sheets(xlWorkSheet.Name).Select()
            xlWorkSheet.Cells(row - 3, 1) = ""
            Col = 0
            ' Starts at grid column 0 and numbers the visible columns from 1. Example with grid
            ' columns 0, 1 and 2 visible: their captions go to A5, B5 and C5, then A5 is
            ' overwritten by the line below, which keeps column A as the numbering column.
            For colIndex = 0 To Me.ListSelectedLot.Cols.Count - 1
                If Me.ListSelectedLot.Cols(colIndex).Visible Then
                    Col = Col + 1
                    xlApp.Cells(row, Col).Value = Trim(Me.ListSelectedLot.Cols(colIndex).Caption.ToString)
                    xlApp.Cells(row, 1).Value = ""
                End If
            Next

            Col = 0
            For rowIndex = 1 To GetDataRowCount()
                ' Starts at grid column 1, and each value is written to Col + 1. With the same
                ' example, grid columns 1 and 2 land in B and C, under their captions. Grid rows 1
                ' to GetDataRowCount are read, so grid row 0 is not exported.
                For colIndex = 1 To Me.ListSelectedLot.Cols.Count - 1
                    If Me.ListSelectedLot.Cols(colIndex).Visible Then
                        Col = Col + 1
                        ' Only columns whose type name matches the compared text and whose cell is
                        ' not DBNull go through Format. Every other cell is written as ToString
                        ' text, which for DBNull is an empty string.
                        If Me.ListSelectedLot.Cols(colIndex).DataType.Name.ToString = "" And Not IsDBNull(Me.ListSelectedLot(rowIndex, colIndex)) Then
                            xlApp.Cells(row + rowIndex, Col + 1).Value = Format(Me.ListSelectedLot(rowIndex, colIndex), "")
                        Else
                            xlApp.Cells(row + rowIndex, Col + 1).Value = Me.ListSelectedLot(rowIndex, colIndex).ToString
                        End If
                    End If
                Next
                ' Column A holds the row's 1-based number. Col is reset so the next row starts its
                ' columns from B again.
                xlApp.Cells(row + rowIndex, 1).Value = rowIndex
                Col = 0
            Next

            ' The range reaches GetVisibleColCount() + 1 columns so that the extra numbering
            ' column A is included in the merged title.
            With xlWorkSheet.Range(xlWorkSheet.Cells(row - 3, 1), xlWorkSheet.Cells(row - 1, GetVisibleColCount() + 1))
                .HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                .VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                .WrapText = False
                .Orientation = 0
                .AddIndent = False
                .IndentLevel = 0
                .ShrinkToFit = False
                .MergeCells = True
            End With
            With xlWorkSheet.Range(xlWorkSheet.Cells(row - 3, 1), xlWorkSheet.Cells(row - 1, GetVisibleColCount() + 1)).Font
                .Name = "Times New Roman"
                .FontStyle = ""
                .Size = 12
                .Strikethrough = False
                .Superscript = False
                .Subscript = False
                .OutlineFont = False
                .Shadow = False
                .Underline = Excel.XlUnderlineStyle.xlUnderlineStyleNone
                .ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
            End With

            Dim fontTitle As Microsoft.Office.Interop.Excel.Font = xlWorkSheet.Range(xlWorkSheet.Cells(row, 1), xlWorkSheet.Cells(row, GetVisibleColCount() + 1)).Font
            With fontTitle
                .Name = "Times New Roman"
                .FontStyle = "Regular"
                .Size = 11
                .Strikethrough = False
                .Superscript = False
                .Subscript = False
                .OutlineFont = False
                .Shadow = False
                .Underline = Excel.XlUnderlineStyle.xlUnderlineStyleNone
                .ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
            End With

            ' The outer edges and the vertical grid lines cover the header row plus all data rows,
            ' from row 5 to row 5 + GetDataRowCount().
            With xlWorkSheet.Range(xlWorkSheet.Cells(row, 1), xlWorkSheet.Cells(row + GetDataRowCount(), GetVisibleColCount() + 1)).Borders(Excel.XlBordersIndex.xlEdgeLeft)
                .LineStyle = Excel.XlLineStyle.xlContinuous
                .Weight = Excel.XlBorderWeight.xlThin
                .ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
            End With
            With xlWorkSheet.Range(xlWorkSheet.Cells(row, 1), xlWorkSheet.Cells(row + GetDataRowCount(), GetVisibleColCount() + 1)).Borders(Excel.XlBordersIndex.xlEdgeTop)
                .LineStyle = Excel.XlLineStyle.xlContinuous
                .Weight = Excel.XlBorderWeight.xlThin
                .ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
            End With
            With xlWorkSheet.Range(xlWorkSheet.Cells(row, 1), xlWorkSheet.Cells(row + GetDataRowCount(), GetVisibleColCount() + 1)).Borders(Excel.XlBordersIndex.xlEdgeBottom)
                .LineStyle = Excel.XlLineStyle.xlContinuous
                .Weight = Excel.XlBorderWeight.xlThin
                .ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
            End With
            With xlWorkSheet.Range(xlWorkSheet.Cells(row, 1), xlWorkSheet.Cells(row + GetDataRowCount(), GetVisibleColCount() + 1)).Borders(Excel.XlBordersIndex.xlEdgeRight)
                .LineStyle = Excel.XlLineStyle.xlContinuous
                .Weight = Excel.XlBorderWeight.xlThin
                .ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
            End With
            With xlWorkSheet.Range(xlWorkSheet.Cells(row, 1), xlWorkSheet.Cells(row + GetDataRowCount(), GetVisibleColCount() + 1)).Borders(Excel.XlBordersIndex.xlInsideVertical)
                .LineStyle = Excel.XlLineStyle.xlContinuous
                .Weight = Excel.XlBorderWeight.xlThin
                .ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
            End With

            ' The row count used here is never less than 1. With no data rows the range would
            ' cover row 5 alone and have no inside horizontal lines; forcing 1 makes it rows 5–6.
            borderRows = 0
            If GetDataRowCount() <> 0 Then
                borderRows = GetDataRowCount()
            Else
                borderRows = 1
            End If
            With xlWorkSheet.Range(xlWorkSheet.Cells(row, 1), xlWorkSheet.Cells(row + borderRows, GetVisibleColCount() + 1)).Borders(Excel.XlBordersIndex.xlInsideHorizontal)
                .LineStyle = Excel.XlLineStyle.xlDot
                .Weight = Excel.XlBorderWeight.xlThin
                .ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
            End With

            ' The header row wraps long captions and is not merged, unlike the title block above
            ' it.
            With xlWorkSheet.Range(xlWorkSheet.Cells(row, 1), xlWorkSheet.Cells(row, GetVisibleColCount() + 1))
                .HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                .VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                .WrapText = True
                .Orientation = 0
                .AddIndent = False
                .IndentLevel = 0
                .ShrinkToFit = False
                .MergeCells = False
            End With
            With xlWorkSheet.Range(xlWorkSheet.Cells(row, 1), xlWorkSheet.Cells(row, GetVisibleColCount() + 1)).Interior
                ' Gives the header row a solid fill with palette index 15.
                .ColorIndex = 15
                .Pattern = Excel.XlPattern.xlPatternSolid
                .PatternColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
            End With
            ' This continuous line replaces the dotted inside line under the header, which
            ' separates the captions from the data.
            With xlWorkSheet.Range(xlWorkSheet.Cells(row, 1), xlWorkSheet.Cells(row, GetVisibleColCount() + 1)).Borders(Excel.XlBordersIndex.xlEdgeBottom)
                .LineStyle = Excel.XlLineStyle.xlContinuous
                .Weight = Excel.XlBorderWeight.xlThin
                .ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
            End With
            ' AutoFit runs last, so widths are measured from the final text and fonts.
            xlWorkSheet.Columns.AutoFit()
        End If

    End Sub
    ''' <summary>
    ''' Sends the sender in as the navigation combo box. A sender that isn't a BitsComboBox fails
    ''' that conversion, and the Catch below shows and logs the error.
    ''' </summary>
    Private Sub dtTime_MouseDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If _isLoadedOK Then
            Try
                Load_Data_Navigate(sender, cboTextName, "tbl_DMTEXT", "IDMAX", "MA_TEXT", "TEXT1", "TEXT2")
            Catch ex As Exception
                ShowNotification(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                WriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            End Try

        End If
    End Sub
    ''' <summary>
    ''' Leaves cboName unchanged when nothing is selected or when the selected value is not numeric.
    ''' In the other case the value becomes the id that LoadCbo receives along with the table,
    ''' column and filter names.
    ''' </summary>
    Public Sub Load_Data_Navigate(ByVal cboNavigate As BitsComboBox, ByVal cboName As BitsComboBox, ByVal tableName As String, ByVal strID As String, ByVal strDisplayMember As String, ByVal strName As String, Optional ByVal strFilterName As String = "")
        Dim id As Integer = -1
        Try
            If cboNavigate.SelectedIndex <> -1 Then
                If IsNumeric(cboNavigate.SelectedValue) = False Then
                    Return
                Else
                    ' The conversion to Integer is implicit; IsNumeric was checked just above, so
                    ' this line is reached only for numeric values.
                    id = cboNavigate.SelectedValue
                End If
                LoadCbo(cboName, tableName, strID, strDisplayMember, strName, strFilterName, id)
            End If
        Catch ex As Exception
            ' Errors from LoadCbo are shown to the user and logged under this method's name rather
            ' than passed back to the caller.
            ShowNotification(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            WriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub

End Class
