' Part of the report engine stand-in (see FlexReport.vb): draws rendered pages (screen, bitmaps, the
' printer), prints, and writes the PDF and HTML exports.
' Printer stand-in: with no printer installed (or TELDARA_PRINT_DIR set) each page is saved as a PNG file
' in TELDARA_PRINT_DIR (default: <temp>/TELDARA-Print), named <report>_<time>_p<n>.png.
' PDF: written here by hand (PDF 1.4): each field's text as text lines in an embedded TrueType font
' (PdfFont.vb; when no font file is found, standard Helvetica with WinAnsi text, where letters outside
' that code page lose their accents), field borders as lines, section backgrounds as filled boxes.
' HTML: one table; each printed section is a row, each field a cell (page headers/footers once).
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Globalization
Imports System.IO
Imports System.Text

Namespace C1.Win.FlexReport

    Friend Module PagePainter

        ''' <summary>Draws a page; scale is pixels per twip, origin the page's top-left in pixels.</summary>
        Sub Draw(g As Graphics, page As RenderedPage, scale As Single, origin As PointF)
            g.SmoothingMode = SmoothingMode.None
            g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
            g.FillRectangle(Brushes.White, origin.X, origin.Y, page.Width * scale, page.Height * scale)
            Dim unitsPerInch As Single = If(g.PageUnit = GraphicsUnit.Display, 100.0F, If(g.PageUnit = GraphicsUnit.Point, 72.0F, g.DpiY))
            Using pen As New Pen(Color.Black, Math.Max(1.0F, 10 * scale))
                For Each it As PageItem In page.Items
                    Dim r As New RectangleF(origin.X + it.Rect.X * scale, origin.Y + it.Rect.Y * scale, it.Rect.Width * scale, it.Rect.Height * scale)
                    If Not it.BackColor.IsEmpty Then
                        Using b As New SolidBrush(it.BackColor) : g.FillRectangle(b, r) : End Using
                    End If
                    If it.Image IsNot Nothing Then g.DrawImage(it.Image, r)
                    If Not String.IsNullOrEmpty(it.Text) Then
                        Dim tr As New RectangleF(r.X + it.Padding.X * scale, r.Y + it.Padding.Y * scale,
                                                 Math.Max(1, r.Width - (it.Padding.X + it.Padding.Width) * scale), Math.Max(1, r.Height - (it.Padding.Y + it.Padding.Height) * scale))
                        ' Font sizes are points: 20 twips each.
                        Dim f As Font = TextMetrics.GetFont(it.Font, scale * 1440 / unitsPerInch)
                        Using sf As StringFormat = MakeFormat(it.Align)
                            g.DrawString(it.Text, f, Brushes.Black, tr, sf)
                        End Using
                    End If
                    If it.BorderLeft Then g.DrawLine(pen, r.Left, r.Top, r.Left, r.Bottom)
                    If it.BorderTop Then g.DrawLine(pen, r.Left, r.Top, r.Right, r.Top)
                    If it.BorderRight Then g.DrawLine(pen, r.Right, r.Top, r.Right, r.Bottom)
                    If it.BorderBottom Then g.DrawLine(pen, r.Left, r.Bottom, r.Right, r.Bottom)
                Next
            End Using
        End Sub

        Function MakeFormat(a As FieldAlignEnum) As StringFormat
            Dim sf As New StringFormat With {.Trimming = StringTrimming.EllipsisCharacter}
            Dim n As String = a.ToString()
            sf.Alignment = If(n.StartsWith("Center"), StringAlignment.Center, If(n.StartsWith("Right"), StringAlignment.Far, StringAlignment.Near))
            sf.LineAlignment = If(n.EndsWith("Middle"), StringAlignment.Center, If(n.EndsWith("Bottom"), StringAlignment.Far, StringAlignment.Near))
            Return sf
        End Function

        ''' <summary>The page as a bitmap at the given resolution.</summary>
        Function ToBitmap(page As RenderedPage, dpi As Single) As Bitmap
            Dim scale As Single = dpi / 1440.0F
            Dim bmp As New Bitmap(CInt(Math.Ceiling(page.Width * scale)), CInt(Math.Ceiling(page.Height * scale)))
            bmp.SetResolution(dpi, dpi)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.PageUnit = GraphicsUnit.Pixel
                Draw(g, page, scale, PointF.Empty)
            End Using
            Return bmp
        End Function
    End Module

    Friend Module ReportPrinter

        ''' <summary>A PrintDocument that prints the report's rendered pages.</summary>
        Function CreateDocument(report As C1FlexReport) As PrintDocument
            Dim doc As New ReportPrintDocument(report)
            Return doc
        End Function

        Sub Print(report As C1FlexReport)
            Dim folder As String = PrintFolder()
            If folder Is Nothing Then
                CreateDocument(report).Print()
                Return
            End If
            Dim baseName As String = PageFileBase(If(report.ReportName, "Report"))
            For i As Integer = 0 To report.Pages.Count - 1
                Using bmp As Bitmap = PagePainter.ToBitmap(report.Pages(i), 150)
                    bmp.Save(Path.Combine(folder, baseName & "_p" & (i + 1).ToString(CultureInfo.InvariantCulture) & ".png"), Imaging.ImageFormat.Png)
                End Using
            Next
        End Sub

        ''' <summary>The folder that takes printed pages as PNG files; Nothing when a printer is installed and
        ''' TELDARA_PRINT_DIR is not set.</summary>
        Function PrintFolder() As String
            Dim folder As String = Environment.GetEnvironmentVariable("TELDARA_PRINT_DIR")
            Dim hasPrinter As Boolean = False
            Try
                hasPrinter = PrinterSettings.InstalledPrinters.Count > 0
            Catch ex As Exception
            End Try
            If String.IsNullOrEmpty(folder) AndAlso hasPrinter Then Return Nothing
            If String.IsNullOrEmpty(folder) Then folder = Path.Combine(Path.GetTempPath(), "TELDARA-Print")
            Directory.CreateDirectory(folder)
            Return folder
        End Function

        ''' <summary>The document's name and the time: the start of its page files' names.</summary>
        Function PageFileBase(name As String) As String
            Return SafeName(name) & "_" & DateTime.Now.ToString("yyyyMMdd_HHmmss_fff", CultureInfo.InvariantCulture)
        End Function

        Private Function SafeName(s As String) As String
            If s = "" Then s = "Report"
            For Each c As Char In Path.GetInvalidFileNameChars() : s = s.Replace(c, "_"c) : Next
            Return s
        End Function
    End Module

    Friend Class ReportPrintDocument
        Inherits PrintDocument

        Private ReadOnly m_Report As C1FlexReport
        Private m_Index As Integer

        Public Sub New(report As C1FlexReport)
            m_Report = report
            DocumentName = report.ReportName
            DefaultPageSettings.Landscape = report.Layout.Orientation = OrientationEnum.Landscape
        End Sub

        Friend ReadOnly Property Report As C1FlexReport
            Get
                Return m_Report
            End Get
        End Property

        Protected Overrides Sub OnBeginPrint(e As PrintEventArgs)
            m_Report.EnsureRendered()
            m_Index = 0
            MyBase.OnBeginPrint(e)
        End Sub

        Protected Overrides Sub OnPrintPage(e As PrintPageEventArgs)
            MyBase.OnPrintPage(e)
            If m_Index < m_Report.Pages.Count Then
                e.Graphics.PageUnit = GraphicsUnit.Display
                ' Display units are 1/100 inch: 14.4 twips each; the page's margins are already in its items.
                PagePainter.Draw(e.Graphics, m_Report.Pages(m_Index), 100.0F / 1440.0F, New PointF(-e.PageSettings.HardMarginX, -e.PageSettings.HardMarginY))
            End If
            m_Index += 1
            e.HasMorePages = m_Index < m_Report.Pages.Count
        End Sub
    End Class

    Friend Module PdfWriter

        ''' <summary>One font of the document: an embedded TrueType font, or (none found) a standard one.</summary>
        Private Class FontRes
            Public Id As Integer
            Public Ref As String
            Public Ttf As PdfFont
            Public Standard As String
            Public ReadOnly Used As New SortedDictionary(Of Integer, Char)
        End Class

        Private Class Doc
            Public ReadOnly Objects As New List(Of Byte())
            Public ReadOnly Fonts As New Dictionary(Of String, FontRes)
            Public ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

            Public Function Reserve() As Integer
                Objects.Add(Nothing)
                Return Objects.Count
            End Function

            Public Sub SetObj(id As Integer, dict As String, Optional stream As Byte() = Nothing)
                Dim enc As Encoding = Encoding.GetEncoding(1252)
                Using ms As New MemoryStream
                    Dim head As String = id.ToString(Inv) & " 0 obj" & vbLf
                    If stream Is Nothing Then
                        Dim b As Byte() = enc.GetBytes(head & dict & vbLf & "endobj" & vbLf)
                        ms.Write(b, 0, b.Length)
                    Else
                        Dim b As Byte() = enc.GetBytes(head & dict.Substring(0, dict.Length - 2) & " /Length " & stream.Length.ToString(Inv) & " >>" & vbLf & "stream" & vbLf)
                        ms.Write(b, 0, b.Length)
                        ms.Write(stream, 0, stream.Length)
                        b = enc.GetBytes(vbLf & "endstream" & vbLf & "endobj" & vbLf)
                        ms.Write(b, 0, b.Length)
                    End If
                    Objects(id - 1) = ms.ToArray()
                End Using
            End Sub

            Public Function GetFont(f As ReportFont) As FontRes
                Dim key As String = If(f.Bold, "B", "") & If(f.Italic, "I", "")
                Dim r As FontRes = Nothing
                If Fonts.TryGetValue(key, r) Then Return r
                r = New FontRes With {.Id = Reserve(), .Ref = "/F" & (Fonts.Count + 1).ToString(Inv), .Ttf = PdfFont.Find(f.Name, f.Bold, f.Italic)}
                If r.Ttf Is Nothing Then r.Standard = "Helvetica" & If(key = "", "", "-" & If(f.Bold, "Bold", "") & If(f.Italic, "Oblique", ""))
                Fonts(key) = r
                Return r
            End Function
        End Class

        Sub Write(report As C1FlexReport, output As Stream)
            Dim d As New Doc
            Dim catalog As Integer = d.Reserve(), pagesId As Integer = d.Reserve()
            Dim pageIds As New List(Of Integer)
            For Each page As RenderedPage In report.Pages
                Dim content As Byte() = PageContent(d, page)
                Dim contentId As Integer = d.Reserve()
                d.SetObj(contentId, "<< /Filter /FlateDecode >>", Zlib(content))
                Dim pageId As Integer = d.Reserve()
                Dim fontRefs As String = String.Join(" ", d.Fonts.Values.Select(Function(f) f.Ref & " " & f.Id.ToString(d.Inv) & " 0 R"))
                d.SetObj(pageId, String.Format(d.Inv, "<< /Type /Page /Parent {0} 0 R /MediaBox [0 0 {1:0.##} {2:0.##}] /Contents {3} 0 R /Resources << /Font << {4} >> >> >>",
                                               pagesId, page.Width / 20, page.Height / 20, contentId, fontRefs))
                pageIds.Add(pageId)
            Next
            For Each f As FontRes In d.Fonts.Values
                If f.Ttf Is Nothing Then
                    d.SetObj(f.Id, "<< /Type /Font /Subtype /Type1 /BaseFont /" & f.Standard & " /Encoding /WinAnsiEncoding >>")
                Else
                    WriteTrueType(d, f)
                End If
            Next
            d.SetObj(catalog, "<< /Type /Catalog /Pages " & pagesId.ToString(d.Inv) & " 0 R >>")
            d.SetObj(pagesId, "<< /Type /Pages /Kids [" & String.Join(" ", pageIds.Select(Function(i) i.ToString(d.Inv) & " 0 R")) & "] /Count " & pageIds.Count.ToString(d.Inv) & " >>")

            Dim enc As Encoding = Encoding.GetEncoding(1252)
            Dim offsets As New List(Of Long)
            Dim pos As Long = 0
            Dim w = Sub(b As Byte())
                        output.Write(b, 0, b.Length) : pos += b.Length
                    End Sub
            w(enc.GetBytes("%PDF-1.4" & vbLf & "%" & ChrW(226) & ChrW(227) & ChrW(207) & ChrW(211) & vbLf))
            For Each o As Byte() In d.Objects
                offsets.Add(pos)
                w(o)
            Next
            Dim xref As Long = pos
            Dim sb As New StringBuilder
            sb.Append("xref" & vbLf & "0 " & (d.Objects.Count + 1).ToString(d.Inv) & vbLf & "0000000000 65535 f " & vbLf)
            For Each o In offsets : sb.Append(o.ToString("0000000000", d.Inv) & " 00000 n " & vbLf) : Next
            sb.Append("trailer" & vbLf & "<< /Size " & (d.Objects.Count + 1).ToString(d.Inv) & " /Root " & catalog.ToString(d.Inv) & " 0 R >>" & vbLf & "startxref" & vbLf & xref.ToString(d.Inv) & vbLf & "%%EOF" & vbLf)
            w(enc.GetBytes(sb.ToString()))
        End Sub

        ''' <summary>Type0 font with Identity-H glyph numbers: the CID font, its descriptor, the embedded file, and a ToUnicode map for text extraction.</summary>
        Private Sub WriteTrueType(d As Doc, f As FontRes)
            Dim t As PdfFont = f.Ttf
            Dim inv As CultureInfo = d.Inv
            Dim cid As Integer = d.Reserve(), desc As Integer = d.Reserve(), file As Integer = d.Reserve(), toUni As Integer = d.Reserve()
            Dim name As String = New String(t.Name.Where(Function(c) Char.IsLetterOrDigit(c) OrElse c = "-"c).ToArray())
            d.SetObj(f.Id, String.Format(inv, "<< /Type /Font /Subtype /Type0 /BaseFont /{0} /Encoding /Identity-H /DescendantFonts [{1} 0 R] /ToUnicode {2} 0 R >>", name, cid, toUni))
            Dim widths As String = String.Join(" ", f.Used.Keys.Select(Function(g) g.ToString(inv) & " [" & t.Width(g).ToString(inv) & "]"))
            d.SetObj(cid, String.Format(inv, "<< /Type /Font /Subtype /CIDFontType2 /BaseFont /{0} /CIDSystemInfo << /Registry (Adobe) /Ordering (Identity) /Supplement 0 >> /FontDescriptor {1} 0 R /DW 600 /W [{2}] /CIDToGIDMap /Identity >>", name, desc, widths))
            Dim k As Double = 1000.0 / t.UnitsPerEm
            d.SetObj(desc, String.Format(inv, "<< /Type /FontDescriptor /FontName /{0} /Flags 32 /FontBBox [{1:0} {2:0} {3:0} {4:0}] /ItalicAngle 0 /Ascent {5:0} /Descent {6:0} /CapHeight {5:0} /StemV 80 /FontFile2 {7} 0 R >>",
                                             name, t.BBox(0) * k, t.BBox(1) * k, t.BBox(2) * k, t.BBox(3) * k, t.Ascent * k, t.Descent * k, file))
            d.SetObj(file, "<< /Filter /FlateDecode /Length1 " & t.Data.Length.ToString(inv) & " >>", Zlib(t.Data))
            Dim cmap As New StringBuilder
            cmap.Append("/CIDInit /ProcSet findresource begin 12 dict begin begincmap /CIDSystemInfo << /Registry (Adobe) /Ordering (UCS) /Supplement 0 >> def /CMapName /Adobe-Identity-UCS def /CMapType 2 def" & vbLf)
            cmap.Append("1 begincodespacerange <0000> <FFFF> endcodespacerange" & vbLf)
            Dim pairs = f.Used.ToList()
            For i As Integer = 0 To pairs.Count - 1 Step 100
                Dim chunk = pairs.Skip(i).Take(100).ToList()
                cmap.Append(chunk.Count.ToString(inv) & " beginbfchar" & vbLf)
                For Each p In chunk : cmap.AppendFormat(inv, "<{0:X4}> <{1:X4}>" & vbLf, p.Key, AscW(p.Value) And &HFFFF) : Next
                cmap.Append("endbfchar" & vbLf)
            Next
            cmap.Append("endcmap CMapName currentdict /CMap defineresource pop end end" & vbLf)
            d.SetObj(toUni, "<< >>", Encoding.ASCII.GetBytes(cmap.ToString()))
        End Sub

        ''' <summary>zlib data (FlateDecode): header, deflate, Adler-32.</summary>
        Private Function Zlib(data As Byte()) As Byte()
            Using ms As New MemoryStream
                ms.WriteByte(&H78) : ms.WriteByte(&H9C)
                Using ds As New Compression.DeflateStream(ms, Compression.CompressionMode.Compress, True)
                    ds.Write(data, 0, data.Length)
                End Using
                Dim a As UInteger = 1, b As UInteger = 0
                For Each x As Byte In data
                    a = (a + x) Mod 65521UI
                    b = (b + a) Mod 65521UI
                Next
                Dim adler As UInteger = (b << 16) Or a
                ms.WriteByte(CByte(adler >> 24)) : ms.WriteByte(CByte((adler >> 16) And &HFFUI)) : ms.WriteByte(CByte((adler >> 8) And &HFFUI)) : ms.WriteByte(CByte(adler And &HFFUI))
                Return ms.ToArray()
            End Using
        End Function

        Private Function PageContent(d As Doc, page As RenderedPage) As Byte()
            Dim inv As CultureInfo = d.Inv
            Dim sb As New StringBuilder
            Dim H As Single = page.Height / 20
            For Each it As PageItem In page.Items
                Dim x As Single = it.Rect.X / 20, y As Single = it.Rect.Y / 20, wd As Single = it.Rect.Width / 20, ht As Single = it.Rect.Height / 20
                If Not it.BackColor.IsEmpty Then
                    sb.AppendFormat(inv, "{0:0.###} {1:0.###} {2:0.###} rg {3:0.##} {4:0.##} {5:0.##} {6:0.##} re f 0 g" & vbLf,
                                    it.BackColor.R / 255.0, it.BackColor.G / 255.0, it.BackColor.B / 255.0, x, H - y - ht, wd, ht)
                End If
                If it.BorderLeft Then Line(sb, x, H - y, x, H - y - ht)
                If it.BorderTop Then Line(sb, x, H - y, x + wd, H - y)
                If it.BorderRight Then Line(sb, x + wd, H - y, x + wd, H - y - ht)
                If it.BorderBottom Then Line(sb, x, H - y - ht, x + wd, H - y - ht)
                If String.IsNullOrEmpty(it.Text) OrElse it.Font Is Nothing Then Continue For
                Dim font As FontRes = d.GetFont(it.Font)
                Dim size As Single = If(it.Font.Size > 0, it.Font.Size, 9)
                Dim itemFont As ReportFont = it.Font
                Dim measure As Func(Of String, Single) = Function(s) If(font.Ttf IsNot Nothing, font.Ttf.TextWidth(s, size), TextMetrics.MeasureWidth(s, itemFont) / 20)
                Dim inner As Single = (it.Rect.Width - it.Padding.X - it.Padding.Width) / 20
                Dim lines As List(Of String) = WrapLines(it.Text, measure, inner)
                Dim lineH As Single = size * 1.2F
                Dim n As String = it.Align.ToString()
                Dim textH As Single = lines.Count * lineH
                Dim top As Single = y + it.Padding.Y / 20
                Dim avail As Single = ht - (it.Padding.Y + it.Padding.Height) / 20
                If textH < avail Then
                    If n.EndsWith("Middle") Then top += (avail - textH) / 2 Else If n.EndsWith("Bottom") Then top += avail - textH
                End If
                For i As Integer = 0 To lines.Count - 1
                    Dim lw As Single = measure(lines(i))
                    Dim lx As Single = x + it.Padding.X / 20
                    If n.StartsWith("Center") Then lx = x + (wd - lw) / 2 Else If n.StartsWith("Right") Then lx = x + wd - it.Padding.Width / 20 - lw
                    Dim baseY As Single = H - (top + i * lineH + size)
                    sb.AppendFormat(inv, "BT {0} {1:0.#} Tf {2:0.##} {3:0.##} Td ", font.Ref, size, lx, baseY)
                    If font.Ttf IsNot Nothing Then
                        sb.Append("<")
                        For Each ch As Char In lines(i)
                            Dim g As Integer = font.Ttf.Glyph(ch)
                            If Not font.Used.ContainsKey(g) Then font.Used(g) = ch
                            sb.Append(g.ToString("X4", inv))
                        Next
                        sb.Append("> Tj ET" & vbLf)
                    Else
                        sb.Append("(" & PdfText(lines(i)) & ") Tj ET" & vbLf)
                    End If
                Next
            Next
            Return Encoding.GetEncoding(1252).GetBytes(sb.ToString())
        End Function

        Private Sub Line(sb As StringBuilder, x1 As Single, y1 As Single, x2 As Single, y2 As Single)
            sb.AppendFormat(CultureInfo.InvariantCulture, "0.5 w {0:0.##} {1:0.##} m {2:0.##} {3:0.##} l S" & vbLf, x1, y1, x2, y2)
        End Sub

        Function WrapLines(text As String, measure As Func(Of String, Single), width As Single) As List(Of String)
            Dim result As New List(Of String)
            For Each para As String In text.Replace(vbCrLf, vbLf).Split(ChrW(10))
                Dim line As String = ""
                For Each word As String In para.Split(" "c)
                    Dim candidate As String = If(line = "", word, line & " " & word)
                    If line <> "" AndAlso measure(candidate) > width Then
                        result.Add(line) : line = word
                    Else
                        line = candidate
                    End If
                Next
                result.Add(line)
            Next
            Return result
        End Function

        ''' <summary>Text for a standard-font PDF string (WinAnsi): accents the code page lacks are dropped, ( ) \ escaped.</summary>
        Function PdfText(s As String) As String
            Dim enc As Encoding = Encoding.GetEncoding(1252, New EncoderExceptionFallback(), New DecoderExceptionFallback())
            Dim sb As New StringBuilder
            For Each ch As Char In s
                Dim c As String = ch.ToString()
                Try
                    enc.GetBytes(c)
                Catch ex As EncoderFallbackException
                    If ch = "đ"c Then
                        c = "d"
                    ElseIf ch = "Đ"c Then
                        c = "D"
                    Else
                        c = New String(c.Normalize(NormalizationForm.FormD).Where(Function(x) CharUnicodeInfo.GetUnicodeCategory(x) <> UnicodeCategory.NonSpacingMark).ToArray()).Normalize(NormalizationForm.FormC)
                        Try
                            enc.GetBytes(c)
                        Catch ex2 As EncoderFallbackException
                            c = "?"
                        End Try
                    End If
                End Try
                If c = "(" OrElse c = ")" OrElse c = "\" Then c = "\" & c
                sb.Append(c)
            Next
            Return sb.ToString()
        End Function
    End Module

    Friend Module HtmlWriter

        Sub Write(report As C1FlexReport, output As Stream)
            Dim sb As New StringBuilder
            Dim title As String = If(String.IsNullOrEmpty(report.ReportInfo.Title), report.ReportName, report.ReportInfo.Title)
            sb.AppendLine("<!DOCTYPE html>")
            sb.AppendLine("<html><head><meta charset=""utf-8""><title>" & Net.WebUtility.HtmlEncode(title) & "</title>")
            sb.AppendLine("<style>table{border-collapse:collapse;font-family:Tahoma,sans-serif;font-size:9pt}td{padding:2px 4px;vertical-align:top}td.b{border:1px solid #000}</style></head><body>")
            sb.AppendLine("<table>")
            Dim seenPageHeader, seenPageFooter As Boolean
            For Each band As RenderedBand In report.Bands
                If band.Type = SectionTypeEnum.PageHeader Then
                    If seenPageHeader Then Continue For
                    seenPageHeader = True
                ElseIf band.Type = SectionTypeEnum.PageFooter Then
                    If seenPageFooter Then Continue For
                    seenPageFooter = True
                End If
                Dim cells = band.Items.Where(Function(i) Not String.IsNullOrEmpty(i.Text) OrElse i.BorderLeft OrElse i.BorderRight).
                    Where(Function(i) i.Rect.Width < 100000).OrderBy(Function(i) i.Rect.X).ThenBy(Function(i) i.Rect.Y).ToList()
                ' The band-wide box (section border/background) is not a cell.
                cells = cells.Where(Function(i) Not (String.IsNullOrEmpty(i.Text) AndAlso band.Items.IndexOf(i) = 0 AndAlso band.Items.Count > 1)).ToList()
                If cells.Count = 0 Then Continue For
                sb.Append("<tr class=""" & band.Type.ToString() & """>")
                For Each c As PageItem In cells
                    Dim n As String = c.Align.ToString()
                    Dim align As String = If(n.StartsWith("Center"), "center", If(n.StartsWith("Right"), "right", "left"))
                    Dim style As String = String.Format(CultureInfo.InvariantCulture, "width:{0}px;text-align:{1}", CInt(c.Rect.Width / 15), align)
                    If c.Font IsNot Nothing AndAlso c.Font.Bold Then style &= ";font-weight:bold"
                    If c.Font IsNot Nothing AndAlso c.Font.Italic Then style &= ";font-style:italic"
                    If Not c.BackColor.IsEmpty Then style &= ";background:" & ColorTranslator.ToHtml(c.BackColor)
                    Dim cls As String = If(c.BorderLeft OrElse c.BorderTop OrElse c.BorderRight OrElse c.BorderBottom, " class=""b""", "")
                    sb.Append("<td" & cls & " style=""" & style & """>" & Net.WebUtility.HtmlEncode(c.Text).Replace(vbCrLf, "<br>").Replace(vbLf, "<br>") & "</td>")
                Next
                sb.AppendLine("</tr>")
            Next
            sb.AppendLine("</table></body></html>")
            Dim bytes As Byte() = New UTF8Encoding(False).GetBytes(sb.ToString())
            output.Write(bytes, 0, bytes.Length)
        End Sub
    End Module

End Namespace
