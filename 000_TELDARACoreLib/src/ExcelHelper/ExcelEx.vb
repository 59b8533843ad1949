Namespace ExcelHelper

    ''' <summary>
    ''' Reads a workbook (through C1Excel, .xls or .xlsx) and shows one of its sheets in a grid as a
    ''' table: one column per sheet column, named and captioned from the header row.
    ''' </summary>
    Public Class ExcelEx

        Public ReadOnly Property Book As New C1.C1Excel.C1XLBook()

        Public Sub LoadBook(ByVal fileName As String)
            Book.Load(fileName)
        End Sub

        ''' <summary>
        ''' Binds the grid to the sheet's cells from row firstRow on. With hasHeader, that row gives
        ''' the column names (blank or repeated names become F1, F2 … / name_2) and the data starts
        ''' below it; else the columns are F1, F2 …. Rows whose cells are all empty are left out.
        ''' </summary>
        Public Function LoadToFlexGrid(ByVal grid As C1.Win.C1FlexGrid.C1FlexGridBase, ByVal sheet As C1.C1Excel.XLSheet, ByVal firstRow As Integer, ByVal hasHeader As Boolean) As DataTable
            Dim table As New DataTable(If(sheet Is Nothing, "", sheet.Name))
            If sheet IsNot Nothing Then
                Dim colCount As Integer = sheet.Columns.Count
                For c As Integer = 0 To colCount - 1
                    Dim name As String = ""
                    If hasHeader AndAlso firstRow < sheet.Rows.Count Then name = Convert.ToString(sheet(firstRow, c).Value).Trim()
                    If name = "" Then name = "F" & (c + 1)
                    Dim unique As String = name, n As Integer = 1
                    While table.Columns.Contains(unique)
                        n += 1
                        unique = name & "_" & n
                    End While
                    table.Columns.Add(unique, GetType(Object)).Caption = name
                Next
                For r As Integer = If(hasHeader, firstRow + 1, firstRow) To sheet.Rows.Count - 1
                    Dim values(colCount - 1) As Object
                    Dim any As Boolean = False
                    For c As Integer = 0 To colCount - 1
                        Dim v As Object = sheet(r, c).Value
                        values(c) = If(v Is Nothing, DBNull.Value, v)
                        If v IsNot Nothing AndAlso Convert.ToString(v).Trim() <> "" Then any = True
                    Next
                    If any Then table.Rows.Add(values)
                Next
            End If
            If grid IsNot Nothing Then
                grid.DataSource = table
                For Each col As DataColumn In table.Columns
                    Dim i As Integer = grid.Cols.IndexOf(col.ColumnName)
                    If i >= 0 Then grid.Cols(i).Caption = col.Caption
                Next
            End If
            Return table
        End Function

    End Class

End Namespace
