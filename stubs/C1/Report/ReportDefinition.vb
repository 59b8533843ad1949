' Part of the report engine stand-in (see FlexReport.vb): reads and writes report definitions.
' The definition format is the plainest XML form (the program's Reports/*.xml files use it; a file may
' also hold a single <Report> as its root):
'   <Reports><Report><Name/>
'     <ReportInfo><Title/><Subject/><Author/><Creator/></ReportInfo>
'     <Layout><Orientation>Portrait|Landscape</Orientation><PaperSize>A4|A3|..|Custom</PaperSize>
'             <CustomWidth/><CustomHeight/><MarginLeft/><MarginTop/><MarginRight/><MarginBottom/><Width/></Layout>
'     <DataSource><RecordSource/><ConnectionString/><Filter/></DataSource>            (optional)
'     <Font><Name/><Size/></Font>                                                    (optional)
'     <Groups><Group><Name/><GroupBy/><Sort>NoSort|Ascending|Descending</Sort></Group></Groups>
'     <Sections><Section><Name/><Type>Header|PageHeader|GroupHeader|Detail|GroupFooter|PageFooter|Footer</Type>
'       <Group/> (GroupHeader/GroupFooter: the group's name) <Height/><Visible/><BackColor/><Border/><OnPrint/>
'       <Fields><Field><Kind>Field|TextField|SubreportField|RtfField</Kind><Name/><Text/><Calculated>True</Calculated>
'         <Left/><Top/><Width/><Height/><MarginLeft/><MarginTop/><MarginRight/><MarginBottom/> (left/right default 50) <Format/><Align>Left|Center|Right or a FieldAlignEnum name (none: General)</Align>
'         <FontName/><FontSize/><FontBold/><FontItalic/><Border>True|False|LTRB letters</Border>
'         <Visible/><RunningSum>None|Group|All</RunningSum><CanGrow/><Subreport>report name in the same file</Subreport>
'       </Field></Fields></Section></Sections></Report></Reports>
' Lengths are twips. A Calculated field's Text is an expression (ReportExpression.vb).
Imports System.Globalization
Imports System.Xml

Namespace C1.Win.FlexReport

    Friend Module ReportDefinitionXml

        Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

        Function ReportNames(doc As XmlDocument) As String()
            Return doc.SelectNodes("/Reports/Report/Name | /Report/Name").Cast(Of XmlNode)().Select(Function(n) n.InnerText.Trim()).ToArray()
        End Function

        Private Function FindReport(doc As XmlDocument, name As String) As XmlNode
            For Each n As XmlNode In doc.SelectNodes("/Reports/Report | /Report")
                If String.Equals(Txt(n, "Name"), name, StringComparison.OrdinalIgnoreCase) Then Return n
            Next
            Return Nothing
        End Function

        Private Function Txt(n As XmlNode, child As String, Optional def As String = "") As String
            Dim c As XmlNode = n.SelectSingleNode(child)
            Return If(c Is Nothing, def, c.InnerText)
        End Function

        Private Function Num(n As XmlNode, child As String, Optional def As Double = 0) As Double
            Dim s As String = Txt(n, child, Nothing)
            Dim d As Double
            If s IsNot Nothing AndAlso Double.TryParse(s.Trim(), NumberStyles.Float, Inv, d) Then Return d
            Return def
        End Function

        Private Function Bool(n As XmlNode, child As String, def As Boolean) As Boolean
            Dim s As String = Txt(n, child, Nothing)
            If String.IsNullOrWhiteSpace(s) Then Return def
            s = s.Trim()
            Return s.Equals("True", StringComparison.OrdinalIgnoreCase) OrElse s = "1" OrElse s.Equals("yes", StringComparison.OrdinalIgnoreCase)
        End Function

        Private Function EnumOf(Of T As Structure)(n As XmlNode, child As String, def As T) As T
            Dim s As String = Txt(n, child, Nothing)
            Dim v As T
            If s IsNot Nothing AndAlso [Enum].TryParse(s.Trim(), True, v) Then Return v
            Return def
        End Function

        Sub Load(report As C1FlexReport, doc As XmlDocument, name As String)
            Dim rn As XmlNode = FindReport(doc, name)
            If rn Is Nothing Then Throw New ArgumentException("Report not found in the definition: " & name)
            Dim info As XmlNode = rn.SelectSingleNode("ReportInfo")
            If info IsNot Nothing Then
                report.ReportInfo.Title = Txt(info, "Title") : report.ReportInfo.Subject = Txt(info, "Subject")
                report.ReportInfo.Author = Txt(info, "Author") : report.ReportInfo.Creator = Txt(info, "Creator")
            End If
            Dim lay As XmlNode = rn.SelectSingleNode("Layout")
            If lay IsNot Nothing Then
                With report.Layout
                    .Orientation = EnumOf(lay, "Orientation", OrientationEnum.Portrait)
                    .PaperSize = EnumOf(lay, "PaperSize", Drawing.Printing.PaperKind.A4)
                    .CustomWidth = Num(lay, "CustomWidth") : .CustomHeight = Num(lay, "CustomHeight")
                    .MarginLeft = Num(lay, "MarginLeft", .MarginLeft) : .MarginRight = Num(lay, "MarginRight", .MarginRight)
                    .MarginTop = Num(lay, "MarginTop", .MarginTop) : .MarginBottom = Num(lay, "MarginBottom", .MarginBottom)
                    .Width = Num(lay, "Width")
                End With
            End If
            Dim ds As XmlNode = rn.SelectSingleNode("DataSource")
            If ds IsNot Nothing Then
                report.DataSource.RecordSource = Txt(ds, "RecordSource", Nothing)
                report.DataSource.ConnectionString = Txt(ds, "ConnectionString")
                report.DataSource.Filter = Txt(ds, "Filter")
            End If
            Dim fn As XmlNode = rn.SelectSingleNode("Font")
            If fn IsNot Nothing Then report.Font = New Font(Txt(fn, "Name", "Tahoma"), CSng(Num(fn, "Size", 9)))
            For Each g As XmlNode In rn.SelectNodes("Groups/Group")
                report.Groups.Add(Txt(g, "Name"), Txt(g, "GroupBy"), EnumOf(g, "Sort", SortEnum.NoSort))
            Next
            For Each sn As XmlNode In rn.SelectNodes("Sections/Section")
                Dim type As SectionTypeEnum = EnumOf(sn, "Type", SectionTypeEnum.Detail)
                Dim sec As Section
                If type = SectionTypeEnum.GroupHeader OrElse type = SectionTypeEnum.GroupFooter Then
                    Dim g As Group = report.Groups(Txt(sn, "Group"))
                    If g Is Nothing Then g = report.Groups.Add(Txt(sn, "Group"), Txt(sn, "Group"), SortEnum.NoSort)
                    sec = If(type = SectionTypeEnum.GroupHeader, g.SectionHeader, g.SectionFooter)
                    sec.Visible = True
                Else
                    sec = report.GetSection(type)
                End If
                If Not String.IsNullOrEmpty(Txt(sn, "Name")) Then sec.Name = Txt(sn, "Name")
                sec.Height = Num(sn, "Height", sec.Height)
                sec.Visible = Bool(sn, "Visible", sec.Visible)
                sec.OnPrint = Txt(sn, "OnPrint")
                If Bool(sn, "CanGrow", False) Then sec.AutoHeight = AutoSizeBehavior.CanGrow
                If Txt(sn, "BackColor") <> "" Then sec.BackColor = ColorTranslator.FromHtml(Txt(sn, "BackColor"))
                ReadBorder(Txt(sn, "Border"), sec.Border)
                For Each f As XmlNode In sn.SelectNodes("Fields/Field")
                    sec.Fields.Add(ReadField(report, doc, f))
                Next
            Next
        End Sub

        Private Function ReadField(report As C1FlexReport, doc As XmlDocument, f As XmlNode) As Field
            Dim sub1 As String = Txt(f, "Subreport")
            Dim kind As String = Txt(f, "Kind", If(sub1 <> "", "SubreportField", "Field"))
            Dim fld As Field = report.NewField(kind)
            fld.Name = Txt(f, "Name")
            fld.Text = Txt(f, "Text")
            fld.Calculated = Bool(f, "Calculated", False)
            fld.Left = Num(f, "Left") : fld.Top = Num(f, "Top") : fld.Width = Num(f, "Width") : fld.Height = Num(f, "Height")
            fld.MarginLeft = Num(f, "MarginLeft", 50) : fld.MarginRight = Num(f, "MarginRight", 50)
            fld.MarginTop = Num(f, "MarginTop") : fld.MarginBottom = Num(f, "MarginBottom")
            fld.Format = Txt(f, "Format")
            fld.Align = ReadAlign(Txt(f, "Align"))
            fld.Visible = Bool(f, "Visible", True)
            fld.RunningSum = EnumOf(f, "RunningSum", RunningSumEnum.None)
            If Bool(f, "CanGrow", False) Then fld.AutoHeight = AutoSizeBehavior.CanGrow
            Dim rf As ReportFont = report.Font
            rf.Name = Txt(f, "FontName", rf.Name)
            rf.Size = CSng(Num(f, "FontSize", rf.Size))
            rf.Bold = Bool(f, "FontBold", False)
            rf.Italic = Bool(f, "FontItalic", False)
            fld.Font = rf
            ReadBorder(Txt(f, "Border"), fld.Border)
            If sub1 <> "" AndAlso Not String.Equals(sub1, report.ReportName, StringComparison.OrdinalIgnoreCase) Then
                Dim subRpt As C1FlexReport = report.NewReport()
                subRpt.Load(doc, sub1)
                fld.Subreport = subRpt
            End If
            Return fld
        End Function

        Private Function ReadAlign(s As String) As FieldAlignEnum
            Dim v As FieldAlignEnum
            If [Enum].TryParse(s, True, v) Then Return v
            Select Case s.Trim().ToLowerInvariant()
                Case "" : Return FieldAlignEnum.General
                Case "center", "centre" : Return FieldAlignEnum.CenterMiddle
                Case "right" : Return FieldAlignEnum.RightMiddle
                Case Else : Return FieldAlignEnum.LeftMiddle
            End Select
        End Function

        Private Sub ReadBorder(s As String, b As Border)
            s = s.Trim()
            If s = "" OrElse s.Equals("False", StringComparison.OrdinalIgnoreCase) Then Return
            If s.Equals("True", StringComparison.OrdinalIgnoreCase) Then s = "LTRB"
            s = s.ToUpperInvariant()
            If s.Contains("L") Then b.Left.Width = 10
            If s.Contains("T") Then b.Top.Width = 10
            If s.Contains("R") Then b.Right.Width = 10
            If s.Contains("B") Then b.Bottom.Width = 10
        End Sub

        Private Function BorderText(b As Border) As String
            Dim s As String = If(b.Left.Visible, "L", "") & If(b.Top.Visible, "T", "") & If(b.Right.Visible, "R", "") & If(b.Bottom.Visible, "B", "")
            Return If(s = "LTRB", "True", s)
        End Function

        ''' <summary>The report's definition as a one-report document.</summary>
        Function Save(report As C1FlexReport) As XmlDocument
            Dim doc As New XmlDocument
            doc.AppendChild(doc.CreateXmlDeclaration("1.0", "utf-8", Nothing))
            Dim root As XmlElement = doc.CreateElement("Reports")
            doc.AppendChild(root)
            WriteReport(report, root, New HashSet(Of String)(StringComparer.OrdinalIgnoreCase))
            Return doc
        End Function

        Private Sub WriteReport(report As C1FlexReport, root As XmlElement, written As HashSet(Of String))
            Dim name As String = If(String.IsNullOrEmpty(report.ReportName), "Report" & (written.Count + 1).ToString(Inv), report.ReportName)
            If report.ReportName = "" Then report.ReportName = name
            written.Add(name)
            Dim rn As XmlElement = Add(root, "Report")
            Add(rn, "Name", name)
            Dim info As XmlElement = Add(rn, "ReportInfo")
            Add(info, "Title", report.ReportInfo.Title) : Add(info, "Subject", report.ReportInfo.Subject)
            Add(info, "Author", report.ReportInfo.Author) : Add(info, "Creator", report.ReportInfo.Creator)
            Dim lay As XmlElement = Add(rn, "Layout")
            With report.Layout
                Add(lay, "Orientation", .Orientation.ToString()) : Add(lay, "PaperSize", .PaperSize.ToString())
                If .PaperSize = Drawing.Printing.PaperKind.Custom Then Add(lay, "CustomWidth", N(.CustomWidth)) : Add(lay, "CustomHeight", N(.CustomHeight))
                Add(lay, "MarginLeft", N(.MarginLeft)) : Add(lay, "MarginTop", N(.MarginTop))
                Add(lay, "MarginRight", N(.MarginRight)) : Add(lay, "MarginBottom", N(.MarginBottom))
                If .Width > 0 Then Add(lay, "Width", N(.Width))
            End With
            If Not String.IsNullOrEmpty(report.DataSource.RecordSource) Then
                Dim ds As XmlElement = Add(rn, "DataSource")
                Add(ds, "RecordSource", report.DataSource.RecordSource)
                Add(ds, "ConnectionString", report.DataSource.ConnectionString)
                If report.DataSource.Filter <> "" Then Add(ds, "Filter", report.DataSource.Filter)
            End If
            Dim fnt As XmlElement = Add(rn, "Font")
            Add(fnt, "Name", report.Font.Name) : Add(fnt, "Size", N(report.Font.SizeInPoints))
            If report.Groups.Count > 0 Then
                Dim gs As XmlElement = Add(rn, "Groups")
                For Each g As Group In report.Groups.List
                    Dim ge As XmlElement = Add(gs, "Group")
                    Add(ge, "Name", g.Name) : Add(ge, "GroupBy", g.GroupBy) : Add(ge, "Sort", g.Sort.ToString())
                Next
            End If
            Dim subs As New List(Of C1FlexReport)
            Dim secs As XmlElement = Add(rn, "Sections")
            For Each s As Section In report.Sections.Ordered()
                Dim se As XmlElement = Add(secs, "Section")
                Add(se, "Name", s.Name) : Add(se, "Type", s.Type.ToString())
                If s.Group IsNot Nothing Then Add(se, "Group", s.Group.Name)
                Add(se, "Height", N(s.Height)) : Add(se, "Visible", s.Visible.ToString())
                If s.AutoHeight <> AutoSizeBehavior.None Then Add(se, "CanGrow", "True")
                If Not s.BackColor.IsEmpty Then Add(se, "BackColor", ColorTranslator.ToHtml(s.BackColor))
                If BorderText(s.Border) <> "" Then Add(se, "Border", BorderText(s.Border))
                If Not String.IsNullOrEmpty(s.OnPrint) Then Add(se, "OnPrint", s.OnPrint)
                Dim fs As XmlElement = Add(se, "Fields")
                For Each f As Field In s.Fields.List
                    Dim fe As XmlElement = Add(fs, "Field")
                    If f.GetType() IsNot GetType(Field) Then Add(fe, "Kind", f.GetType().Name)
                    Add(fe, "Name", f.Name) : Add(fe, "Text", f.Text)
                    If f.Calculated Then Add(fe, "Calculated", "True")
                    Add(fe, "Left", N(f.Left)) : Add(fe, "Top", N(f.Top)) : Add(fe, "Width", N(f.Width)) : Add(fe, "Height", N(f.Height))
                    Add(fe, "MarginLeft", N(f.MarginLeft)) : Add(fe, "MarginRight", N(f.MarginRight))
                    If f.MarginTop <> 0 Then Add(fe, "MarginTop", N(f.MarginTop))
                    If f.MarginBottom <> 0 Then Add(fe, "MarginBottom", N(f.MarginBottom))
                    If f.Format <> "" Then Add(fe, "Format", f.Format)
                    Add(fe, "Align", f.Align.ToString())
                    Add(fe, "FontName", f.Font.Name) : Add(fe, "FontSize", N(f.Font.Size))
                    If f.Font.Bold Then Add(fe, "FontBold", "True")
                    If f.Font.Italic Then Add(fe, "FontItalic", "True")
                    If BorderText(f.Border) <> "" Then Add(fe, "Border", BorderText(f.Border))
                    If Not f.Visible Then Add(fe, "Visible", "False")
                    If f.RunningSum <> RunningSumEnum.None Then Add(fe, "RunningSum", f.RunningSum.ToString())
                    If f.AutoHeight <> AutoSizeBehavior.None Then Add(fe, "CanGrow", "True")
                    If f.Subreport IsNot Nothing Then
                        If f.Subreport.ReportName = "" Then f.Subreport.ReportName = name & "_" & f.Name
                        Add(fe, "Subreport", f.Subreport.ReportName)
                        subs.Add(f.Subreport)
                    End If
                Next
            Next
            For Each sr As C1FlexReport In subs
                If Not written.Contains(sr.ReportName) Then WriteReport(sr, root, written)
            Next
        End Sub

        Private Function N(d As Double) As String
            Return d.ToString("0.##", Inv)
        End Function

        Private Function Add(parent As XmlElement, name As String, Optional text As String = Nothing) As XmlElement
            Dim e As XmlElement = parent.OwnerDocument.CreateElement(name)
            If text IsNot Nothing Then e.InnerText = text
            parent.AppendChild(e)
            Return e
        End Function
    End Module

End Namespace
