' Part of the report engine stand-in (see FlexReport.vb): lays a report out on pages.
' Page model: page 1 starts with the report Header, every page with the PageHeader and ends with the
' PageFooter; then per row the group headers whose value changed (outer first), the Detail line, and
' at each group end its footer (inner first); the report Footer closes. Aggregates (SUM...) see the
' rows of their group (Header/Footer/page sections: all rows); RunningSum adds up over the group or all.
' A section that does not fit on the page goes to the next one. Subreports are laid out inside their
' field, without page breaks.
Imports System.Globalization
Imports System.Text.RegularExpressions

Namespace C1.Win.FlexReport

    ''' <summary>One drawn thing on a page: text in a box, with borders/background/picture. Twips, page coordinates.</summary>
    Friend Class PageItem
        Public Rect As RectangleF
        Public Text As String = ""
        Public Font As ReportFont
        Public Align As FieldAlignEnum = FieldAlignEnum.LeftTop
        Public BorderLeft, BorderTop, BorderRight, BorderBottom As Boolean
        Public BackColor As Color = Color.Empty
        Public Image As Image
        Public Padding As RectangleF
    End Class

    Friend Class RenderedPage
        Public Width, Height As Single
        Public ReadOnly Items As New List(Of PageItem)
    End Class

    ''' <summary>One printed section instance (for the HTML export: one table row).</summary>
    Friend Class RenderedBand
        Public Type As SectionTypeEnum
        Public ReadOnly Items As New List(Of PageItem)
    End Class

    Friend Class ReportRenderer

        Private ReadOnly m_Report As C1FlexReport
        Private ReadOnly m_Inv As CultureInfo = CultureInfo.InvariantCulture
        Private m_Rows As List(Of DataRowView)
        Private m_Fields As List(Of Field)
        Private m_Page As RenderedPage
        Private m_PageNo As Integer
        Private m_PageCount As Integer
        Private m_Y As Single
        Private m_Top, m_Bottom, m_Left, m_BodyWidth As Single
        Private m_RaiseEvents As Boolean
        Private m_Flat As Boolean
        Private ReadOnly m_Running As New Dictionary(Of Field, Decimal)
        Private ReadOnly m_Evaluating As New HashSet(Of Field)
        Private ReadOnly m_Parent As ReportRenderer

        Public Pages As New List(Of RenderedPage)
        Public Bands As New List(Of RenderedBand)
        Public Table As DataTable

        Public Sub New(report As C1FlexReport, Optional parent As ReportRenderer = Nothing)
            m_Report = report
            m_Parent = parent
        End Sub

        ''' <summary>Lays out the whole report on pages (twice when a field shows Pages).</summary>
        Public Sub Run()
            Prepare()
            Dim needsPages As Boolean = m_Fields.Any(Function(f) f.Calculated AndAlso Regex.IsMatch(f.Text, "\bPages\b", RegexOptions.IgnoreCase))
            If needsPages Then
                LayoutPages(False)
                m_PageCount = Pages.Count
            End If
            LayoutPages(True)
        End Sub

        Private Sub Prepare()
            Dim view As DataView = m_Report.DataSource.GetView()
            Table = If(view Is Nothing, Nothing, view.Table)
            m_Rows = If(view Is Nothing, New List(Of DataRowView), view.Cast(Of DataRowView)().ToList())
            Dim sorted = m_Report.Groups.List.Where(Function(g) g.Sort <> SortEnum.NoSort).ToList()
            If sorted.Count > 0 Then
                Dim ordered As IOrderedEnumerable(Of DataRowView) = Nothing
                For Each g In sorted
                    Dim key As Func(Of DataRowView, Object) = Function(r) GroupKey(g, r)
                    Dim cmp As New ValueComparer
                    If ordered Is Nothing Then
                        ordered = If(g.Sort = SortEnum.Ascending, m_Rows.OrderBy(key, cmp), m_Rows.OrderByDescending(key, cmp))
                    Else
                        ordered = If(g.Sort = SortEnum.Ascending, ordered.ThenBy(key, cmp), ordered.ThenByDescending(key, cmp))
                    End If
                Next
                m_Rows = ordered.ToList()
            End If
            m_Fields = m_Report.Sections.Ordered().SelectMany(Function(s) s.Fields.List).ToList()
            Dim size As SizeF = m_Report.Layout.PageSize
            m_Left = CSng(m_Report.Layout.MarginLeft)
            m_Top = CSng(m_Report.Layout.MarginTop)
            m_Bottom = size.Height - CSng(m_Report.Layout.MarginBottom)
            m_BodyWidth = If(m_Report.Layout.Width > 0, CSng(m_Report.Layout.Width), size.Width - m_Left - CSng(m_Report.Layout.MarginRight))
        End Sub

        Private Class ValueComparer
            Implements IComparer(Of Object)
            Public Function Compare(x As Object, y As Object) As Integer Implements IComparer(Of Object).Compare
                Return ReportExpression.CompareValues(x, y)
            End Function
        End Class

        Friend Function FindField(name As String) As Field
            Dim f As Field = m_Fields.FirstOrDefault(Function(x) String.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase))
            If f Is Nothing AndAlso m_Parent IsNot Nothing Then Return m_Parent.FindField(name)
            Return f
        End Function

        Private Function NewContext(row As DataRowView, scope As IList(Of DataRowView)) As EvalContext
            Return New EvalContext With {.Report = m_Report, .Renderer = Me, .Row = row, .ScopeRows = scope, .Page = m_PageNo, .Pages = If(m_PageCount > 0, m_PageCount, m_PageNo)}
        End Function

        Private Function GroupKey(g As Group, r As DataRowView) As Object
            If String.IsNullOrEmpty(g.GroupBy) Then Return Nothing
            Try
                Return ReportExpression.Evaluate(g.GroupBy, NewContext(r, New List(Of DataRowView) From {r}))
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

#Region "Pages"
        Private Sub LayoutPages(raiseEvents As Boolean)
            m_RaiseEvents = raiseEvents
            Pages = New List(Of RenderedPage)
            Bands = New List(Of RenderedBand)
            m_Running.Clear()
            m_PageNo = 0
            NewPage(False)
            Body()
            FinishPage()
        End Sub

        ''' <summary>Lays the report body out from y=0 with no pages (a subreport inside a field).</summary>
        Public Function LayoutFlat(ctxPage As Integer, ctxPages As Integer) As RenderedPage
            Prepare()
            m_Flat = True
            m_PageNo = ctxPage : m_PageCount = ctxPages
            m_Page = New RenderedPage With {.Width = m_BodyWidth, .Height = 0}
            m_Left = 0 : m_Y = 0 : m_Top = 0 : m_Bottom = Single.MaxValue
            Emit(m_Report.Sections.PageHeader, FirstRow(), m_Rows)
            Body()
            m_Page.Height = m_Y
            Return m_Page
        End Function

        Private Function FirstRow() As DataRowView
            Return If(m_Rows.Count > 0, m_Rows(0), Nothing)
        End Function

        Private Sub Body()
            Emit(m_Report.Sections.Header, FirstRow(), m_Rows)
            If Not m_Flat AndAlso m_PageNo = 1 Then Emit(m_Report.Sections.PageHeader, FirstRow(), m_Rows)
            Dim groups As List(Of Group) = m_Report.Groups.List
            Dim keys As List(Of Object()) = m_Rows.Select(Function(r) groups.Select(Function(g) GroupKey(g, r)).ToArray()).ToList()
            Dim starts(groups.Count - 1) As Integer
            Dim ends(groups.Count - 1) As Integer
            For i As Integer = 0 To m_Rows.Count - 1
                If m_Report.Cancel Then Exit For
                Dim row As DataRowView = m_Rows(i)
                Dim level As Integer = groups.Count
                For g As Integer = 0 To groups.Count - 1
                    If i = 0 OrElse ReportExpression.CompareValues(keys(i)(g), keys(i - 1)(g)) <> 0 Then level = g : Exit For
                Next
                If i > 0 Then
                    For g As Integer = groups.Count - 1 To level Step -1
                        Emit(groups(g).SectionFooter, m_Rows(i - 1), m_Rows.GetRange(starts(g), i - starts(g)))
                    Next
                End If
                For g As Integer = level To groups.Count - 1
                    starts(g) = i
                    Dim e As Integer = i + 1
                    While e < m_Rows.Count AndAlso SameGroup(keys(i), keys(e), g) : e += 1 : End While
                    ends(g) = e
                    For Each f In m_Running.Keys.ToList()
                        If f.RunningSum = RunningSumEnum.Group Then m_Running.Remove(f)
                    Next
                    Emit(groups(g).SectionHeader, row, m_Rows.GetRange(i, e - i))
                Next
                Dim scope As IList(Of DataRowView) = m_Rows
                If groups.Count > 0 Then
                    Dim last As Integer = groups.Count - 1
                    scope = m_Rows.GetRange(starts(last), ends(last) - starts(last))
                End If
                Emit(m_Report.Sections.Detail, row, scope)
            Next
            If m_Rows.Count > 0 AndAlso Not m_Report.Cancel Then
                For g As Integer = groups.Count - 1 To 0 Step -1
                    Emit(groups(g).SectionFooter, m_Rows(m_Rows.Count - 1), m_Rows.GetRange(starts(g), m_Rows.Count - starts(g)))
                Next
            End If
            Emit(m_Report.Sections.Footer, If(m_Rows.Count > 0, m_Rows(m_Rows.Count - 1), Nothing), m_Rows)
        End Sub

        Private Shared Function SameGroup(a As Object(), b As Object(), level As Integer) As Boolean
            For g As Integer = 0 To level
                If ReportExpression.CompareValues(a(g), b(g)) <> 0 Then Return False
            Next
            Return True
        End Function

        Private Function FooterHeight() As Single
            Dim pf As Section = m_Report.Sections.PageFooter
            Return If(pf IsNot Nothing AndAlso pf.Visible, CSng(pf.Height), 0)
        End Function

        Private Sub NewPage(withHeader As Boolean)
            Dim size As SizeF = m_Report.Layout.PageSize
            m_Page = New RenderedPage With {.Width = size.Width, .Height = size.Height}
            Pages.Add(m_Page)
            m_PageNo += 1
            m_Y = m_Top
            If m_RaiseEvents Then m_Report.OnStartPage(m_PageNo)
            If withHeader Then Emit(m_Report.Sections.PageHeader, FirstRow(), m_Rows)
        End Sub

        Private Sub FinishPage()
            Dim pf As Section = m_Report.Sections.PageFooter
            If pf Is Nothing OrElse Not pf.Visible Then Return
            m_Y = m_Bottom - FooterHeight()
            Place(pf, FirstRow(), m_Rows, True)
        End Sub

        Private Sub Emit(sec As Section, row As DataRowView, scope As IList(Of DataRowView))
            If sec Is Nothing OrElse Not sec.Visible Then Return
            Place(sec, row, scope, False)
        End Sub

        Private Sub Place(sec As Section, row As DataRowView, scope As IList(Of DataRowView), isPageFooter As Boolean)
            Dim ctx As EvalContext = NewContext(row, scope)
            RunScript(sec, ctx)
            Dim band As New RenderedBand With {.Type = sec.Type}
            Dim h As Single = BuildBand(sec, ctx, band)
            If Not m_Flat AndAlso Not isPageFooter AndAlso m_Y + h > m_Bottom - FooterHeight() AndAlso m_Y > m_Top + 1 AndAlso sec.Type <> SectionTypeEnum.PageHeader Then
                FinishPage()
                NewPage(True)
                ctx = NewContext(row, scope)
                band = New RenderedBand With {.Type = sec.Type}
                h = BuildBand(sec, ctx, band)
            End If
            For Each it As PageItem In band.Items
                it.Rect.Offset(m_Left, m_Y)
                m_Page.Items.Add(it)
            Next
            Bands.Add(band)
            m_Y += h
        End Sub
#End Region

#Region "Sections and fields"
        ''' <summary>Makes the section's items (relative to the band's top-left) and returns the band height.</summary>
        Private Function BuildBand(sec As Section, ctx As EvalContext, band As RenderedBand) As Single
            Dim h As Single = CSng(sec.Height)
            Dim items As New List(Of PageItem)
            Dim subItems As New List(Of PageItem)
            For Each f As Field In sec.Fields.List
                If Not f.Visible OrElse f.Left < 0 OrElse f.Top < 0 Then Continue For
                Dim it As New PageItem With {.Rect = New RectangleF(CSng(f.Left), CSng(f.Top), CSng(f.Width), CSng(f.Height)), .Font = f.Font.Clone(), .Align = f.Align,
                    .BorderLeft = f.Border.Left.Visible, .BorderTop = f.Border.Top.Visible, .BorderRight = f.Border.Right.Visible, .BorderBottom = f.Border.Bottom.Visible,
                    .Padding = New RectangleF(CSng(f.MarginLeft), CSng(f.MarginTop), CSng(f.MarginRight), CSng(f.MarginBottom))}
                If TypeOf f.Picture Is Image Then it.Image = DirectCast(f.Picture, Image)
                If f.Subreport IsNot Nothing Then
                    Dim subPage As RenderedPage = New ReportRenderer(f.Subreport, Me).LayoutFlat(ctx.Page, ctx.Pages)
                    For Each si As PageItem In subPage.Items
                        si.Rect.Offset(CSng(f.Left), CSng(f.Top))
                        subItems.Add(si)
                    Next
                    it.Rect.Height = Math.Max(it.Rect.Height, subPage.Height)
                Else
                    Dim isNumber As Boolean
                    it.Text = DisplayText(f, ctx, isNumber)
                    If f.Align = FieldAlignEnum.General Then it.Align = If(isNumber, FieldAlignEnum.RightMiddle, FieldAlignEnum.LeftMiddle)
                    If f.AutoHeight = AutoSizeBehavior.CanGrow OrElse f.AutoHeight = AutoSizeBehavior.CanGrowAndShrink Then
                        Dim need As Single = TextMetrics.MeasureHeight(it.Text, f.Font, it.Rect.Width - it.Padding.X - it.Padding.Width) + it.Padding.Y + it.Padding.Height
                        If need > it.Rect.Height Then it.Rect.Height = need
                    End If
                End If
                items.Add(it)
                h = Math.Max(h, If(sec.AutoHeight = AutoSizeBehavior.None AndAlso f.AutoHeight = AutoSizeBehavior.None AndAlso f.Subreport Is Nothing, h, it.Rect.Bottom))
            Next
            If Not sec.BackColor.IsEmpty OrElse sec.Border.Left.Visible Then
                band.Items.Add(New PageItem With {.Rect = New RectangleF(0, 0, m_BodyWidth, h), .BackColor = sec.BackColor,
                    .BorderLeft = sec.Border.Left.Visible, .BorderTop = sec.Border.Top.Visible, .BorderRight = sec.Border.Right.Visible, .BorderBottom = sec.Border.Bottom.Visible})
            End If
            ' Fields that grow stretch the fields beside them that share their row (one line of cells).
            For Each it As PageItem In items
                If it.Rect.Bottom < h AndAlso it.Rect.Bottom >= CSng(sec.Height) - 1 AndAlso it.Image Is Nothing Then it.Rect.Height = h - it.Rect.Top
            Next
            band.Items.AddRange(items)
            band.Items.AddRange(subItems)
            Return h
        End Function

        ''' <summary>A field's value: its Text, or for a calculated field the value of its expression (the Text itself when that is no expression).</summary>
        Friend Function FieldValue(f As Field, ctx As EvalContext) As Object
            If Not f.Calculated Then Return f.Text
            If m_Evaluating.Contains(f) Then Return f.Tag
            m_Evaluating.Add(f)
            Try
                Return ReportExpression.Evaluate(f.Text, ctx)
            Catch ex As Exception
                Return f.Text
            Finally
                m_Evaluating.Remove(f)
            End Try
        End Function

        Private Function DisplayText(f As Field, ctx As EvalContext, ByRef isNumber As Boolean) As String
            Dim v As Object = FieldValue(f, ctx)
            isNumber = f.Calculated AndAlso (TypeOf v Is Decimal OrElse TypeOf v Is Double OrElse TypeOf v Is Single OrElse TypeOf v Is Integer OrElse TypeOf v Is Long OrElse TypeOf v Is Short)
            If f.RunningSum <> RunningSumEnum.None Then
                Dim d As Decimal
                If v IsNot Nothing AndAlso Decimal.TryParse(Convert.ToString(v, m_Inv), NumberStyles.Float, m_Inv, d) Then
                    Dim acc As Decimal = 0
                    m_Running.TryGetValue(f, acc)
                    acc += d
                    m_Running(f) = acc
                    v = acc
                End If
            End If
            Return FormatValue(v, f.Format)
        End Function

        Friend Function FormatValue(v As Object, fmt As String) As String
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return ""
            Dim culture As CultureInfo = If(m_Report.Culture, CultureInfo.CurrentCulture)
            If TypeOf v Is String Then
                Dim s As String = DirectCast(v, String)
                If String.IsNullOrEmpty(fmt) Then Return s
                Dim d As Decimal
                If Decimal.TryParse(s, NumberStyles.Float, m_Inv, d) Then v = d Else Return s
            End If
            If String.IsNullOrEmpty(fmt) Then
                If TypeOf v Is Date Then
                    Dim dt As Date = CDate(v)
                    Return dt.ToString(If(dt.TimeOfDay = TimeSpan.Zero, "d", "g"), culture)
                End If
                If TypeOf v Is IFormattable Then Return DirectCast(v, IFormattable).ToString(Nothing, culture)
                Return v.ToString()
            End If
            Select Case fmt.ToLowerInvariant()
                Case "general number", "currency", "fixed", "standard", "percent", "scientific", "yes/no", "true/false", "on/off",
                     "general date", "long date", "medium date", "short date", "long time", "medium time", "short time"
                    Return Strings.Format(v, fmt)
            End Select
            If TypeOf v Is IFormattable Then
                Try
                    Return DirectCast(v, IFormattable).ToString(fmt, culture)
                Catch ex As FormatException
                End Try
            End If
            Return v.ToString()
        End Function

        Private Shared ReadOnly ScriptLine As New Regex("^\s*(?:(?<sec>\w+)\.)?(?:Fields\((?<idx>\d+|""[^""]*"")\)|(?<fld>\w+))\.(?<prop>Font\.Bold|Font\.Italic|Visible|Text)\s*=\s*(?<expr>.+)$", RegexOptions.IgnoreCase)

        ''' <summary>Runs a section's OnPrint lines of the form "[Section.]Fields(n).Font.Bold = expr" or "Field.Visible = expr".</summary>
        Private Sub RunScript(sec As Section, ctx As EvalContext)
            If String.IsNullOrWhiteSpace(sec.OnPrint) Then Return
            For Each line As String In sec.OnPrint.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim m As Match = ScriptLine.Match(line)
                If Not m.Success Then Continue For
                Try
                    Dim target As Field
                    If m.Groups("idx").Success Then
                        Dim owner As Section = If(m.Groups("sec").Success, If(m_Report.Sections(m.Groups("sec").Value), sec), sec)
                        Dim idx As String = m.Groups("idx").Value
                        target = If(idx.StartsWith(""""), owner.Fields(idx.Trim(""""c)), owner.Fields(CInt(idx)))
                    Else
                        target = FindField(m.Groups("fld").Value)
                    End If
                    If target Is Nothing Then Continue For
                    Dim v As Object = ReportExpression.Evaluate(m.Groups("expr").Value, ctx)
                    Select Case m.Groups("prop").Value.ToLowerInvariant()
                        Case "font.bold" : target.Font.Bold = ReportExpression.ToBool(v)
                        Case "font.italic" : target.Font.Italic = ReportExpression.ToBool(v)
                        Case "visible" : target.Visible = ReportExpression.ToBool(v)
                        Case "text" : target.Text = Convert.ToString(v)
                    End Select
                Catch ex As Exception
                    ' A line the stand-in cannot run leaves the field as it is.
                End Try
            Next
        End Sub
#End Region

    End Class

    ''' <summary>Text measuring shared by the renderer and the outputs (twips).</summary>
    Friend Module TextMetrics
        Private ReadOnly m_Bitmap As New Bitmap(1, 1)
        Private ReadOnly m_Fonts As New Dictionary(Of String, Font)

        Function GetFont(f As ReportFont, Optional scale As Single = 1) As Font
            Dim key As String = f.Name & "|" & f.Size & "|" & CInt(f.Style) & "|" & scale
            SyncLock m_Fonts
                Dim r As Font = Nothing
                If Not m_Fonts.TryGetValue(key, r) Then
                    r = New Font(f.Name, Math.Max(1.0F, f.Size * scale), f.Style)
                    m_Fonts(key) = r
                End If
                Return r
            End SyncLock
        End Function

        Private m_Graphics As Graphics

        Private Function Measurer() As Graphics
            If m_Graphics Is Nothing Then
                m_Graphics = Graphics.FromImage(m_Bitmap)
                m_Graphics.PageUnit = GraphicsUnit.Point
            End If
            Return m_Graphics
        End Function

        Function MeasureHeight(text As String, f As ReportFont, widthTwips As Single) As Single
            If String.IsNullOrEmpty(text) Then Return 0
            SyncLock m_Bitmap
                Dim sz As SizeF = Measurer().MeasureString(text, GetFont(f), New SizeF(Math.Max(1, widthTwips / 20.0F), 100000))
                Return sz.Height * 20
            End SyncLock
        End Function

        Function MeasureWidth(text As String, f As ReportFont) As Single
            If String.IsNullOrEmpty(text) Then Return 0
            SyncLock m_Bitmap
                Return Measurer().MeasureString(text, GetFont(f), New PointF(0, 0), StringFormat.GenericTypographic).Width * 20
            End SyncLock
        End Function
    End Module

End Namespace
