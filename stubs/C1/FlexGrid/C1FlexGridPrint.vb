' Stand-in for ComponentOne C1FlexGrid (C1.Win.C1FlexGrid): PrintGrid, which lays the grid's shown
' rows and columns (the fixed rows as headings on every page, the columns scaled to the page width)
' out on A4 pages, shows them in a preview window and, from its Print button, sends the same pages
' to the printer through a PrintDocument, or with no printer saves them as PNG files as reports do
' (TELDARA_PRINT_DIR). The flags are taken as given.
Imports System.Drawing.Printing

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
            Dim nextRow As Integer = 0
            ' Draws the headings and the rows from nextRow that fit in area; True while rows are left.
            Dim drawPage = Function(g As Graphics, area As Rectangle) As Boolean
                               Dim total As Integer = 0
                               For Each c As Integer In shownCols
                                   total += Math.Max(Cols(c).WidthDisplay, 1)
                               Next
                               Dim scale As Single = Math.Min(1.0F, area.Width / CSng(Math.Max(total, 1)))
                               Dim h As Single = Font.GetHeight(g) + 4
                               Dim y As Single = area.Top
                               Dim drawRow = Sub(r As Integer)
                                                 Dim x As Single = area.Left
                                                 For Each c As Integer In shownCols
                                                     Dim w As Single = Math.Max(Cols(c).WidthDisplay, 1) * scale
                                                     g.DrawRectangle(Pens.Gray, x, y, w, h)
                                                     g.DrawString(GetDataDisplay(r, c), Font, Brushes.Black, New RectangleF(x, y, w, h))
                                                     x += w
                                                 Next
                                                 y += h
                                             End Sub
                               For Each r As Integer In heads
                                   drawRow(r)
                               Next
                               While nextRow < body.Count AndAlso y + h <= area.Bottom
                                   drawRow(body(nextRow))
                                   nextRow += 1
                               End While
                               Return nextRow < body.Count
                           End Function
            Dim doc As New PrintDocument With {.DocumentName = docName}
            AddHandler doc.BeginPrint, Sub() nextRow = 0
            AddHandler doc.PrintPage, Sub(s As Object, e As PrintPageEventArgs) e.HasMorePages = drawPage(e.Graphics, e.MarginBounds)

            Using preview As New Form With {.Text = docName, .Size = New Size(900, 700), .StartPosition = FormStartPosition.CenterScreen}
                Dim pages As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True, .FlowDirection = FlowDirection.TopDown, .WrapContents = False}
                Dim strip As New ToolStrip With {.Dock = DockStyle.Top, .GripStyle = ToolStripGripStyle.Hidden}
                Dim printButton As New ToolStripButton("Print")
                strip.Items.Add(printButton)
                Dim images As New List(Of Bitmap)
                AddHandler printButton.Click, Sub()
                                                  Dim folder As String = Global.C1.Win.FlexReport.ReportPrinter.PrintFolder()
                                                  If folder Is Nothing Then doc.Print() : Return
                                                  Dim baseName As String = Global.C1.Win.FlexReport.ReportPrinter.PageFileBase(docName)
                                                  For i As Integer = 0 To images.Count - 1
                                                      images(i).Save(IO.Path.Combine(folder, baseName & "_p" & (i + 1) & ".png"), Imaging.ImageFormat.Png)
                                                  Next
                                              End Sub
                nextRow = 0
                Dim more As Boolean
                Do
                    ' A4 at 100 dots per inch, the printer's own unit, with half-inch margins.
                    Dim page As New Bitmap(827, 1169)
                    Using g As Graphics = Graphics.FromImage(page)
                        g.Clear(Color.White)
                        more = drawPage(g, New Rectangle(50, 50, 727, 1069))
                    End Using
                    images.Add(page)
                    pages.Controls.Add(New PictureBox With {.Image = page, .SizeMode = PictureBoxSizeMode.AutoSize, .BorderStyle = BorderStyle.FixedSingle})
                Loop While more
                preview.Controls.Add(pages)
                preview.Controls.Add(strip)
                preview.ShowDialog()
            End Using
            Return True
        End Function
    End Class
End Namespace
