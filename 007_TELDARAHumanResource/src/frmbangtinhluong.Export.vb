' Copies the visible columns and the flagged rows of grdMaster into a new, visible Excel workbook,
' then formats them as a bordered table under a merged title block. XuatExcel drives the export.
' It calls Get_SoCotNgay and Get_SoDong many times to size the title, header and border ranges,
' and each call rescans the grid, so the grid must not change while the export runs. The data loop
' and Get_SoDong apply the same row test with opposite sense, which keeps the bordered range in
' step with the rows written. The Resize handler reloads both data lists and lays out the form
' again whenever it is resized while visible.
Imports TELDARA.CoreLib
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class frmbangtinhluong
    Inherits FormBase16

    '-----------------------------------------------------------------
    ' Xuất bảng lương ra Excel
    '-----------------------------------------------------------------
    Private Sub XuatExcel()
        Dim i, j As Integer
        Dim eApp As Excel.Application
        Dim wb As Excel.Workbook
        Dim ws As Excel.Worksheet, iRow As Integer, jCol As Integer, colCount As Integer
        Dim wsItem As Excel.Worksheet
        Dim soDong As Integer
        ' Each export starts its own Excel instance and workbook through COM interop.
        eApp = New Excel.Application
        wb = eApp.Workbooks.Add

        'Tạo mới Sheet

        ws = wb.Worksheets.Add
        If Trim(eApp.Sheets(ws.Name).Name) <> "" Then
            eApp.Sheets(ws.Name).Name = ""
        End If
        ' Walks the workbook's sheets and deletes each one that passes the name test, by selecting
        ' it and then deleting the window's selected sheets.
        For Each wsItem In wb.Worksheets
            If Trim(wsItem.Name) <> "" Then
                eApp.Sheets(wsItem.Name).Select()
                eApp.ActiveWindow.SelectedSheets.Delete()
            End If
        Next

        eApp.Visible = True
        Get_SoCotNgay()
        colCount = Get_SoDong() + 4

        ' The n-th exported grid row lands on sheet row iRow + n, so the first goes to row 6.
        iRow = 5 ' Ka bat dau viet dong tiep theo
        If eApp.Workbooks.Count > 0 Then
            ' eApp.Cells addresses the active sheet, so ws is selected before the header and data
            ' writes that go through eApp.
            eApp.Sheets(ws.Name).Select()
            ' The title text goes in row 2 (iRow - 3), which is the top-left cell of the block
            ' merged below.
            ws.Cells(iRow - 3, 1) = "ACCMEMBER"

            'Tao tieu de
            jCol = 0 ' Ka bat dau viet cot tiep theo
            ' The header pass counts visible columns from index 0 and writes their trimmed,
            ' upper-cased captions to sheet columns 1, 2 and so on. Each visible column also
            ' rewrites sheet column 1 with the row-number caption, so that caption is what remains
            ' there.
            For j = 0 To grdMaster.Cols.Count - 1
                If grdMaster.Cols(j).Visible Then
                    jCol = jCol + 1
                    eApp.Cells(iRow, jCol).Value = Trim(UCase(grdMaster.Cols(j).Caption))
                    eApp.Cells(iRow, 1).Value = "Số thứ tự"
                End If
            Next

            'Viết dữ liệu
            jCol = 0
            ' iOut counts only the rows that are exported, so skipped grid rows leave no gaps. For
            ' example, if grid rows 1 and 3 are kept and row 2 is skipped, they land on sheet rows
            ' 6 and 7, numbered 1 and 2.
            Dim iOut As Integer = 0
            For i = 1 To grdMaster.Rows.Count - 1
                ' Rows whose value under this key equals 0 are skipped, and Get_SoDong counts rows
                ' with the inverse test.
                If grdMaster.Rows(i)("") = 0 Then Continue For
                iOut = iOut + 1
                ' The data pass covers grid columns 1 to Count - 2 and writes each visible one at
                ' jCol + 1, so data starts in sheet column 2 and column 1 is left for the running
                ' number.
                For j = 1 To grdMaster.Cols.Count - 2
                    If grdMaster.Cols(j).Visible Then
                        jCol = jCol + 1
                        If UCase(grdMaster.Cols(j).DataType.ToString) = "" And Not IsNothing(grdMaster(i, j)) Then
                            eApp.Cells(iRow + iOut, jCol + 1).Value = Format(grdMaster(i, j), "")
                        Else
                            eApp.Cells(iRow + iOut, jCol + 1).Value = Convert.ToString(grdMaster(i, j))
                        End If
                    End If
                Next
                eApp.Cells(iRow + iOut, 1).Value = iOut
                ' Reset so the next exported row starts again at sheet column 2.
                jCol = 0
            Next

            'formating
            With ws.Range(ws.Cells(iRow - 3, 1), ws.Cells(iRow - 1, Get_SoCotNgay() + 1))
                ' Rows 2 to 4, across every exported column plus the number column, become one
                ' merged, centred title cell.
                .HorizontalAlignment = XlHAlign.xlHAlignCenter
                .VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                .WrapText = False
                .Orientation = 0
                .AddIndent = False
                .IndentLevel = 0
                .ShrinkToFit = False
                .MergeCells = True
            End With

            With ws.Range(ws.Cells(iRow - 3, 1), ws.Cells(iRow - 1, Get_SoCotNgay() + 1)).Font
                .Name = "Times New Roman"
                .FontStyle = "Bold"
                .Size = 12
                .Strikethrough = False
                .Superscript = False
                .Subscript = False
                .OutlineFont = False
                .Shadow = False
                .Underline = XlUnderlineStyle.xlUnderlineStyleNone
                .ColorIndex = XlColorIndex.xlColorIndexAutomatic
            End With

            ' Header row font, applied to the same width as the title block.
            With ws.Range(ws.Cells(iRow, 1), ws.Cells(iRow, Get_SoCotNgay() + 1)).Font
                .Name = "Times New Roman"
                .FontStyle = "Regular"
                .Size = 11
                .Strikethrough = False
                .Superscript = False
                .Subscript = False
                .OutlineFont = False
                .Shadow = False
                .Underline = XlUnderlineStyle.xlUnderlineStyleNone
                .ColorIndex = XlColorIndex.xlColorIndexAutomatic
            End With

            'Set cac duong ke bang
            With ws.Range(ws.Cells(iRow, 1), ws.Cells(iRow + Get_SoDong(), Get_SoCotNgay() + 1)).Borders(XlBordersIndex.xlEdgeLeft)
                ' The outer borders span the header row plus one row per exported data row, from
                ' iRow to iRow + Get_SoDong(). With 3 kept rows, that is sheet rows 5 to 8.
                .LineStyle = XlLineStyle.xlContinuous
                .Weight = XlBorderWeight.xlThin
                .ColorIndex = XlColorIndex.xlColorIndexAutomatic
            End With

            With ws.Range(ws.Cells(iRow, 1), ws.Cells(iRow + Get_SoDong(), Get_SoCotNgay() + 1)).Borders(XlBordersIndex.xlEdgeTop)
                .LineStyle = XlLineStyle.xlContinuous
                .Weight = XlBorderWeight.xlThin
                .ColorIndex = XlColorIndex.xlColorIndexAutomatic
            End With

            With ws.Range(ws.Cells(iRow, 1), ws.Cells(iRow + Get_SoDong(), Get_SoCotNgay() + 1)).Borders(XlBordersIndex.xlEdgeBottom)
                .LineStyle = XlLineStyle.xlContinuous
                .Weight = XlBorderWeight.xlThin
                .ColorIndex = XlColorIndex.xlColorIndexAutomatic
            End With

            With ws.Range(ws.Cells(iRow, 1), ws.Cells(iRow + Get_SoDong(), Get_SoCotNgay() + 1)).Borders(XlBordersIndex.xlEdgeRight)
                .LineStyle = XlLineStyle.xlContinuous
                .Weight = XlBorderWeight.xlThin
                .ColorIndex = XlColorIndex.xlColorIndexAutomatic
            End With

            With ws.Range(ws.Cells(iRow, 1), ws.Cells(iRow + Get_SoDong(), Get_SoCotNgay() + 1)).Borders(XlBordersIndex.xlInsideVertical)
                .LineStyle = XlLineStyle.xlContinuous
                .Weight = XlBorderWeight.xlThin
                .ColorIndex = XlColorIndex.xlColorIndexAutomatic
            End With

            soDong = 0
            ' With no exported rows the range would be the header row alone, which has no inside
            ' horizontal edge. Forcing soDong to 1 keeps the range two rows tall.
            If Get_SoDong() = 0 Then
                soDong = 1
            Else
                soDong = Get_SoDong()
            End If

            With ws.Range(ws.Cells(iRow, 1), ws.Cells(iRow + soDong, Get_SoCotNgay() + 1)).Borders(XlBordersIndex.xlInsideHorizontal)
                .LineStyle = XlLineStyle.xlDot
                .Weight = XlBorderWeight.xlThin
                .ColorIndex = XlColorIndex.xlColorIndexAutomatic
            End With

            ' The header row wraps its captions instead of merging, unlike the title block above
            ' it.
            With ws.Range(ws.Cells(iRow, 1), ws.Cells(iRow, Get_SoCotNgay() + 1))
                .HorizontalAlignment = XlHAlign.xlHAlignCenter
                .VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                .WrapText = True
                .Orientation = 0
                .AddIndent = False
                .IndentLevel = 0
                .ShrinkToFit = False
                .MergeCells = False
            End With

            With ws.Range(ws.Cells(iRow, 1), ws.Cells(iRow, Get_SoCotNgay() + 1)).Interior
                .ColorIndex = 15
                .Pattern = XlPattern.xlPatternSolid
                .PatternColorIndex = XlColorIndex.xlColorIndexAutomatic
            End With

            With ws.Range(ws.Cells(iRow, 1), ws.Cells(iRow, Get_SoCotNgay() + 1)).Borders(XlBordersIndex.xlEdgeBottom)
                .LineStyle = XlLineStyle.xlContinuous
                .Weight = XlBorderWeight.xlThin
                .ColorIndex = XlColorIndex.xlColorIndexAutomatic
            End With

            ' AutoFit runs after every write and format, so column widths reflect the final cell
            ' contents.
            ws.Columns.AutoFit()
        End If

    End Sub

    ''' <summary>
    ''' Counts visible grid columns from index 1 onward. Callers add 1 for the row-number column, so
    ''' 4 visible columns give sheet columns 1 to 5.
    ''' </summary>
    Private Function Get_SoCotNgay() As Integer
        Dim SoCot, i As Integer
        SoCot = 0
        For i = 1 To grdMaster.Cols.Count - 1
            If grdMaster.Cols(i).Visible Then
                SoCot = SoCot + 1
            End If
        Next
        Return SoCot

    End Function
    ''' <summary>
    ''' Counts the grid rows from index 1 that pass the non-zero test, which are the same rows that
    ''' XuatExcel writes.
    ''' </summary>
    Private Function Get_SoDong() As Integer
        Dim SoDong, i As Integer
        SoDong = 0
        For i = 1 To grdMaster.Rows.Count - 1
            If grdMaster.Rows(i)("") <> 0 Then
                SoDong = SoDong + 1
            End If
        Next
        Return SoDong
    End Function
    '-----------------------------------------------------------------
    ' load du lieu bang luong
    '-----------------------------------------------------------------


    Private Sub frmbangtinhluong_Resize(sender As Object, e As System.EventArgs) Handles MyBase.Resize
        ' Runs only while the form is shown, and then on every resize event. It reloads both lists
        ' before AdjustLayout(12) arranges the controls.
        If Me.Visible Then
            load_DSBangLuong()
            load_BangLuong()
            grdMaster_RowCountChanged()
            AdjustLayout(12)
        End If
    End Sub
    Private Sub grdMaster_RowCountChanged()


    End Sub

End Class
