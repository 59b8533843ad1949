' Stand-in for ComponentOne C1FlexGrid (C1.Win.C1FlexGrid): PrintGrid, which prints the grid's
' shown rows and columns (the fixed rows as headings on every page) through a PrintDocument,
' shown first in a print preview window from which the user prints. The flags are taken as given.
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms

Namespace C1.Win.C1FlexGrid

    <Flags>
    Public Enum PrintGridFlags
        None = 0
    End Enum

    Partial Public Class C1FlexGridBase

        Public Function PrintGrid(docName As String, flags As PrintGridFlags) As Boolean
            FinishEditing(False)
            Dim shownCols As New List(Of Integer), body As New List(Of Integer), heads As New List(Of Integer)
            For c As Integer = 0 To Cols.Count - 1
                If Cols(c).Visible Then shownCols.Add(c)
            Next
            For r As Integer = 0 To Rows.Count - 1
                If Not Rows(r).Shown Then Continue For
                If r < Rows.Fixed Then heads.Add(r) Else body.Add(r)
            Next
            Dim doc As New PrintDocument With {.DocumentName = docName}
            Dim nextRow As Integer = 0
            AddHandler doc.BeginPrint, Sub() nextRow = 0
            AddHandler doc.PrintPage,
                Sub(s As Object, e As PrintPageEventArgs)
                    Dim total As Integer = 0
                    For Each c As Integer In shownCols
                        total += Math.Max(Cols(c).WidthDisplay, 1)
                    Next
                    Dim scale As Single = Math.Min(1.0F, e.MarginBounds.Width / CSng(Math.Max(total, 1)))
                    Dim h As Single = Font.GetHeight(e.Graphics) + 4
                    Dim y As Single = e.MarginBounds.Top
                    Dim drawRow = Sub(r As Integer)
                                      Dim x As Single = e.MarginBounds.Left
                                      For Each c As Integer In shownCols
                                          Dim w As Single = Math.Max(Cols(c).WidthDisplay, 1) * scale
                                          Dim cell As New RectangleF(x, y, w, h)
                                          e.Graphics.DrawRectangle(Pens.Gray, x, y, w, h)
                                          e.Graphics.DrawString(GetDataDisplay(r, c), Font, Brushes.Black, cell)
                                          x += w
                                      Next
                                      y += h
                                  End Sub
                    For Each r As Integer In heads
                        drawRow(r)
                    Next
                    While nextRow < body.Count AndAlso y + h <= e.MarginBounds.Bottom
                        drawRow(body(nextRow))
                        nextRow += 1
                    End While
                    e.HasMorePages = nextRow < body.Count
                End Sub
            Using dlg As New PrintPreviewDialog With {.Document = doc}
                dlg.ShowDialog()
            End Using
            Return True
        End Function
    End Class
End Namespace
