' Stand-in for ComponentOne C1Excel (C1.C1Excel): a workbook held in memory (sheets, cells with
' values and styles, row heights and column widths in twips, merged ranges, frozen rows) that is
' read and written as a real .xls or .xlsx file through NPOI.
Imports System.IO
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util

Namespace C1.C1Excel

    Public Enum FileFormat
        [Default] = 0
        Biff8 = 1
        OpenXml = 2
    End Enum

    Public Enum XLAlignHorzEnum
        General = 0
        Left = 1
        Center = 2
        Right = 3
        Fill = 4
        Justify = 5
        Undefined = 255
    End Enum

    Public Enum XLAlignVertEnum
        Top = 0
        Center = 1
        Bottom = 2
        Justify = 3
        Undefined = 255
    End Enum

    Public Enum XLLineStyleEnum
        None = 0
        Thin = 1
        Medium = 2
        Dashed = 3
        Dotted = 4
        Thick = 5
        [Double] = 6
        Hair = 7
    End Enum

    ''' <summary>How a cell looks: number format, font, alignment, borders, fill and wrapping.</summary>
    Public Class XLStyle
        Public Sub New(book As C1XLBook)
            Me.Book = book
        End Sub
        Public ReadOnly Property Book As C1XLBook
        ''' <summary>Excel number format ("#,##0.##", "dd/MM/yyyy"); .NET standard formats such as N2 are turned into Excel ones.</summary>
        Public Property Format As String = ""
        Public Property Font As Font
        Public Property AlignHorz As XLAlignHorzEnum = XLAlignHorzEnum.Undefined
        Public Property AlignVert As XLAlignVertEnum = XLAlignVertEnum.Undefined
        Public Property BorderTop As XLLineStyleEnum
        Public Property BorderLeft As XLLineStyleEnum
        Public Property BorderRight As XLLineStyleEnum
        Public Property BorderBottom As XLLineStyleEnum
        Public Property BackColor As Color = Color.Empty
        Public Property ForeColor As Color = Color.Empty
        Public Property WordWrap As Boolean
    End Class

    Public Class XLCell
        Public Property Value As Object
        Public Property Style As XLStyle
    End Class

    Public Class XLRow
        ''' <summary>Height in twips; -1 for the sheet's default.</summary>
        Public Property Height As Integer = -1
        Public Property Visible As Boolean = True
    End Class

    Public Class XLColumn
        ''' <summary>Width in twips; -1 for the sheet's default.</summary>
        Public Property Width As Integer = -1
        Public Property Visible As Boolean = True
    End Class

    ''' <summary>Rows or columns of a sheet; asking for one past the end adds it.</summary>
    Public Class XLRowColCollection(Of T As New)
        Implements IEnumerable
        Friend ReadOnly List As New List(Of T)
        Default Public ReadOnly Property Item(index As Integer) As T
            Get
                Reach(index)
                Return List(index)
            End Get
        End Property
        Friend Sub Reach(index As Integer)
            While List.Count <= index
                List.Add(New T())
            End While
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property
        ''' <summary>Number of rows (columns) at the top (left) that stay in view when scrolling.</summary>
        Public Property Frozen As Integer
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    ''' <summary>A block of cells; once added to a sheet's MergedCells its Style applies to all of them.</summary>
    Public Class XLCellRange
        Private _style As XLStyle
        Friend Sheet As XLSheet
        Public Sub New(rowFrom As Integer, rowTo As Integer, colFrom As Integer, colTo As Integer)
            Me.RowFrom = Math.Min(rowFrom, rowTo) : Me.RowTo = Math.Max(rowFrom, rowTo)
            Me.ColumnFrom = Math.Min(colFrom, colTo) : Me.ColumnTo = Math.Max(colFrom, colTo)
        End Sub
        Public ReadOnly Property RowFrom As Integer
        Public ReadOnly Property RowTo As Integer
        Public ReadOnly Property ColumnFrom As Integer
        Public ReadOnly Property ColumnTo As Integer
        Public Property Style As XLStyle
            Get
                Return _style
            End Get
            Set(value As XLStyle)
                _style = value
                ApplyStyle()
            End Set
        End Property
        Friend Sub ApplyStyle()
            If Sheet Is Nothing OrElse _style Is Nothing Then Return
            For r As Integer = RowFrom To RowTo
                For c As Integer = ColumnFrom To ColumnTo
                    Sheet(r, c).Style = _style
                Next
            Next
        End Sub
    End Class

    Public Class XLCellRangeCollection
        Implements IEnumerable
        Private ReadOnly _sheet As XLSheet
        Friend ReadOnly List As New List(Of XLCellRange)
        Friend Sub New(sheet As XLSheet)
            _sheet = sheet
        End Sub
        Public Function Add(range As XLCellRange) As XLCellRange
            range.Sheet = _sheet
            List.Add(range)
            range.ApplyStyle()
            Return range
        End Function
        Public Function Add(rowFrom As Integer, colFrom As Integer, rowCount As Integer, colCount As Integer) As XLCellRange
            Return Add(New XLCellRange(rowFrom, rowFrom + rowCount - 1, colFrom, colFrom + colCount - 1))
        End Function
        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer) As XLCellRange
            Get
                Return List(index)
            End Get
        End Property
        Public Sub Clear()
            List.Clear()
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    Public Class XLSheet
        Private ReadOnly _cells As New Dictionary(Of Long, XLCell)

        Friend Sub New(book As C1XLBook, name As String)
            Me.Book = book
            Me.Name = name
            MergedCells = New XLCellRangeCollection(Me)
        End Sub

        Public ReadOnly Property Book As C1XLBook
        Public Property Name As String
        Public ReadOnly Property Rows As New XLRowColCollection(Of XLRow)
        Public ReadOnly Property Columns As New XLRowColCollection(Of XLColumn)
        Public ReadOnly Property MergedCells As XLCellRangeCollection
        ''' <summary>Row height in twips used where a row sets none (15 points).</summary>
        Public Property DefaultRowHeight As Integer = 300
        ''' <summary>Column width in twips used where a column sets none.</summary>
        Public Property DefaultColumnWidth As Integer = 1440

        ''' <summary>The cell at (row, col), 0-based; asking for it makes the rows and columns reach it.</summary>
        Default Public ReadOnly Property Item(row As Integer, col As Integer) As XLCell
            Get
                Return GetCell(row, col)
            End Get
        End Property
        Public Function GetCell(row As Integer, col As Integer) As XLCell
            Dim key As Long = CLng(row) << 16 Or col
            Dim cell As XLCell = Nothing
            If Not _cells.TryGetValue(key, cell) Then
                cell = New XLCell()
                _cells(key) = cell
                Rows.Reach(row)
                Columns.Reach(col)
            End If
            Return cell
        End Function
        Friend Iterator Function Cells() As IEnumerable(Of KeyValuePair(Of Point, XLCell))
            For Each kv As KeyValuePair(Of Long, XLCell) In _cells
                Yield New KeyValuePair(Of Point, XLCell)(New Point(CInt(kv.Key And &HFFFF), CInt(kv.Key >> 16)), kv.Value)
            Next
        End Function
    End Class

    Public Class XLSheetCollection
        Implements IEnumerable
        Private ReadOnly _book As C1XLBook
        Private ReadOnly _list As New List(Of XLSheet)
        Friend Sub New(book As C1XLBook)
            _book = book
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer) As XLSheet
            Get
                Return _list(index)
            End Get
        End Property
        ''' <summary>The sheet with this name (case-insensitive), or Nothing.</summary>
        Default Public ReadOnly Property Item(name As String) As XLSheet
            Get
                Return _list.FirstOrDefault(Function(s) String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property
        Public Function Add(name As String) As XLSheet
            Dim s As New XLSheet(_book, name)
            _list.Add(s)
            Return s
        End Function
        Public Function Add() As XLSheet
            Dim n As Integer = _list.Count + 1
            While Item("Sheet" & n) IsNot Nothing
                n += 1
            End While
            Return Add("Sheet" & n)
        End Function
        Public Sub Remove(name As String)
            _list.Remove(Item(name))
        End Sub
        Public Sub Clear()
            _list.Clear()
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    Public Class C1XLBook
        Public Sub New()
            Sheets = New XLSheetCollection(Me)
            Clear()
        End Sub

        Public ReadOnly Property Sheets As XLSheetCollection

        ''' <summary>Empties the book, leaving one sheet "Sheet1".</summary>
        Public Sub Clear()
            Sheets.Clear()
            Sheets.Add("Sheet1")
        End Sub

        Public Shared Function PixelsToTwips(pixels As Double) As Integer
            Return CInt(Math.Round(pixels * 15))
        End Function
        Public Shared Function TwipsToPixels(twips As Double) As Integer
            Return CInt(Math.Round(twips / 15))
        End Function

#Region "Load"
        Public Sub Load(fileName As String)
            Using fs As New FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Load(fs, FileFormat.Default)
            End Using
        End Sub
        Public Sub Load(fileName As String, format As FileFormat)
            Using fs As New FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Load(fs, format)
            End Using
        End Sub
        ''' <summary>Reads a .xls or .xlsx (also templates): sheets, cell values, merged ranges, sizes.</summary>
        Public Sub Load(stream As Stream, format As FileFormat)
            Dim wb As IWorkbook = WorkbookFactory.Create(stream)
            Sheets.Clear()
            For i As Integer = 0 To wb.NumberOfSheets - 1
                Dim sh As ISheet = wb.GetSheetAt(i)
                Dim xs As XLSheet = Sheets.Add(sh.SheetName)
                xs.DefaultRowHeight = sh.DefaultRowHeight * 15 \ 20
                For Each row As IRow In sh
                    If row.Height <> sh.DefaultRowHeight Then xs.Rows(row.RowNum).Height = row.Height * 15 \ 20
                    For Each cell As ICell In row.Cells
                        Dim v As Object = ReadValue(cell, cell.CellType)
                        If v IsNot Nothing Then xs(cell.RowIndex, cell.ColumnIndex).Value = v
                    Next
                Next
                For k As Integer = 0 To sh.NumMergedRegions - 1
                    Dim a As CellRangeAddress = sh.GetMergedRegion(k)
                    xs.MergedCells.Add(New XLCellRange(a.FirstRow, a.LastRow, a.FirstColumn, a.LastColumn))
                Next
                For c As Integer = 0 To xs.Columns.Count - 1
                    xs.Columns(c).Width = CInt(sh.GetColumnWidth(c) * 1440L \ (256 * 12))
                Next
            Next
            If Sheets.Count = 0 Then Sheets.Add("Sheet1")
        End Sub
        Private Shared Function ReadValue(cell As ICell, type As CellType) As Object
            Select Case type
                Case CellType.Numeric
                    If DateUtil.IsCellDateFormatted(cell) Then Return cell.DateCellValue
                    Return cell.NumericCellValue
                Case CellType.String : Return cell.StringCellValue
                Case CellType.Boolean : Return cell.BooleanCellValue
                Case CellType.Formula : Return ReadValue(cell, cell.CachedFormulaResultType)
            End Select
            Return Nothing
        End Function
#End Region

#Region "Save"
        ''' <summary>Writes the book; the format follows the extension (.xlsx is OpenXml, others BIFF8).</summary>
        Public Sub Save(fileName As String)
            Dim ext As String = Path.GetExtension(fileName).ToLowerInvariant()
            Save(fileName, If(ext = ".xlsx" OrElse ext = ".xlsm", FileFormat.OpenXml, FileFormat.Biff8))
        End Sub
        Public Sub Save(fileName As String, format As FileFormat)
            Using fs As New FileStream(fileName, FileMode.Create, FileAccess.Write)
                Save(fs, format)
            End Using
        End Sub
        Public Sub Save(stream As Stream, format As FileFormat)
            Dim wb As IWorkbook = If(format = FileFormat.OpenXml,
                                     CType(New NPOI.XSSF.UserModel.XSSFWorkbook(), IWorkbook),
                                     New NPOI.HSSF.UserModel.HSSFWorkbook())
            Dim styles As New Dictionary(Of Tuple(Of XLStyle, Boolean), ICellStyle)
            For Each xs As XLSheet In Sheets
                Dim sh As ISheet = wb.CreateSheet(WorkbookUtil.CreateSafeSheetName(xs.Name))
                sh.DefaultRowHeight = CShort(Math.Min(Short.MaxValue, xs.DefaultRowHeight * 20 \ 15))
                For Each kv As KeyValuePair(Of Point, XLCell) In xs.Cells()
                    Dim rowIndex As Integer = kv.Key.Y, colIndex As Integer = kv.Key.X
                    Dim row As IRow = If(sh.GetRow(rowIndex), sh.CreateRow(rowIndex))
                    Dim cell As ICell = row.CreateCell(colIndex)
                    Dim v As Object = kv.Value.Value
                    If v Is Nothing OrElse IsDBNull(v) Then
                    ElseIf TypeOf v Is Boolean Then
                        cell.SetCellValue(CBool(v))
                    ElseIf TypeOf v Is DateTime Then
                        cell.SetCellValue(CDate(v))
                    ElseIf TypeOf v Is String OrElse TypeOf v Is Char Then
                        cell.SetCellValue(v.ToString())
                    ElseIf IsNumeric(v) Then
                        cell.SetCellValue(Convert.ToDouble(v))
                    Else
                        cell.SetCellValue(v.ToString())
                    End If
                    Dim st As XLStyle = kv.Value.Style
                    ' A date with no number format of its own is shown as a date, not as its serial number.
                    Dim asDate As Boolean = TypeOf v Is DateTime AndAlso (st Is Nothing OrElse String.IsNullOrEmpty(st.Format))
                    If st IsNot Nothing OrElse asDate Then
                        Dim key As Tuple(Of XLStyle, Boolean) = Tuple.Create(st, asDate)
                        Dim cs As ICellStyle = Nothing
                        If Not styles.TryGetValue(key, cs) Then
                            cs = MakeStyle(wb, If(st, New XLStyle(Me)), asDate)
                            styles(key) = cs
                        End If
                        cell.CellStyle = cs
                    End If
                Next
                For r As Integer = 0 To xs.Rows.Count - 1
                    Dim xr As XLRow = xs.Rows.List(r)
                    If xr.Height < 0 AndAlso xr.Visible Then Continue For
                    Dim row As IRow = If(sh.GetRow(r), sh.CreateRow(r))
                    If xr.Height >= 0 Then row.Height = CShort(Math.Min(Short.MaxValue, xr.Height * 20 \ 15))
                    If Not xr.Visible Then row.ZeroHeight = True
                Next
                For c As Integer = 0 To xs.Columns.Count - 1
                    Dim xc As XLColumn = xs.Columns.List(c)
                    If xc.Width >= 0 Then sh.SetColumnWidth(c, CInt(Math.Min(255 * 256, xc.Width * 256L * 12 \ 1440)))
                    If Not xc.Visible Then sh.SetColumnHidden(c, True)
                Next
                For Each m As XLCellRange In xs.MergedCells
                    If m.RowFrom = m.RowTo AndAlso m.ColumnFrom = m.ColumnTo Then Continue For
                    sh.AddMergedRegion(New CellRangeAddress(m.RowFrom, m.RowTo, m.ColumnFrom, m.ColumnTo))
                Next
                If xs.Rows.Frozen > 0 OrElse xs.Columns.Frozen > 0 Then sh.CreateFreezePane(xs.Columns.Frozen, xs.Rows.Frozen)
            Next
            wb.Write(stream, True)
        End Sub

        Private Shared Function MakeStyle(wb As IWorkbook, st As XLStyle, asDate As Boolean) As ICellStyle
            Dim cs As ICellStyle = wb.CreateCellStyle()
            Dim fmt As String = If(asDate, "dd/MM/yyyy", ExcelFormat(st.Format))
            If Not String.IsNullOrEmpty(fmt) Then cs.DataFormat = wb.CreateDataFormat().GetFormat(fmt)
            If st.Font IsNot Nothing OrElse Not st.ForeColor.IsEmpty Then
                Dim f As IFont = wb.CreateFont()
                If st.Font IsNot Nothing Then
                    f.FontName = st.Font.Name
                    f.FontHeightInPoints = st.Font.SizeInPoints
                    f.IsBold = st.Font.Bold
                    f.IsItalic = st.Font.Italic
                    f.IsStrikeout = st.Font.Strikeout
                    If st.Font.Underline Then f.Underline = FontUnderlineType.Single
                End If
                If Not st.ForeColor.IsEmpty Then f.Color = NearestColor(st.ForeColor)
                cs.SetFont(f)
            End If
            Select Case st.AlignHorz
                Case XLAlignHorzEnum.Left : cs.Alignment = HorizontalAlignment.Left
                Case XLAlignHorzEnum.Center : cs.Alignment = HorizontalAlignment.Center
                Case XLAlignHorzEnum.Right : cs.Alignment = HorizontalAlignment.Right
                Case XLAlignHorzEnum.Fill : cs.Alignment = HorizontalAlignment.Fill
                Case XLAlignHorzEnum.Justify : cs.Alignment = HorizontalAlignment.Justify
            End Select
            Select Case st.AlignVert
                Case XLAlignVertEnum.Top : cs.VerticalAlignment = VerticalAlignment.Top
                Case XLAlignVertEnum.Center : cs.VerticalAlignment = VerticalAlignment.Center
                Case XLAlignVertEnum.Bottom : cs.VerticalAlignment = VerticalAlignment.Bottom
                Case XLAlignVertEnum.Justify : cs.VerticalAlignment = VerticalAlignment.Justify
            End Select
            cs.BorderTop = LineStyle(st.BorderTop)
            cs.BorderLeft = LineStyle(st.BorderLeft)
            cs.BorderRight = LineStyle(st.BorderRight)
            cs.BorderBottom = LineStyle(st.BorderBottom)
            If Not st.BackColor.IsEmpty Then
                cs.FillForegroundColor = NearestColor(st.BackColor)
                cs.FillPattern = FillPattern.SolidForeground
            End If
            cs.WrapText = st.WordWrap
            Return cs
        End Function

        Private Shared Function LineStyle(s As XLLineStyleEnum) As BorderStyle
            Select Case s
                Case XLLineStyleEnum.Thin : Return BorderStyle.Thin
                Case XLLineStyleEnum.Medium : Return BorderStyle.Medium
                Case XLLineStyleEnum.Dashed : Return BorderStyle.Dashed
                Case XLLineStyleEnum.Dotted : Return BorderStyle.Dotted
                Case XLLineStyleEnum.Thick : Return BorderStyle.Thick
                Case XLLineStyleEnum.Double : Return BorderStyle.Double
                Case XLLineStyleEnum.Hair : Return BorderStyle.Hair
            End Select
            Return BorderStyle.None
        End Function

        ''' <summary>The palette colour (HSSF indexed colours, which both formats read) closest to c.</summary>
        Private Shared Function NearestColor(c As Color) As Short
            Dim best As Short = NPOI.HSSF.Util.HSSFColor.Automatic.Index, bestD As Integer = Integer.MaxValue
            For Each kv As KeyValuePair(Of Integer, NPOI.HSSF.Util.HSSFColor) In NPOI.HSSF.Util.HSSFColor.GetIndexHash()
                Dim t As Byte() = kv.Value.GetTriplet()
                Dim d As Integer = (t(0) - CInt(c.R)) ^ 2 + (t(1) - CInt(c.G)) ^ 2 + (t(2) - CInt(c.B)) ^ 2
                If d < bestD Then bestD = d : best = CShort(kv.Key)
            Next
            Return best
        End Function

        ''' <summary>.NET standard numeric formats (N2, F0, C, P1) to Excel ones; other text is already an Excel format.</summary>
        Private Shared Function ExcelFormat(f As String) As String
            Dim m As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(f, "^([NnFfCcPp])(\d*)$")
            If Not m.Success Then Return f
            Dim n As Integer = If(m.Groups(2).Value = "", 2, CInt(m.Groups(2).Value))
            Dim dec As String = If(n > 0, "." & New String("0"c, n), "")
            Select Case Char.ToUpperInvariant(m.Groups(1).Value(0))
                Case "N"c, "C"c : Return "#,##0" & dec
                Case "F"c : Return "0" & dec
                Case Else : Return "0" & dec & "%"
            End Select
        End Function
#End Region
    End Class

End Namespace
