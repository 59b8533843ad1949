' Exports a DataTable into a new, visible Excel workbook through COM interop, then formats the
' sheet so it reads as a report. The layout is fixed: the title goes in row 2, the header row is
' row 5, and data starts at row 6. Column A carries an "STT" label and a 1-based row counter, and
' the table's columns follow from column B. A separate helper reads the form-level dtSource table
' and fills the form-level strColumns from its flagged rows, so dtSource must be assigned before
' that helper runs.
Option Strict Off
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports TELDARA.CoreSystem
Imports TELDARA.OpenXML
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class frmHRM_BC_NS
    Inherits FormBase16

#Region "--- Variable "

    ''' <summary>
    ''' Output of CountConfigNS. It is rebuilt from scratch on each call and holds the values of the
    ''' selected rows joined in row order.
    ''' </summary>
    Dim strColumns As String
    ''' <summary>
    ''' Input table for CountConfigNS. It must be assigned before the call, or the For Each throws.
    ''' </summary>
    Dim dtSource As DataTable
#End Region

#Region " -Xuat Excel - "

    ''' <summary>
    ''' Example: 3 columns and 10 rows put the title in A2, the headers in A5:D5 and the data in
    ''' A6:D15, and every formatted range spans columns A to D.
    ''' </summary>
    Sub ExportToExcelFromcnsC1Grid(ByVal dt As DataTable _
                                   , ByVal IndexTable As String _
                                   , Optional Title As String = "")
        Dim MyXL As Microsoft.Office.Interop.Excel.Application
        Dim MyXLsheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim Colindex As Integer
        Dim SoCot As Integer
        Dim SoCotdem As Integer
        Dim SoDong As Integer
        Dim SoDongdem As Integer
        Dim SoDongBatdau As Integer
        Dim SoDongCuoi As Integer
        Dim SoDongKe As Integer
        Dim SotableGhide As Integer

        SoCot = 0
        ' SoDong is the number of rows the write loop further down puts out, and it sizes the
        ' borders below.
        SoDong = dt.Rows.Count

        ' After this loop SoCot equals dt.Columns.Count. The extra +1 used in later ranges is for
        ' the counter column.
        For SoCotdem = 0 To dt.Columns.Count - 1
            SoCot = SoCot + 1
        Next

        MyXL = New Microsoft.Office.Interop.Excel.Application()
        ' Workbooks.Add creates the workbook and Worksheets.Add puts a new sheet in it and makes
        ' it active. That is why the MyXL.Cells writes below land on MyXLsheet.
        MyXLsheet = MyXL.Workbooks.Add.Worksheets.Add
        MyXL.Visible = True
        SoDongCuoi = SoDong + 4
        SoDongBatdau = 5
        ' The title is written only to A2. The merge further down widens it across rows 2 to 4 and
        ' every column.
        MyXLsheet.Cells(SoDongBatdau - 3, 1) = Title

        ' Starts at 1 so the first DataTable column is written to Excel column 2 (B), leaving
        ' column A for the counter.
        SotableGhide = 1
        For Colindex = 0 To dt.Columns.Count - 1
            SotableGhide = SotableGhide + 1
            MyXL.Cells(SoDongBatdau, SotableGhide).Insert = Trim(dt.Columns(Colindex).ColumnName.ToUpper)
            MyXL.Cells(SoDongBatdau, 1).Insert = "STT"
        Next

        ' Reset per row below. Data column Colindex is written to Excel column Colindex + 2,
        ' lining it up with its header.
        SotableGhide = 0
        For SoDongdem = 0 To dt.Rows.Count - 1
            For Colindex = 0 To dt.Columns.Count - 1
                SotableGhide = SotableGhide + 1
                ' Non-null values in the columns matched by type name are passed through Format.
                ' All other values, including DBNull, are written through ToString.
                If dt.Columns(Colindex).DataType.Name.ToUpper = "" And Not IsDBNull(dt.Rows(SoDongdem)(Colindex)) Then
                    MyXL.Cells(SoDongBatdau + SoDongdem + 1, SotableGhide + 1).Insert = Format(dt.Rows(SoDongdem)(Colindex), "")
                ElseIf Not IsDBNull(dt.Rows(SoDongdem)(Colindex)) AndAlso (dt.Columns(Colindex).DataType.Name.ToUpper = "" Or dt.Columns(Colindex).DataType.Name.ToUpper = "" Or dt.Columns(Colindex).DataType.Name.ToUpper = "") Then
                    MyXL.Cells(SoDongBatdau + SoDongdem + 1, SotableGhide + 1).Insert = Format(dt.Rows(SoDongdem)(Colindex), "")
                Else
                    MyXL.Cells(SoDongBatdau + SoDongdem + 1, SotableGhide + 1).Insert = dt.Rows(SoDongdem)(Colindex).ToString
                End If
            Next

            ' Writes the 1-based row number. For example, DataTable row 0 goes to A6 with the
            ' value 1.
            MyXL.Cells(SoDongBatdau + SoDongdem + 1, 1).Insert = SoDongdem + 1
            SotableGhide = 0
        Next

        ' Merges and centres the three title rows over the full table width, so the title sits
        ' above the grid.
        With MyXLsheet.Range(MyXLsheet.Cells(SoDongBatdau - 3, 1), MyXLsheet.Cells(SoDongBatdau - 1, SoCot + 1))
            .HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
            .VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
            .WrapText = False
            .Orientation = 0
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .MergeCells = True
        End With

        ' Bold 12 pt for the title block.
        With MyXLsheet.Range(MyXLsheet.Cells(SoDongBatdau - 3, 1), MyXLsheet.Cells(SoDongBatdau - 1, SoCot + 1)).Font
            .Name = "Times New Roman"
            .FontStyle = "Bold"
            .Size = 12
            .Strikethrough = False
            .Superscript = False
            .Subscript = False
            .OutlineFont = False
            .Shadow = False
            .Underline = Excel.XlUnderlineStyle.xlUnderlineStyleNone
            .ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
        End With

        ' Bold 11 pt for the header row only.
        With MyXLsheet.Range(MyXLsheet.Cells(SoDongBatdau, 1), MyXLsheet.Cells(SoDongBatdau, SoCot + 1)).Font
            .Name = "Times New Roman"
            .FontStyle = "Bold"
            .Size = 11
            .Strikethrough = False
            .Superscript = False
            .Subscript = False
            .OutlineFont = False
            .Shadow = False
            .Underline = Excel.XlUnderlineStyle.xlUnderlineStyleNone
            .ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
        End With

        ' Outer and vertical grid lines run from the header row through row 5 + SoDong. With 10
        ' rows that is A5:D15.
        With MyXLsheet.Range(MyXLsheet.Cells(SoDongBatdau, 1), MyXLsheet.Cells(SoDongBatdau + SoDong, SoCot + 1)).Borders(Excel.XlBordersIndex.xlEdgeLeft)
            .LineStyle = Excel.XlLineStyle.xlContinuous
            .Weight = Excel.XlBorderWeight.xlThin
            .ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
        End With

        With MyXLsheet.Range(MyXLsheet.Cells(SoDongBatdau, 1), MyXLsheet.Cells(SoDongBatdau + SoDong, SoCot + 1)).Borders(Excel.XlBordersIndex.xlEdgeTop)
            .LineStyle = Excel.XlLineStyle.xlContinuous
            .Weight = Excel.XlBorderWeight.xlThin
            .ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
        End With

        With MyXLsheet.Range(MyXLsheet.Cells(SoDongBatdau, 1), MyXLsheet.Cells(SoDongBatdau + SoDong, SoCot + 1)).Borders(Excel.XlBordersIndex.xlEdgeBottom)
            .LineStyle = Excel.XlLineStyle.xlContinuous
            .Weight = Excel.XlBorderWeight.xlThin
            .ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
        End With

        With MyXLsheet.Range(MyXLsheet.Cells(SoDongBatdau, 1), MyXLsheet.Cells(SoDongBatdau + SoDong, SoCot + 1)).Borders(Excel.XlBordersIndex.xlEdgeRight)
            .LineStyle = Excel.XlLineStyle.xlContinuous
            .Weight = Excel.XlBorderWeight.xlThin
            .ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
        End With

        With MyXLsheet.Range(MyXLsheet.Cells(SoDongBatdau, 1), MyXLsheet.Cells(SoDongBatdau + SoDong, SoCot + 1)).Borders(Excel.XlBordersIndex.xlInsideVertical)
            .LineStyle = Excel.XlLineStyle.xlContinuous
            .Weight = Excel.XlBorderWeight.xlThin
            .ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
        End With

        ' With no rows the range would be the header row alone, which has no inside horizontal
        ' edge. Using 1 stretches it to row 6 so the dotted line still has somewhere to go.
        SoDongKe = 0
        If SoDong = 0 Then
            SoDongKe = 1
        Else
            SoDongKe = SoDong
        End If

        With MyXLsheet.Range(MyXLsheet.Cells(SoDongBatdau, 1), MyXLsheet.Cells(SoDongBatdau + SoDongKe, SoCot + 1)).Borders(Excel.XlBordersIndex.xlInsideHorizontal)
            .LineStyle = Excel.XlLineStyle.xlDot
            .Weight = Excel.XlBorderWeight.xlThin
            .ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
        End With

        ' The header cells wrap instead of merging, so long column names stay inside their own
        ' columns.
        With MyXLsheet.Range(MyXLsheet.Cells(SoDongBatdau, 1), MyXLsheet.Cells(SoDongBatdau, SoCot + 1))
            .HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
            .VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
            .WrapText = True
            .Orientation = 0
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .MergeCells = False
        End With

        With MyXLsheet.Range(MyXLsheet.Cells(SoDongBatdau, 1), MyXLsheet.Cells(SoDongBatdau, SoCot + 1)).Interior
            .ColorIndex = 15
            .Pattern = Excel.XlPattern.xlPatternSolid
            .PatternColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
        End With

        ' Must run after the dotted inside-horizontal border. It replaces the dotted line under
        ' the header with a continuous one.
        With MyXLsheet.Range(MyXLsheet.Cells(SoDongBatdau, 1), MyXLsheet.Cells(SoDongBatdau, SoCot + 1)).Borders(Excel.XlBordersIndex.xlEdgeBottom)
            .LineStyle = Excel.XlLineStyle.xlContinuous
            .Weight = Excel.XlBorderWeight.xlThin
            .ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
        End With

        ' Runs last so column widths fit the finished text and fonts.
        MyXLsheet.Columns.AutoFit()
    End Sub

#End Region

#Region "Grid Config NS"
    ''' <summary>
    ''' Counts the dtSource rows whose flag field converts to True and appends each one's value to
    ''' strColumns. The first value has no separator and later values are prefixed by it. CBool
    ''' throws if the field is DBNull or cannot convert, so every row needs a usable flag. An empty
    ''' table returns 0 and leaves strColumns blank.
    ''' </summary>
    Private Function CountConfigNS() As Integer
        Dim ConfignS As Integer
        Dim IT As Integer = 0
        ConfignS = 0
        strColumns = ""
        For Each lnRowData As DataRow In dtSource.Rows
            If CBool(lnRowData("")) Then
                ConfignS = ConfignS + 1
                If ConfignS = 1 Then
                    strColumns = strColumns & CStr(lnRowData(""))
                Else
                    strColumns = strColumns & "" & CStr(lnRowData(""))
                End If
            End If
        Next
        Return ConfignS
    End Function

#End Region

End Class
