' Stand-in for ComponentOne C1FlexGrid (C1.Win.C1FlexGrid): SaveExcel, which writes the grid's
' cells to an Excel file through NPOI (xlsx with FileFlags.OpenXml, xls otherwise).
Imports System.IO
Imports NPOI.SS.UserModel

Namespace C1.Win.C1FlexGrid

    Partial Public Class C1FlexGridBase

        Public Sub SaveExcel(fileName As String, sheetName As String, flags As FileFlags)
            FinishEditing(False)
            Dim wb As IWorkbook = If((flags And FileFlags.OpenXml) <> 0,
                                     CType(New NPOI.XSSF.UserModel.XSSFWorkbook(), IWorkbook),
                                     New NPOI.HSSF.UserModel.HSSFWorkbook())
            If String.IsNullOrEmpty(sheetName) Then sheetName = "Sheet1"
            Dim sh As ISheet = wb.CreateSheet(NPOI.SS.Util.WorkbookUtil.CreateSafeSheetName(sheetName))
            Dim withFixed As Boolean = (flags And FileFlags.IncludeFixedCells) <> 0
            Dim visibleOnly As Boolean = (flags And FileFlags.VisibleOnly) <> 0
            Dim asDisplayed As Boolean = (flags And FileFlags.AsDisplayed) <> 0
            Dim sel As CellRange = Selection
            Dim rowsOut As New List(Of Integer), colsOut As New List(Of Integer)
            For r As Integer = 0 To Rows.Count - 1
                If r < Rows.Fixed AndAlso Not withFixed Then Continue For
                If visibleOnly AndAlso Not Rows(r).Shown Then Continue For
                If r >= Rows.Fixed AndAlso (flags And FileFlags.SelectedRowsOnly) <> 0 AndAlso (r < sel.TopRow OrElse r > sel.BottomRow) Then Continue For
                rowsOut.Add(r)
            Next
            For c As Integer = 0 To Cols.Count - 1
                If c < Cols.Fixed AndAlso Not withFixed Then Continue For
                If visibleOnly AndAlso Not Cols(c).Visible Then Continue For
                colsOut.Add(c)
            Next
            Dim dateStyle As ICellStyle = wb.CreateCellStyle()
            dateStyle.DataFormat = wb.CreateDataFormat().GetFormat("dd/MM/yyyy")
            Dim boldStyle As ICellStyle = wb.CreateCellStyle()
            Dim bold As IFont = wb.CreateFont()
            bold.IsBold = True
            boldStyle.SetFont(bold)
            For i As Integer = 0 To rowsOut.Count - 1
                Dim r As Integer = rowsOut(i)
                Dim xr As IRow = sh.CreateRow(i)
                For j As Integer = 0 To colsOut.Count - 1
                    Dim c As Integer = colsOut(j)
                    Dim v As Object = GetData(r, c)
                    If v Is Nothing OrElse IsDBNull(v) Then Continue For
                    Dim cell As ICell = xr.CreateCell(j)
                    If r < Rows.Fixed OrElse c < Cols.Fixed Then
                        cell.SetCellValue(GetDataDisplay(r, c))
                        If r < Rows.Fixed Then cell.CellStyle = boldStyle
                    ElseIf TypeOf v Is Boolean Then
                        cell.SetCellValue(CBool(v))
                    ElseIf IsNumeric(v) AndAlso Not TypeOf v Is String Then
                        cell.SetCellValue(Convert.ToDouble(v))
                    ElseIf TypeOf v Is DateTime AndAlso Not asDisplayed Then
                        cell.SetCellValue(CDate(v))
                        cell.CellStyle = dateStyle
                    Else
                        cell.SetCellValue(If(asDisplayed, GetDataDisplay(r, c), Convert.ToString(v)))
                    End If
                Next
            Next
            For j As Integer = 0 To colsOut.Count - 1
                Dim c As Integer = colsOut(j)
                sh.SetColumnWidth(j, Math.Min(255 * 256, Math.Max(1, Cols(c).WidthDisplay) * 256 \ 7))
                If Not Cols(c).Visible Then sh.SetColumnHidden(j, True)
            Next
            If withFixed AndAlso (flags And FileFlags.NoFreezing) = 0 Then
                Dim fr As Integer = rowsOut.Where(Function(x) x < Rows.Fixed).Count()
                Dim fc As Integer = colsOut.Where(Function(x) x < Cols.Fixed).Count()
                If fr > 0 OrElse fc > 0 Then sh.CreateFreezePane(fc, fr)
            End If
            Using fs As New FileStream(fileName, FileMode.Create, FileAccess.Write)
                wb.Write(fs)
            End Using
        End Sub

    End Class

End Namespace
