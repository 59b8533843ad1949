' Stand-in for Microsoft.Office.Interop.Excel (Excel's automation interface): a range of cells and
' its value, number format, alignment, merge, font, borders and fill, written into the NPOI sheet.
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util

Namespace Microsoft.Office.Interop.Excel

    Friend Enum RangeKind
        Normal
        Cells
        Columns
        Rows
    End Enum

    ''' <summary>A block of cells (1-based rows and columns, as in Excel).</summary>
    Public Class Range

        Friend Const MaxRows As Integer = 1048576
        Friend Const MaxCols As Integer = 16384

        Friend ReadOnly Worksheet As Worksheet
        Friend ReadOnly Row1, Col1, Row2, Col2 As Integer
        Friend ReadOnly Kind As RangeKind

        Friend Sub New(ws As Worksheet, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer, kind As RangeKind)
            Worksheet = ws
            Row1 = r1 : Col1 = c1 : Row2 = r2 : Col2 = c2
            Me.Kind = kind
        End Sub

        Private ReadOnly Property Sheet As ISheet
            Get
                Return Worksheet.Sheet
            End Get
        End Property

        Private ReadOnly Property IsWholeColumns As Boolean
            Get
                Return Row1 = 1 AndAlso Row2 = MaxRows
            End Get
        End Property

        ''' <summary>
        ''' Cells(row, col) of this range (relative to its first cell); Columns(i) / Rows(i) the
        ''' i-th column / row; one index on other ranges counts the cells row by row. Assigning
        ''' sets the cell's value.
        ''' </summary>
        Default Public Property Item(ByVal rowIndex As Object, Optional ByVal columnIndex As Object = Nothing) As Object
            Get
                If columnIndex Is Nothing Then
                    Dim i As Integer = CInt(rowIndex)
                    Select Case Kind
                        Case RangeKind.Columns
                            Return New Range(Worksheet, Row1, Col1 + i - 1, Row2, Col1 + i - 1, RangeKind.Columns)
                        Case RangeKind.Rows
                            Return New Range(Worksheet, Row1 + i - 1, Col1, Row1 + i - 1, Col2, RangeKind.Rows)
                        Case Else
                            Dim width As Integer = Col2 - Col1 + 1
                            Return CellAt(Row1 + (i - 1) \ width, Col1 + (i - 1) Mod width)
                    End Select
                End If
                Return CellAt(Row1 + CInt(rowIndex) - 1, Col1 + CInt(columnIndex) - 1)
            End Get
            Set(value As Object)
                Dim target As Range = DirectCast(Item(rowIndex, columnIndex), Range)
                target.Value = value
            End Set
        End Property

        Private Function CellAt(r As Integer, c As Integer) As Range
            Return New Range(Worksheet, r, c, r, c, RangeKind.Normal)
        End Function

        Public ReadOnly Property Row As Integer
            Get
                Return Row1
            End Get
        End Property

        Public ReadOnly Property Column As Integer
            Get
                Return Col1
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Select Case Kind
                    Case RangeKind.Columns : Return Col2 - Col1 + 1
                    Case RangeKind.Rows : Return Row2 - Row1 + 1
                End Select
                Return (Row2 - Row1 + 1) * (Col2 - Col1 + 1)
            End Get
        End Property

#Region "Cells"

        ''' <summary>The NPOI cell (0-based position), created when missing with its column's default style.</summary>
        Private Function GetCell(r As Integer, c As Integer) As ICell
            Dim row As IRow = If(Sheet.GetRow(r - 1), Sheet.CreateRow(r - 1))
            Dim cell As ICell = row.GetCell(c - 1)
            If cell Is Nothing Then
                cell = row.CreateCell(c - 1)
                Dim colStyle As ICellStyle = Sheet.GetColumnStyle(c - 1)
                If colStyle IsNot Nothing Then cell.CellStyle = colStyle
            End If
            Return cell
        End Function

        ''' <summary>The cells to change: every cell of a bounded range; the existing cells of whole columns / rows / the sheet.</summary>
        Private Iterator Function TargetCells() As IEnumerable(Of ICell)
            If IsWholeColumns OrElse Col2 = MaxCols Then
                For r As Integer = Math.Max(Row1 - 1, Sheet.FirstRowNum) To Math.Min(Row2 - 1, Sheet.LastRowNum)
                    Dim row As IRow = Sheet.GetRow(r)
                    If row Is Nothing Then Continue For
                    For Each cell As ICell In row.Cells.ToList()
                        If cell.ColumnIndex >= Col1 - 1 AndAlso cell.ColumnIndex <= Col2 - 1 Then Yield cell
                    Next
                Next
            Else
                For r As Integer = Row1 To Row2
                    For c As Integer = Col1 To Col2
                        Yield GetCell(r, c)
                    Next
                Next
            End If
        End Function

        Private Function FirstCell() As ICell
            Dim row As IRow = Sheet.GetRow(Row1 - 1)
            Return If(row Is Nothing, Nothing, row.GetCell(Col1 - 1))
        End Function

        ''' <summary>The first cell's value; setting writes it into every cell of the range.</summary>
        Public Property Value As Object
            Get
                Dim cell As ICell = FirstCell()
                If cell Is Nothing Then Return Nothing
                Select Case If(cell.CellType = CellType.Formula, cell.CachedFormulaResultType, cell.CellType)
                    Case CellType.Numeric
                        If DateUtil.IsCellDateFormatted(cell) Then Return cell.DateCellValue
                        Return cell.NumericCellValue
                    Case CellType.String : Return cell.StringCellValue
                    Case CellType.Boolean : Return cell.BooleanCellValue
                End Select
                Return Nothing
            End Get
            Set(value As Object)
                For Each cell As ICell In TargetCells()
                    SetCellValue(cell, value)
                Next
            End Set
        End Property

        ''' <summary>Writes the value as Excel takes it: numbers, dates and booleans as such; text as text, or as a number when it reads as one and the cell is not formatted as text ("@").</summary>
        Private Sub SetCellValue(cell As ICell, value As Object)
            If value Is Nothing OrElse IsDBNull(value) Then
                cell.SetBlank()
            ElseIf TypeOf value Is Date Then
                If cell.CellStyle.DataFormat = 0 Then ChangeStyle(cell, "fmt=d/m/yyyy", Sub(st) st.DataFormat = Worksheet.Book.Book.CreateDataFormat().GetFormat("d/m/yyyy"))
                cell.SetCellValue(CDate(value))
            ElseIf TypeOf value Is Boolean Then
                cell.SetCellValue(CBool(value))
            ElseIf TypeOf value Is String OrElse TypeOf value Is Char Then
                Dim s As String = CStr(value)
                Dim d As Double
                If cell.CellStyle.GetDataFormatString() <> "@" AndAlso s.Trim() <> "" AndAlso Double.TryParse(s, Globalization.NumberStyles.Float Or Globalization.NumberStyles.AllowThousands, Globalization.CultureInfo.CurrentCulture, d) Then
                    cell.SetCellValue(d)
                Else
                    cell.SetCellValue(s)
                End If
            ElseIf TypeOf value Is IConvertible AndAlso IsNumber(value) Then
                cell.SetCellValue(Convert.ToDouble(value))
            Else
                cell.SetCellValue(value.ToString())
            End If
        End Sub

        Private Shared Function IsNumber(value As Object) As Boolean
            Select Case Type.GetTypeCode(value.GetType())
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32, TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>The program's way of writing a value into a cell (Cells(r, c).Insert = value).</summary>
        Public WriteOnly Property Insert As Object
            Set(value As Object)
                Me.Value = value
            End Set
        End Property

#End Region

#Region "Styles"

        ''' <summary>
        ''' Gives the cell a style like its own with one change (key names the change; styles are
        ''' shared per workbook through a cache so that a workbook keeps few styles).
        ''' </summary>
        Friend Sub ChangeStyle(cell As ICell, key As String, apply As Action(Of ICellStyle))
            Dim book As Workbook = Worksheet.Book
            Dim k As String = cell.CellStyle.Index & "|" & key
            Dim st As ICellStyle = Nothing
            If Not book.StyleCache.TryGetValue(k, st) Then
                st = book.Book.CreateCellStyle()
                st.CloneStyleFrom(cell.CellStyle)
                apply(st)
                book.StyleCache(k) = st
            End If
            cell.CellStyle = st
        End Sub

        Friend Sub ChangeStyle(key As String, apply As Action(Of ICellStyle))
            For Each cell As ICell In TargetCells()
                ChangeStyle(cell, key, apply)
            Next
            If Kind = RangeKind.Columns OrElse IsWholeColumns Then
                ' Whole columns: cells written later take the column's style too.
                For c As Integer = Col1 To Math.Min(Col2, Col1 + 255)
                    Dim baseStyle As ICellStyle = If(Sheet.GetColumnStyle(c - 1), Worksheet.Book.Book.GetCellStyleAt(0))
                    Dim k As String = baseStyle.Index & "|" & key
                    Dim st As ICellStyle = Nothing
                    If Not Worksheet.Book.StyleCache.TryGetValue(k, st) Then
                        st = Worksheet.Book.Book.CreateCellStyle()
                        st.CloneStyleFrom(baseStyle)
                        apply(st)
                        Worksheet.Book.StyleCache(k) = st
                    End If
                    Sheet.SetDefaultColumnStyle(c - 1, st)
                Next
            End If
        End Sub

        Friend Function FirstStyle() As ICellStyle
            Dim cell As ICell = FirstCell()
            Return If(cell Is Nothing, Worksheet.Book.Book.GetCellStyleAt(0), cell.CellStyle)
        End Function

        Public Property NumberFormat As Object
            Get
                Return FirstStyle().GetDataFormatString()
            End Get
            Set(value As Object)
                Dim fmt As String = CStr(value)
                Dim idx As Short = Worksheet.Book.Book.CreateDataFormat().GetFormat(fmt)
                ChangeStyle("fmt=" & fmt, Sub(st) st.DataFormat = idx)
            End Set
        End Property

        Public Property HorizontalAlignment As Object
            Get
                Return FirstStyle().Alignment
            End Get
            Set(value As Object)
                Dim a As HorizontalAlignment = ToHorizontal(CInt(value))
                ChangeStyle("ha=" & a, Sub(st) st.Alignment = a)
            End Set
        End Property

        Public Property VerticalAlignment As Object
            Get
                Return FirstStyle().VerticalAlignment
            End Get
            Set(value As Object)
                Dim a As VerticalAlignment = ToVertical(CInt(value))
                ChangeStyle("va=" & a, Sub(st) st.VerticalAlignment = a)
            End Set
        End Property

        Private Shared Function ToHorizontal(v As Integer) As HorizontalAlignment
            Select Case v
                Case -4108 : Return NPOI.SS.UserModel.HorizontalAlignment.Center
                Case -4131 : Return NPOI.SS.UserModel.HorizontalAlignment.Left
                Case -4152 : Return NPOI.SS.UserModel.HorizontalAlignment.Right
                Case -4130 : Return NPOI.SS.UserModel.HorizontalAlignment.Justify
            End Select
            Return NPOI.SS.UserModel.HorizontalAlignment.General
        End Function

        Private Shared Function ToVertical(v As Integer) As VerticalAlignment
            Select Case v
                Case -4108 : Return NPOI.SS.UserModel.VerticalAlignment.Center
                Case -4160 : Return NPOI.SS.UserModel.VerticalAlignment.Top
                Case -4130 : Return NPOI.SS.UserModel.VerticalAlignment.Justify
            End Select
            Return NPOI.SS.UserModel.VerticalAlignment.Bottom
        End Function

        Public Property WrapText As Object
            Get
                Return FirstStyle().WrapText
            End Get
            Set(value As Object)
                Dim b As Boolean = CBool(value)
                ChangeStyle("wrap=" & b, Sub(st) st.WrapText = b)
            End Set
        End Property

        Public Property ShrinkToFit As Object
            Get
                Return FirstStyle().ShrinkToFit
            End Get
            Set(value As Object)
                Dim b As Boolean = CBool(value)
                ChangeStyle("shrink=" & b, Sub(st) st.ShrinkToFit = b)
            End Set
        End Property

        ''' <summary>Text rotation in degrees (-90 to 90).</summary>
        Public Property Orientation As Object
            Get
                Return FirstStyle().Rotation
            End Get
            Set(value As Object)
                Dim deg As Short = CShort(Math.Max(-90, Math.Min(90, CInt(value))))
                ChangeStyle("rot=" & deg, Sub(st) st.Rotation = deg)
            End Set
        End Property

        Public Property IndentLevel As Object
            Get
                Return FirstStyle().Indention
            End Get
            Set(value As Object)
                Dim n As Short = CShort(value)
                ChangeStyle("indent=" & n, Sub(st) st.Indention = n)
            End Set
        End Property

        ''' <summary>Kept as set: an .xlsx written here has no automatic indent.</summary>
        Public Property AddIndent As Object = False

        ''' <summary>Kept as set: NPOI writes no reading order.</summary>
        Public Property ReadingOrder As Object = Constants.xlContext

        Public Property MergeCells As Object
            Get
                Return MergedIndex() >= 0
            End Get
            Set(value As Object)
                If CBool(value) Then
                    Merge()
                Else
                    Dim i As Integer = MergedIndex()
                    While i >= 0
                        Sheet.RemoveMergedRegion(i)
                        i = MergedIndex()
                    End While
                End If
            End Set
        End Property

        Private Function MergedIndex() As Integer
            For i As Integer = 0 To Sheet.NumMergedRegions - 1
                Dim m As CellRangeAddress = Sheet.GetMergedRegion(i)
                If m.FirstRow <= Row2 - 1 AndAlso m.LastRow >= Row1 - 1 AndAlso m.FirstColumn <= Col2 - 1 AndAlso m.LastColumn >= Col1 - 1 Then Return i
            Next
            Return -1
        End Function

        ''' <summary>Merges the range into one cell (any merge it overlaps is replaced); a single cell stays as it is.</summary>
        Public Sub Merge(Optional ByVal across As Object = Nothing)
            If Row1 = Row2 AndAlso Col1 = Col2 Then Return
            Dim i As Integer = MergedIndex()
            While i >= 0
                Sheet.RemoveMergedRegion(i)
                i = MergedIndex()
            End While
            Sheet.AddMergedRegion(New CellRangeAddress(Row1 - 1, Row2 - 1, Col1 - 1, Col2 - 1))
        End Sub

        Public ReadOnly Property Font As Font
            Get
                Return New Font(Me)
            End Get
        End Property

        Public ReadOnly Property Interior As Interior
            Get
                Return New Interior(Me)
            End Get
        End Property

        Public ReadOnly Property Borders(ByVal index As XlBordersIndex) As Border
            Get
                Return New Border(Me, index)
            End Get
        End Property

        ''' <summary>Columns: each used column's width fitted to its longest text (merged cells left out).</summary>
        Public Sub AutoFit()
            Dim widths As New Dictionary(Of Integer, Integer)
            Dim merged As New List(Of CellRangeAddress)
            For i As Integer = 0 To Sheet.NumMergedRegions - 1
                merged.Add(Sheet.GetMergedRegion(i))
            Next
            For r As Integer = Sheet.FirstRowNum To Sheet.LastRowNum
                Dim row As IRow = Sheet.GetRow(r)
                If row Is Nothing Then Continue For
                For Each cell As ICell In row.Cells
                    Dim c As Integer = cell.ColumnIndex
                    If c < Col1 - 1 OrElse c > Col2 - 1 Then Continue For
                    If merged.Any(Function(m) m.IsInRange(r, c) AndAlso m.NumberOfCells > 1) Then Continue For
                    Dim len As Integer = New DataFormatter().FormatCellValue(cell).Length
                    Dim w As Integer = 0
                    widths.TryGetValue(c, w)
                    widths(c) = Math.Max(w, len)
                Next
            Next
            For Each kv As KeyValuePair(Of Integer, Integer) In widths
                Sheet.SetColumnWidth(kv.Key, Math.Min(255, kv.Value + 2) * 256)
            Next
        End Sub

        Public Property ColumnWidth As Object
            Get
                Return Sheet.GetColumnWidth(Col1 - 1) / 256.0
            End Get
            Set(value As Object)
                For c As Integer = Col1 To Math.Min(Col2, Col1 + 255)
                    Sheet.SetColumnWidth(c - 1, CInt(Math.Min(255.0, CDbl(value)) * 256))
                Next
            End Set
        End Property

        Public Sub [Select]()
            Worksheet.Activate()
        End Sub

        Public Sub Activate()
            Worksheet.Activate()
        End Sub

#End Region

    End Class

    ''' <summary>Excel's palette index (1-56, or automatic) as NPOI's indexed colour.</summary>
    Friend Module ColorIndexes
        Friend Function ToIndexed(colorIndex As Object) As Short
            Dim i As Integer = CInt(colorIndex)
            If i >= 1 AndAlso i <= 56 Then Return CShort(i + 7)
            Return IndexedColors.Automatic.Index
        End Function
    End Module

    ''' <summary>The font of a range's cells.</summary>
    Public Class Font
        Private ReadOnly m_Range As Range

        Friend Sub New(range As Range)
            m_Range = range
        End Sub

        Private Function Current() As IFont
            Return m_Range.FirstStyle().GetFont(m_Range.Worksheet.Book.Book)
        End Function

        ''' <summary>Gives the cells a font like their own with one change (fonts shared through a cache).</summary>
        Private Sub Change(key As String, apply As Action(Of IFont))
            Dim wb As Workbook = m_Range.Worksheet.Book
            m_Range.ChangeStyle("font:" & key, Sub(st)
                                                 Dim baseFont As IFont = st.GetFont(wb.Book)
                                                 Dim k As String = baseFont.Index & "|" & key
                                                 Dim f As IFont = Nothing
                                                 If Not wb.FontCache.TryGetValue(k, f) Then
                                                     f = wb.Book.CreateFont()
                                                     f.FontName = baseFont.FontName
                                                     f.FontHeightInPoints = baseFont.FontHeightInPoints
                                                     f.IsBold = baseFont.IsBold
                                                     f.IsItalic = baseFont.IsItalic
                                                     f.IsStrikeout = baseFont.IsStrikeout
                                                     f.TypeOffset = baseFont.TypeOffset
                                                     f.Underline = baseFont.Underline
                                                     f.Color = baseFont.Color
                                                     apply(f)
                                                     wb.FontCache(k) = f
                                                 End If
                                                 st.SetFont(f)
                                             End Sub)
        End Sub

        Public Property Name As Object
            Get
                Return Current().FontName
            End Get
            Set(value As Object)
                Dim s As String = CStr(value)
                Change("name=" & s, Sub(f) f.FontName = s)
            End Set
        End Property

        Public Property Size As Object
            Get
                Return Current().FontHeightInPoints
            End Get
            Set(value As Object)
                Dim d As Double = CDbl(value)
                Change("size=" & d, Sub(f) f.FontHeightInPoints = d)
            End Set
        End Property

        ''' <summary>"Regular", "Bold", "Italic", "Bold Italic" ("" leaves the font as it is).</summary>
        Public Property FontStyle As Object
            Get
                Dim f As IFont = Current()
                Return If(f.IsBold, If(f.IsItalic, "Bold Italic", "Bold"), If(f.IsItalic, "Italic", "Regular"))
            End Get
            Set(value As Object)
                Dim s As String = CStr(value).ToLowerInvariant()
                If s.Trim() = "" Then Return
                Dim bold As Boolean = s.Contains("bold"), italic As Boolean = s.Contains("italic")
                Change("style=" & bold & italic, Sub(f)
                                                    f.IsBold = bold
                                                    f.IsItalic = italic
                                                End Sub)
            End Set
        End Property

        Public Property Bold As Object
            Get
                Return Current().IsBold
            End Get
            Set(value As Object)
                Dim b As Boolean = CBool(value)
                Change("bold=" & b, Sub(f) f.IsBold = b)
            End Set
        End Property

        Public Property Strikethrough As Object
            Get
                Return Current().IsStrikeout
            End Get
            Set(value As Object)
                Dim b As Boolean = CBool(value)
                Change("strike=" & b, Sub(f) f.IsStrikeout = b)
            End Set
        End Property

        Public Property Superscript As Object
            Get
                Return Current().TypeOffset = FontSuperScript.Super
            End Get
            Set(value As Object)
                Dim b As Boolean = CBool(value)
                If b Then
                    Change("offset=super", Sub(f) f.TypeOffset = FontSuperScript.Super)
                ElseIf Current().TypeOffset = FontSuperScript.Super Then
                    Change("offset=none", Sub(f) f.TypeOffset = FontSuperScript.None)
                End If
            End Set
        End Property

        Public Property Subscript As Object
            Get
                Return Current().TypeOffset = FontSuperScript.Sub
            End Get
            Set(value As Object)
                Dim b As Boolean = CBool(value)
                If b Then
                    Change("offset=sub", Sub(f) f.TypeOffset = FontSuperScript.Sub)
                ElseIf Current().TypeOffset = FontSuperScript.Sub Then
                    Change("offset=none", Sub(f) f.TypeOffset = FontSuperScript.None)
                End If
            End Set
        End Property

        ''' <summary>Kept as set: .xlsx fonts written here have no outline or shadow.</summary>
        Public Property OutlineFont As Object = False
        Public Property Shadow As Object = False

        Public Property Underline As Object
            Get
                Return If(Current().Underline = FontUnderlineType.None, CInt(XlUnderlineStyle.xlUnderlineStyleNone), 2)
            End Get
            Set(value As Object)
                Dim u As FontUnderlineType = If(CInt(value) = XlUnderlineStyle.xlUnderlineStyleNone, FontUnderlineType.None, If(CInt(value) = -4119, FontUnderlineType.Double, FontUnderlineType.Single))
                Change("underline=" & u, Sub(f) f.Underline = u)
            End Set
        End Property

        Public Property ColorIndex As Object
            Get
                Return CInt(Current().Color) - 7
            End Get
            Set(value As Object)
                Dim c As Short = ToIndexed(value)
                Change("color=" & c, Sub(f) f.Color = c)
            End Set
        End Property
    End Class

    ''' <summary>One border (edge, inside lines or diagonal) of a range.</summary>
    Public Class Border
        Private ReadOnly m_Range As Range
        Private ReadOnly m_Index As XlBordersIndex
        Private m_LineStyle As Object = Constants.xlNone

        Friend Sub New(range As Range, index As XlBordersIndex)
            m_Range = range
            m_Index = index
        End Sub

        ''' <summary>The cells of the range and which of their sides this border is.</summary>
        Private Iterator Function Sides() As IEnumerable(Of Tuple(Of Range, String))
            Dim r As Range = m_Range
            For row As Integer = r.Row1 To r.Row2
                For col As Integer = r.Col1 To r.Col2
                    Dim cell As Range = DirectCast(r.Worksheet.Cells(row, col), Range)
                    Select Case m_Index
                        Case XlBordersIndex.xlEdgeLeft : If col = r.Col1 Then Yield Tuple.Create(cell, "L")
                        Case XlBordersIndex.xlEdgeRight : If col = r.Col2 Then Yield Tuple.Create(cell, "R")
                        Case XlBordersIndex.xlEdgeTop : If row = r.Row1 Then Yield Tuple.Create(cell, "T")
                        Case XlBordersIndex.xlEdgeBottom : If row = r.Row2 Then Yield Tuple.Create(cell, "B")
                        Case XlBordersIndex.xlInsideVertical
                            If col < r.Col2 Then Yield Tuple.Create(cell, "R")
                            If col > r.Col1 Then Yield Tuple.Create(cell, "L")
                        Case XlBordersIndex.xlInsideHorizontal
                            If row < r.Row2 Then Yield Tuple.Create(cell, "B")
                            If row > r.Row1 Then Yield Tuple.Create(cell, "T")
                        Case XlBordersIndex.xlDiagonalDown, XlBordersIndex.xlDiagonalUp
                            Yield Tuple.Create(cell, "D")
                    End Select
                Next
            Next
        End Function

        Private Sub Apply(key As String, setter As Action(Of ICellStyle, String))
            If m_Range.Row2 = Range.MaxRows OrElse m_Range.Col2 = Range.MaxCols Then Return
            For Each s As Tuple(Of Range, String) In Sides().ToList()
                Dim side As String = s.Item2
                s.Item1.ChangeStyle("border" & side & m_Index & "=" & key, Sub(st) setter(st, side))
            Next
        End Sub

        Private Shared Sub SetSide(st As ICellStyle, side As String, style As BorderStyle, diagonal As BorderDiagonal)
            Select Case side
                Case "L" : st.BorderLeft = style
                Case "R" : st.BorderRight = style
                Case "T" : st.BorderTop = style
                Case "B" : st.BorderBottom = style
                Case "D"
                    st.BorderDiagonalLineStyle = style
                    st.BorderDiagonal = If(style = BorderStyle.None, BorderDiagonal.None, diagonal)
            End Select
        End Sub

        ''' <summary>xlContinuous draws a thin line, xlDot a dotted one, xlNone removes it.</summary>
        Public Property LineStyle As Object
            Get
                Return m_LineStyle
            End Get
            Set(value As Object)
                m_LineStyle = value
                Dim style As BorderStyle
                Select Case CInt(value)
                    Case XlLineStyle.xlContinuous : style = BorderStyle.Thin
                    Case XlLineStyle.xlDot : style = BorderStyle.Dotted
                    Case Else : style = BorderStyle.None
                End Select
                Dim diag As BorderDiagonal = If(m_Index = XlBordersIndex.xlDiagonalUp, BorderDiagonal.Forward, BorderDiagonal.Backward)
                Apply("line" & style, Sub(st, side) SetSide(st, side, style, diag))
            End Set
        End Property

        ''' <summary>xlThin keeps the line thin (a continuous line is thin already).</summary>
        Public Property Weight As Object = XlBorderWeight.xlThin

        Public Property ColorIndex As Object
            Get
                Return Constants.xlAutomatic
            End Get
            Set(value As Object)
                Dim c As Short = ToIndexed(value)
                Apply("color" & c, Sub(st, side)
                                       Select Case side
                                           Case "L" : st.LeftBorderColor = c
                                           Case "R" : st.RightBorderColor = c
                                           Case "T" : st.TopBorderColor = c
                                           Case "B" : st.BottomBorderColor = c
                                           Case "D" : st.BorderDiagonalColor = c
                                       End Select
                                   End Sub)
            End Set
        End Property
    End Class

    ''' <summary>The fill of a range's cells.</summary>
    Public Class Interior
        Private ReadOnly m_Range As Range

        Friend Sub New(range As Range)
            m_Range = range
        End Sub

        Public Property Pattern As Object
            Get
                Return If(m_Range.FirstStyle().FillPattern = FillPattern.SolidForeground, CInt(XlPattern.xlPatternSolid), CInt(Constants.xlNone))
            End Get
            Set(value As Object)
                Dim p As FillPattern = If(CInt(value) = XlPattern.xlPatternSolid, FillPattern.SolidForeground, FillPattern.NoFill)
                m_Range.ChangeStyle("fill=" & p, Sub(st) st.FillPattern = p)
            End Set
        End Property

        ''' <summary>The fill colour (a solid fill is drawn in it).</summary>
        Public Property ColorIndex As Object
            Get
                Return m_Range.FirstStyle().FillForegroundColor - 7
            End Get
            Set(value As Object)
                If CInt(value) = Constants.xlNone Then
                    m_Range.ChangeStyle("fill=none", Sub(st) st.FillPattern = FillPattern.NoFill)
                    Return
                End If
                Dim c As Short = ToIndexed(value)
                Dim solid As Boolean = c <> IndexedColors.Automatic.Index
                m_Range.ChangeStyle("fillcolor=" & c, Sub(st)
                                                          st.FillForegroundColor = c
                                                          If solid AndAlso st.FillPattern = FillPattern.NoFill Then st.FillPattern = FillPattern.SolidForeground
                                                      End Sub)
            End Set
        End Property

        ''' <summary>The colour of a patterned fill's lines (a solid fill does not show it).</summary>
        Public Property PatternColorIndex As Object
            Get
                Return m_Range.FirstStyle().FillBackgroundColor - 7
            End Get
            Set(value As Object)
                Dim c As Short = ToIndexed(value)
                m_Range.ChangeStyle("patterncolor=" & c, Sub(st) st.FillBackgroundColor = c)
            End Set
        End Property
    End Class

End Namespace
