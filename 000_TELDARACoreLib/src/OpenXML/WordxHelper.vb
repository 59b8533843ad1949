Imports System.IO
Imports System.IO.Compression
Imports System.Xml

Namespace OpenXML

    ''' <summary>Word (.docx) documents made from templates.</summary>
    Public NotInheritable Class WordxHelper

        Private Const W As String = "http://schemas.openxmlformats.org/wordprocessingml/2006/main"

        ''' <summary>
        ''' Copies the template to outputFile and fills its merge fields (MERGEFIELD fields, simple or
        ''' complex, and «Name» texts) in the body, headers and footers with the values of the same
        ''' names (any case); fields without a value stay as they are. Dates are written dd/MM/yyyy,
        ''' Nothing/DBNull as "". No output is written when the template does not exist.
        ''' </summary>
        Public Shared Sub FillMergingField(ByVal templateFile As String, ByVal outputFile As String, ByVal fields As Dictionary(Of String, Object))
            If Not File.Exists(templateFile) Then Return
            Dim values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            If fields IsNot Nothing Then
                For Each kv As KeyValuePair(Of String, Object) In fields
                    values(kv.Key) = ValueText(kv.Value)
                Next
            End If
            Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(outputFile)))
            File.Copy(templateFile, outputFile, True)
            Using zip As ZipArchive = ZipFile.Open(outputFile, ZipArchiveMode.Update)
                For Each entry As ZipArchiveEntry In zip.Entries.ToList()
                    Dim n As String = entry.FullName
                    If Not (n = "word/document.xml" OrElse (n.StartsWith("word/header") OrElse n.StartsWith("word/footer")) AndAlso n.EndsWith(".xml")) Then Continue For
                    Dim doc As New XmlDocument With {.PreserveWhitespace = True}
                    Using s As Stream = entry.Open()
                        doc.Load(s)
                    End Using
                    If Not Fill(doc, values) Then Continue For
                    Dim name As String = entry.FullName
                    entry.Delete()
                    Using s As Stream = zip.CreateEntry(name).Open(), xw As XmlWriter = XmlWriter.Create(s, New XmlWriterSettings With {.Encoding = New Text.UTF8Encoding(False)})
                        doc.Save(xw)
                    End Using
                Next
            End Using
        End Sub

        Private Shared Function ValueText(ByVal value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            If TypeOf value Is Date Then Return CDate(value).ToString("dd/MM/yyyy")
            Return Convert.ToString(value)
        End Function

        ''' <summary>The field name of a MERGEFIELD instruction (" MERGEFIELD Name \* MERGEFORMAT "), else Nothing.</summary>
        Private Shared Function MergeFieldName(ByVal instr As String) As String
            Dim parts As String() = If(instr, "").Trim().Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
            If parts.Length < 2 OrElse Not parts(0).Equals("MERGEFIELD", StringComparison.OrdinalIgnoreCase) Then Return Nothing
            Return parts(1).Trim(""""c)
        End Function

        ''' <summary>A run holding the text, formatted like the given run (when there is one).</summary>
        Private Shared Function TextRun(ByVal doc As XmlDocument, ByVal likeRun As XmlNode, ByVal text As String, ByVal ns As XmlNamespaceManager) As XmlElement
            Dim r As XmlElement = doc.CreateElement("w", "r", W)
            Dim rPr As XmlNode = If(likeRun Is Nothing, Nothing, likeRun.SelectSingleNode("w:rPr", ns))
            If rPr IsNot Nothing Then r.AppendChild(rPr.CloneNode(True))
            Dim t As XmlElement = doc.CreateElement("w", "t", W)
            Dim space As XmlAttribute = doc.CreateAttribute("xml", "space", "http://www.w3.org/XML/1998/namespace")
            space.Value = "preserve"
            t.Attributes.Append(space)
            t.InnerText = text
            r.AppendChild(t)
            Return r
        End Function

        Private Shared Function Fill(ByVal doc As XmlDocument, ByVal values As Dictionary(Of String, String)) As Boolean
            Dim ns As New XmlNamespaceManager(doc.NameTable)
            ns.AddNamespace("w", W)
            Dim changed As Boolean = False
            Dim v As String = Nothing
            ' Simple fields.
            For Each fld As XmlElement In doc.SelectNodes("//w:fldSimple", ns).Cast(Of XmlElement)().ToList()
                Dim name As String = MergeFieldName(fld.GetAttribute("instr", W))
                If name Is Nothing OrElse Not values.TryGetValue(name, v) Then Continue For
                fld.ParentNode.ReplaceChild(TextRun(doc, fld.SelectSingleNode("w:r", ns), v, ns), fld)
                changed = True
            Next
            ' Complex fields: begin … instrText … separate … result … end, within a paragraph.
            For Each p As XmlElement In doc.SelectNodes("//w:p", ns).Cast(Of XmlElement)().ToList()
                Dim runs As List(Of XmlNode) = p.SelectNodes("w:r", ns).Cast(Of XmlNode)().ToList()
                Dim i As Integer = 0
                While i < runs.Count
                    Dim kind As String = FieldCharType(runs(i), ns)
                    If kind <> "begin" Then i += 1 : Continue While
                    Dim instr As String = "", resultRun As XmlNode = Nothing, j As Integer = i + 1, inResult As Boolean = False
                    While j < runs.Count AndAlso FieldCharType(runs(j), ns) <> "end"
                        If FieldCharType(runs(j), ns) = "separate" Then
                            inResult = True
                        ElseIf inResult Then
                            If resultRun Is Nothing Then resultRun = runs(j)
                        Else
                            For Each it As XmlNode In runs(j).SelectNodes("w:instrText", ns)
                                instr &= it.InnerText
                            Next
                        End If
                        j += 1
                    End While
                    Dim name As String = MergeFieldName(instr)
                    If j < runs.Count AndAlso name IsNot Nothing AndAlso values.TryGetValue(name, v) Then
                        p.InsertBefore(TextRun(doc, If(resultRun, runs(i)), v, ns), runs(i))
                        For k As Integer = i To j
                            p.RemoveChild(runs(k))
                        Next
                        changed = True
                    End If
                    i = j + 1
                End While
            Next
            ' «Name» texts.
            For Each t As XmlNode In doc.SelectNodes("//w:t", ns)
                Dim text As String = t.InnerText
                If text.IndexOf("«"c) < 0 Then Continue For
                For Each kv As KeyValuePair(Of String, String) In values
                    Dim mark As String = "«" & kv.Key & "»"
                    Dim at As Integer = text.IndexOf(mark, StringComparison.OrdinalIgnoreCase)
                    While at >= 0
                        text = text.Substring(0, at) & kv.Value & text.Substring(at + mark.Length)
                        at = text.IndexOf(mark, at + kv.Value.Length, StringComparison.OrdinalIgnoreCase)
                    End While
                Next
                If text <> t.InnerText Then
                    t.InnerText = text
                    changed = True
                End If
            Next
            Return changed
        End Function

        Private Shared Function FieldCharType(ByVal run As XmlNode, ByVal ns As XmlNamespaceManager) As String
            Dim fc As XmlElement = TryCast(run.SelectSingleNode("w:fldChar", ns), XmlElement)
            Return If(fc Is Nothing, "", fc.GetAttribute("fldCharType", W))
        End Function

    End Class

End Namespace
