' Part of the report engine stand-in (see FlexReport.vb): a TrueType font for the PDF export, so that
' every letter (Vietnamese included) is written. Reads the font file's tables (head, hhea, hmtx, cmap)
' for glyph numbers and widths; the PDF embeds the file (compressed) as a CID font. The file is looked
' up by the field's font name in the system's font folders, else a common Unicode font (DejaVu Sans,
' Liberation Sans, Arial) is used.
Imports System.IO

Namespace C1.Win.FlexReport

    Friend Class PdfFont
        Public ReadOnly Data As Byte()
        Public ReadOnly Name As String
        Public UnitsPerEm As Integer
        Public Ascent, Descent As Integer
        Public BBox(3) As Integer
        Private ReadOnly m_Advance As New List(Of Integer)
        Private ReadOnly m_Map As New Dictionary(Of Integer, Integer)
        ''' <summary>Glyphs written so far, with the character each stands for.</summary>
        Public ReadOnly Used As New SortedDictionary(Of Integer, Char)

        Private Shared ReadOnly Cache As New Dictionary(Of String, PdfFont)(StringComparer.OrdinalIgnoreCase)
        Private Shared m_Files As List(Of String)

        Private Sub New(path As String)
            Data = File.ReadAllBytes(path)
            Name = System.IO.Path.GetFileNameWithoutExtension(path).Replace(" ", "")
            Dim tables As New Dictionary(Of String, Integer)
            Dim n As Integer = U16(4)
            For i As Integer = 0 To n - 1
                Dim r As Integer = 12 + 16 * i
                tables(Text.Encoding.ASCII.GetString(Data, r, 4)) = CInt(U32(r + 8))
            Next
            Dim head As Integer = tables("head")
            UnitsPerEm = U16(head + 18)
            For k As Integer = 0 To 3 : BBox(k) = S16(head + 36 + 2 * k) : Next
            Dim hhea As Integer = tables("hhea")
            Ascent = S16(hhea + 4) : Descent = S16(hhea + 6)
            Dim metrics As Integer = U16(hhea + 34)
            Dim hmtx As Integer = tables("hmtx")
            For i As Integer = 0 To metrics - 1 : m_Advance.Add(U16(hmtx + 4 * i)) : Next
            ReadCmap(tables("cmap"))
        End Sub

        Private Function U16(p As Integer) As Integer
            Return (CInt(Data(p)) << 8) Or Data(p + 1)
        End Function

        Private Function S16(p As Integer) As Integer
            Dim v As Integer = U16(p)
            Return If(v >= 32768, v - 65536, v)
        End Function

        Private Function U32(p As Integer) As Long
            Return (CLng(U16(p)) << 16) Or U16(p + 2)
        End Function

        ''' <summary>The Windows Unicode (3,1) or Unicode (0,x) subtable in format 4.</summary>
        Private Sub ReadCmap(cmap As Integer)
            Dim n As Integer = U16(cmap + 2)
            Dim best As Integer = -1
            For i As Integer = 0 To n - 1
                Dim platform As Integer = U16(cmap + 4 + 8 * i), enc As Integer = U16(cmap + 6 + 8 * i)
                Dim off As Integer = cmap + CInt(U32(cmap + 8 + 8 * i))
                If U16(off) = 4 AndAlso ((platform = 3 AndAlso enc = 1) OrElse platform = 0) Then best = off : If platform = 3 Then Exit For
            Next
            If best < 0 Then Throw New InvalidDataException("No Unicode character map in " & Name)
            Dim segX2 As Integer = U16(best + 6)
            Dim ends As Integer = best + 14, starts As Integer = ends + segX2 + 2
            Dim deltas As Integer = starts + segX2, ranges As Integer = deltas + segX2
            For s As Integer = 0 To segX2 \ 2 - 1
                Dim e As Integer = U16(ends + 2 * s), st As Integer = U16(starts + 2 * s)
                Dim delta As Integer = U16(deltas + 2 * s), ro As Integer = U16(ranges + 2 * s)
                If st = &HFFFF Then Continue For
                For c As Integer = st To e
                    Dim g As Integer
                    If ro = 0 Then
                        g = (c + delta) And &HFFFF
                    Else
                        Dim p As Integer = ranges + 2 * s + ro + 2 * (c - st)
                        g = U16(p)
                        If g <> 0 Then g = (g + delta) And &HFFFF
                    End If
                    If g <> 0 Then m_Map(c) = g
                Next
            Next
        End Sub

        Public Function Glyph(c As Char) As Integer
            Dim g As Integer = 0
            m_Map.TryGetValue(AscW(c) And &HFFFF, g)
            Return g
        End Function

        ''' <summary>Advance width in 1/1000 of the font size.</summary>
        Public Function Width(gid As Integer) As Integer
            Dim a As Integer = If(gid < m_Advance.Count, m_Advance(gid), m_Advance(m_Advance.Count - 1))
            Return CInt(a * 1000L \ UnitsPerEm)
        End Function

        ''' <summary>Text width in points at the given size.</summary>
        Public Function TextWidth(s As String, size As Single) As Single
            Dim total As Long = 0
            For Each ch As Char In s : total += Width(Glyph(ch)) : Next
            Return total * size / 1000.0F
        End Function

        ''' <summary>The font file for a family and style, or Nothing when none is found.</summary>
        Public Shared Function Find(family As String, bold As Boolean, italic As Boolean) As PdfFont
            Dim key As String = family & "|" & bold & "|" & italic
            SyncLock Cache
                If Cache.ContainsKey(key) Then Return Cache(key)
                Dim f As PdfFont = Nothing
                Dim fam As String = If(family, "").Replace(" ", "").ToLowerInvariant()
                Dim suffixes As String() = If(bold AndAlso italic, {"bi", "z", "-bolditalic", "-boldoblique"},
                                           If(bold, {"bd", "b", "-bold"}, If(italic, {"i", "-italic", "-oblique"}, {"", "-regular", "-book"})))
                Dim names As New List(Of String)
                For Each fb In {fam, "dejavusans", "liberationsans", "arial"}
                    For Each sfx In suffixes : names.Add(fb & sfx & ".ttf") : Next
                Next
                Dim files As List(Of String) = FontFiles()
                For Each nm In names
                    Dim path As String = files.FirstOrDefault(Function(x) String.Equals(System.IO.Path.GetFileName(x), nm, StringComparison.OrdinalIgnoreCase))
                    If path Is Nothing Then Continue For
                    Try
                        f = New PdfFont(path)
                        Exit For
                    Catch ex As Exception
                    End Try
                Next
                Cache(key) = f
                Return f
            End SyncLock
        End Function

        Private Shared Function FontFiles() As List(Of String)
            If m_Files IsNot Nothing Then Return m_Files
            m_Files = New List(Of String)
            Dim dirs As New List(Of String) From {Environment.GetFolderPath(Environment.SpecialFolder.Fonts), "/usr/share/fonts", "/usr/local/share/fonts",
                System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".fonts")}
            For Each d In dirs
                If String.IsNullOrEmpty(d) OrElse Not Directory.Exists(d) Then Continue For
                Try
                    m_Files.AddRange(Directory.GetFiles(d, "*.ttf", SearchOption.AllDirectories))
                Catch ex As Exception
                End Try
            Next
            Return m_Files
        End Function

        ''' <summary>Clears the glyphs noted for the previous document.</summary>
        Public Sub BeginDocument()
            Used.Clear()
        End Sub
    End Class

End Namespace
