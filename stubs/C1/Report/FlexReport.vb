' Stand-in for the FlexReport report engine (C1.Win.FlexReport), which no registry serves.
' A plain renderer: Load reads the report definition (the XML form described in ReportDefinition.vb),
' DataSource gives the rows (a DataTable/DataView, or RecordSource SQL run through System.Data.SqlClient
' on ConnectionString), Render lays the sections out on pages (ReportRenderer.vb), and the pages are
' shown by C1FlexViewer, printed (Print) or exported (Export/RenderToFilter: PDF or HTML).
' Only the members the program calls are here. Lengths are twips (1440 per inch).
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.IO
Imports System.Xml

Namespace C1.Win.FlexReport

    Public Enum FieldAlignEnum
        LeftTop
        LeftMiddle
        LeftBottom
        CenterTop
        CenterMiddle
        CenterBottom
        RightTop
        RightMiddle
        RightBottom
        General
    End Enum

    Public Enum SectionTypeEnum
        Detail
        Header
        Footer
        PageHeader
        PageFooter
        GroupHeader
        GroupFooter
    End Enum

    Public Enum AnchorEnum
        TopLeft
        BottomLeft
        TopAndBottom
    End Enum

    Public Enum AutoSizeBehavior
        None
        CanGrow
        CanShrink
        CanGrowAndShrink
    End Enum

    Public Enum RunningSumEnum
        None
        Group
        All
    End Enum

    Public Enum SortEnum
        NoSort
        Ascending
        Descending
    End Enum

    Public Enum OrientationEnum
        Auto
        Portrait
        Landscape
    End Enum

    ''' <summary>A field's font: settable parts (Bold, Italic...) and conversions to and from System.Drawing.Font.</summary>
    Public Class ReportFont
        Public Property Name As String = "Tahoma"
        Public Property Size As Single = 9
        Public Property Bold As Boolean
        Public Property Italic As Boolean
        Public Property Underline As Boolean

        Public ReadOnly Property Style As FontStyle
            Get
                Return If(Bold, FontStyle.Bold, FontStyle.Regular) Or If(Italic, FontStyle.Italic, FontStyle.Regular) Or If(Underline, FontStyle.Underline, FontStyle.Regular)
            End Get
        End Property

        Public Function Clone() As ReportFont
            Return DirectCast(MemberwiseClone(), ReportFont)
        End Function

        Public Function ToFont() As System.Drawing.Font
            Return New System.Drawing.Font(Name, If(Size > 0, Size, 9.0F), Style)
        End Function

        Public Shared Widening Operator CType(f As System.Drawing.Font) As ReportFont
            If f Is Nothing Then Return Nothing
            Return New ReportFont With {.Name = If(String.IsNullOrEmpty(f.OriginalFontName), f.Name, f.OriginalFontName), .Size = f.SizeInPoints, .Bold = f.Bold, .Italic = f.Italic, .Underline = f.Underline}
        End Operator

        Public Shared Widening Operator CType(f As ReportFont) As System.Drawing.Font
            If f Is Nothing Then Return Nothing
            Return f.ToFont()
        End Operator
    End Class

    Public Class BorderLine
        Public Property Width As Double
        Public Property Style As C1.Win.C1Document.DashStyle = C1.Win.C1Document.DashStyle.Solid
        Public Property Color As Color = Color.Black

        Friend ReadOnly Property Visible As Boolean
            Get
                Return Width > 0 AndAlso Style <> C1.Win.C1Document.DashStyle.None
            End Get
        End Property
    End Class

    ''' <summary>Border of a field or section; Width/Style/Color set all four sides at once.</summary>
    Public Class Border
        Public ReadOnly Property Left As New BorderLine
        Public ReadOnly Property Top As New BorderLine
        Public ReadOnly Property Right As New BorderLine
        Public ReadOnly Property Bottom As New BorderLine

        Private ReadOnly Iterator Property Sides As IEnumerable(Of BorderLine)
            Get
                Yield Left : Yield Top : Yield Right : Yield Bottom
            End Get
        End Property

        Public Property Width As Double
            Get
                Return Left.Width
            End Get
            Set(value As Double)
                For Each s In Sides : s.Width = value : Next
            End Set
        End Property

        Public Property Style As C1.Win.C1Document.DashStyle
            Get
                Return Left.Style
            End Get
            Set(value As C1.Win.C1Document.DashStyle)
                For Each s In Sides : s.Style = value : Next
            End Set
        End Property

        Public Property Color As Color
            Get
                Return Left.Color
            End Get
            Set(value As Color)
                For Each s In Sides : s.Color = value : Next
            End Set
        End Property

        Friend Function Clone() As Border
            Dim b As New Border
            CopyLine(Left, b.Left) : CopyLine(Top, b.Top) : CopyLine(Right, b.Right) : CopyLine(Bottom, b.Bottom)
            Return b
        End Function

        Private Shared Sub CopyLine(a As BorderLine, b As BorderLine)
            b.Width = a.Width : b.Style = a.Style : b.Color = a.Color
        End Sub
    End Class

    Public Class FieldBase
        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property Visible As Boolean = True
        Public Property Left As Double
        Public Property Top As Double
        Public Property Width As Double
        Public Property Height As Double
        ''' <summary>The section holding the field (set by Fields.Add).</summary>
        Friend Property Section As Section
    End Class

    ''' <summary>A text or calculated field (Calculated: Text is an expression: a column, SUM(col), "a" &amp; Page...).</summary>
    Public Class Field
        Inherits FieldBase

        Private m_Font As ReportFont

        Public Property Text As String = ""
        Public Property Calculated As Boolean
        Public Property Format As String = ""
        ''' <summary>General: numbers to the right, other values to the left.</summary>
        Public Property Align As FieldAlignEnum = FieldAlignEnum.General
        Public Property Anchor As AnchorEnum = AnchorEnum.TopLeft
        Public Property AutoHeight As AutoSizeBehavior = AutoSizeBehavior.None
        Public Property MarginLeft As Double
        Public Property MarginTop As Double
        Public Property MarginRight As Double
        Public Property MarginBottom As Double
        Public Property RunningSum As RunningSumEnum = RunningSumEnum.None
        Public Property Border As New Border
        Public Property Subreport As C1FlexReport
        Public Property Picture As Object

        Public Property Font As ReportFont
            Get
                If m_Font Is Nothing Then m_Font = New ReportFont
                Return m_Font
            End Get
            Set(value As ReportFont)
                m_Font = If(value Is Nothing, Nothing, value.Clone())
            End Set
        End Property

        Public Function Clone() As Object
            Dim f As Field = DirectCast(MemberwiseClone(), Field)
            If m_Font IsNot Nothing Then f.m_Font = m_Font.Clone()
            f.Border = Border.Clone()
            f.Section = Nothing
            Return f
        End Function
    End Class

    Public Class TextField
        Inherits Field
    End Class

    Public Class RtfField
        Inherits Field
    End Class

    Public Class SubreportField
        Inherits Field
    End Class

    Public Class FieldCollection
        Implements IEnumerable

        Private ReadOnly m_List As New List(Of Field)
        Private ReadOnly m_Owner As Section

        Friend Sub New(owner As Section)
            m_Owner = owner
        End Sub

        Friend Sub New(fields As IEnumerable(Of Field))
            m_List.AddRange(fields)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return m_List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Field
            Get
                Return m_List(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As Field
            Get
                Dim i As Integer = IndexOf(name)
                If i < 0 Then Throw New ArgumentException("Field not found: " & name)
                Return m_List(i)
            End Get
        End Property

        Public Function IndexOf(name As String) As Integer
            Return m_List.FindIndex(Function(f) String.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Function Contains(name As String) As Boolean
            Return IndexOf(name) >= 0
        End Function

        ''' <summary>True when a field of that name exists.</summary>
        Public Function Find(name As String) As Boolean
            Return Contains(name)
        End Function

        Public Function Add(field As Field) As Field
            If m_Owner Is Nothing Then Throw New InvalidOperationException("Add fields to a section.")
            field.Section = m_Owner
            m_List.Add(field)
            Return field
        End Function

        Friend Sub Clear()
            m_List.Clear()
        End Sub

        Friend ReadOnly Property List As List(Of Field)
            Get
                Return m_List
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_List.ToList().GetEnumerator()
        End Function
    End Class

    Public Class Section
        Private m_Fields As FieldCollection

        Public Sub New()
            m_Fields = New FieldCollection(Me)
        End Sub

        Public Property Name As String = ""
        Public Property Type As SectionTypeEnum
        Public Property Height As Double
        Public Property Visible As Boolean = True
        Public Property AutoHeight As AutoSizeBehavior = AutoSizeBehavior.None
        Public Property BackColor As Color = Color.Empty
        Public Property Border As New Border
        ''' <summary>Script run before the section prints, one statement a line: "Detail.Fields(2).Font.Bold = CBool(col)".</summary>
        Public Property OnPrint As String = ""
        ''' <summary>Group of a GroupHeader/GroupFooter section.</summary>
        Friend Property Group As Group

        Public ReadOnly Property Fields As FieldCollection
            Get
                Return m_Fields
            End Get
        End Property
    End Class

    Public Class SectionCollection
        Implements IEnumerable

        Private ReadOnly m_Report As C1FlexReport

        Friend Sub New(report As C1FlexReport)
            m_Report = report
        End Sub

        ''' <summary>Sections in print order: Header, PageHeader, group headers, Detail, group footers (inner first), PageFooter, Footer.</summary>
        Friend Function Ordered() As List(Of Section)
            Dim l As New List(Of Section) From {Header, PageHeader}
            For Each g As Group In m_Report.Groups.List : l.Add(g.SectionHeader) : Next
            l.Add(Detail)
            For i As Integer = m_Report.Groups.Count - 1 To 0 Step -1 : l.Add(m_Report.Groups(i).SectionFooter) : Next
            l.Add(PageFooter) : l.Add(Footer)
            Return l
        End Function

        Default Public ReadOnly Property Item(type As SectionTypeEnum) As Section
            Get
                Return m_Report.GetSection(type)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As Section
            Get
                Return Ordered().FirstOrDefault(Function(s) String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public ReadOnly Property Header As Section
            Get
                Return m_Report.GetSection(SectionTypeEnum.Header)
            End Get
        End Property

        Public ReadOnly Property PageHeader As Section
            Get
                Return m_Report.GetSection(SectionTypeEnum.PageHeader)
            End Get
        End Property

        Public ReadOnly Property Detail As Section
            Get
                Return m_Report.GetSection(SectionTypeEnum.Detail)
            End Get
        End Property

        Public ReadOnly Property PageFooter As Section
            Get
                Return m_Report.GetSection(SectionTypeEnum.PageFooter)
            End Get
        End Property

        Public ReadOnly Property Footer As Section
            Get
                Return m_Report.GetSection(SectionTypeEnum.Footer)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Ordered().GetEnumerator()
        End Function
    End Class

    Public Class Group
        Public Property Name As String = ""
        ''' <summary>Expression (usually a column name) whose change starts a new group.</summary>
        Public Property GroupBy As String = ""
        Public Property Sort As SortEnum = SortEnum.NoSort
        Public Property SectionHeader As Section
        Public Property SectionFooter As Section
    End Class

    Public Class GroupCollection
        Implements IEnumerable

        Private ReadOnly m_Report As C1FlexReport
        Private ReadOnly m_List As New List(Of Group)

        Friend Sub New(report As C1FlexReport)
            m_Report = report
        End Sub

        Public Function Add(name As String, groupBy As String, sort As SortEnum) As Group
            Dim g As New Group With {.Name = name, .GroupBy = groupBy, .Sort = sort}
            g.SectionHeader = m_Report.NewSection()
            g.SectionHeader.Name = name & "_Header" : g.SectionHeader.Type = SectionTypeEnum.GroupHeader : g.SectionHeader.Group = g
            g.SectionFooter = m_Report.NewSection()
            g.SectionFooter.Name = name & "_Footer" : g.SectionFooter.Type = SectionTypeEnum.GroupFooter : g.SectionFooter.Group = g
            g.SectionHeader.Visible = False : g.SectionFooter.Visible = False
            m_List.Add(g)
            Return g
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return m_List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Group
            Get
                Return m_List(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As Group
            Get
                Return m_List.FirstOrDefault(Function(g) String.Equals(g.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Friend ReadOnly Property List As List(Of Group)
            Get
                Return m_List
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_List.GetEnumerator()
        End Function
    End Class

    Public Class Layout
        Public Property Orientation As OrientationEnum = OrientationEnum.Portrait
        Public Property PaperSize As PaperKind = PaperKind.A4
        Public Property CustomWidth As Double
        Public Property CustomHeight As Double
        Public Property MarginLeft As Double = 720
        Public Property MarginRight As Double = 720
        Public Property MarginTop As Double = 720
        Public Property MarginBottom As Double = 720
        ''' <summary>Width of the report body.</summary>
        Public Property Width As Double

        ''' <summary>Paper size in twips after orientation.</summary>
        Public ReadOnly Property PageSize As SizeF
            Get
                Dim w, h As Double
                Select Case PaperSize
                    Case PaperKind.A3 : w = 16838 : h = 23811
                    Case PaperKind.A2 : w = 23811 : h = 33676
                    Case PaperKind.A5 : w = 8391 : h = 11906
                    Case PaperKind.Letter : w = 12240 : h = 15840
                    Case PaperKind.Legal : w = 12240 : h = 20160
                    Case PaperKind.Custom : w = If(CustomWidth > 0, CustomWidth, 11906) : h = If(CustomHeight > 0, CustomHeight, 16838)
                    Case Else : w = 11906 : h = 16838
                End Select
                If PaperSize = PaperKind.Custom Then
                    ' A custom sheet is given as it prints.
                    If Orientation = OrientationEnum.Landscape AndAlso h > w Then Return New SizeF(CSng(h), CSng(w))
                    Return New SizeF(CSng(w), CSng(h))
                End If
                If Orientation = OrientationEnum.Landscape Then Return New SizeF(CSng(h), CSng(w))
                Return New SizeF(CSng(w), CSng(h))
            End Get
        End Property
    End Class

    Public Class ReportDocumentInfo
        Public Property Title As String = ""
        Public Property Subject As String = ""
        Public Property Author As String = ""
        Public Property Creator As String = ""
    End Class

    ''' <summary>Where the report's rows come from.</summary>
    Public Class ReportDataSource
        Public Property ConnectionString As String = ""
        Public Property RecordSource As String
        ''' <summary>A DataTable or DataView (takes the place of RecordSource).</summary>
        Public Property Recordset As Object
        ''' <summary>Row filter (DataView.RowFilter syntax).</summary>
        Public Property Filter As String = ""
        Public Property CommandTimeOut As Integer = 30

        ''' <summary>The rows to print: Recordset, else RecordSource run on ConnectionString; Filter applied.</summary>
        Friend Function GetView() As DataView
            Dim view As DataView = Nothing
            If TypeOf Recordset Is DataTable Then
                view = New DataView(DirectCast(Recordset, DataTable))
            ElseIf TypeOf Recordset Is DataView Then
                Dim src As DataView = DirectCast(Recordset, DataView)
                view = New DataView(src.Table, src.RowFilter, src.Sort, src.RowStateFilter)
            ElseIf TypeOf Recordset Is DataSet AndAlso DirectCast(Recordset, DataSet).Tables.Count > 0 Then
                view = New DataView(DirectCast(Recordset, DataSet).Tables(0))
            ElseIf Not String.IsNullOrWhiteSpace(RecordSource) AndAlso Not String.IsNullOrWhiteSpace(ConnectionString) Then
                view = New DataView(RunQuery())
            End If
            If view IsNot Nothing AndAlso Not String.IsNullOrEmpty(Filter) Then
                view.RowFilter = If(String.IsNullOrEmpty(view.RowFilter), Filter, "(" & view.RowFilter & ") AND (" & Filter & ")")
            End If
            Return view
        End Function

        Private Function RunQuery() As DataTable
            ' OLE DB style strings (Provider=SQLOLEDB...) carry keys SqlClient does not take.
            Dim b As New System.Data.Common.DbConnectionStringBuilder()
            b.ConnectionString = ConnectionString
            For Each k As String In New String() {"Provider", "Persist Security Info", "Auto Translate", "Use Procedure for Prepare", "Packet Size", "Workstation ID", "Use Encryption for Data", "Tag with column collation when possible"}
                If b.ContainsKey(k) Then b.Remove(k)
            Next
            Dim dt As New DataTable("Report")
            Using cn As New System.Data.SqlClient.SqlConnection(b.ConnectionString)
                Using cmd As New System.Data.SqlClient.SqlCommand(RecordSource, cn)
                    cmd.CommandTimeout = CommandTimeOut
                    Dim src As String = RecordSource.Trim()
                    If Not src.Contains(" ") AndAlso Not src.Contains(vbLf) Then
                        ' A bare name: a stored procedure or a table/view.
                        If src.StartsWith("sp", StringComparison.OrdinalIgnoreCase) OrElse src.StartsWith("dbo.sp", StringComparison.OrdinalIgnoreCase) Then
                            cmd.CommandType = CommandType.StoredProcedure
                        Else
                            cmd.CommandText = "SELECT * FROM " & src
                        End If
                    End If
                    Using da As New System.Data.SqlClient.SqlDataAdapter(cmd)
                        da.Fill(dt)
                    End Using
                End Using
            End Using
            Return dt
        End Function
    End Class

    Public Class ReportEventArgs
        Inherits EventArgs
    End Class

    Public Class ReportGetScriptObjectEventArgs
        Inherits EventArgs

        Public Sub New(name As String)
            Me.Name = name
        End Sub

        Public ReadOnly Property Name As String
        Public Property [Object] As Object
    End Class

    ''' <summary>The report: definition (sections, fields, groups, layout), data source, rendering and output.</summary>
    <DesignerCategory("Component")>
    Public Class C1FlexReport
        Inherits Component

        Private ReadOnly m_Sections As New Dictionary(Of SectionTypeEnum, Section)
        Private m_SectionCollection As SectionCollection
        Private m_Groups As GroupCollection
        Private m_Definition As String
        Private m_Pages As New List(Of RenderedPage)
        Private m_Thread As Threading.Thread
        Private m_Context As Threading.SynchronizationContext
        Private m_Busy As Boolean

        Public Event StartReport As EventHandler
        Public Event EndReport As EventHandler
        Public Event StartPage As EventHandler(Of ReportEventArgs)
        Public Event RenderCompleted As AsyncCompletedEventHandler
        Public Event ExportCompleted As EventHandler(Of C1.Win.C1Document.ExportCompletedEventArgs)
        Public Event GetScriptObject As EventHandler(Of ReportGetScriptObjectEventArgs)

        Public Sub New()
            Clear()
        End Sub

        Public Property ReportName As String = ""
        Public Property Culture As Globalization.CultureInfo = Globalization.CultureInfo.CurrentCulture
        Public Property Font As System.Drawing.Font = New System.Drawing.Font("Tahoma", 9)
        Public Property DataSource As New ReportDataSource
        Public Property Layout As New Layout
        Public Property ReportInfo As New ReportDocumentInfo
        ''' <summary>Set to stop a running render.</summary>
        Public Property Cancel As Boolean

        Public ReadOnly Property Sections As SectionCollection
            Get
                Return m_SectionCollection
            End Get
        End Property

        Public ReadOnly Property Groups As GroupCollection
            Get
                Return m_Groups
            End Get
        End Property

        ''' <summary>Every field of every section.</summary>
        Public ReadOnly Property Fields As FieldCollection
            Get
                Return New FieldCollection(m_SectionCollection.Ordered().SelectMany(Function(s) s.Fields.List))
            End Get
        End Property

        Public ReadOnly Property IsBusy As Boolean
            Get
                Return m_Busy
            End Get
        End Property

        ''' <summary>Page being rendered (during a render), else the number of pages.</summary>
        Public Property Page As Integer

        Friend ReadOnly Property PageCount As Integer
            Get
                Return m_Pages.Count
            End Get
        End Property

        Friend ReadOnly Property Pages As List(Of RenderedPage)
            Get
                Return m_Pages
            End Get
        End Property

        Friend Property Bands As New List(Of RenderedBand)

        ''' <summary>The definition as text (the XML form); setting it loads the report named ReportName, or the first one.</summary>
        Public Property ReportDefinition As String
            Get
                If m_Definition IsNot Nothing Then Return m_Definition
                Return ReportDefinitionXml.Save(Me).OuterXml
            End Get
            Set(value As String)
                m_Definition = Nothing
                If String.IsNullOrWhiteSpace(value) Then Return
                Dim doc As New XmlDocument
                doc.LoadXml(value)
                Dim names As String() = GetReportList(doc)
                If names.Length = 0 Then Return
                Dim name As String = If(Array.IndexOf(names, ReportName) >= 0, ReportName, names(0))
                Load(doc, name)
                m_Definition = value
            End Set
        End Property

        Public Sub Clear()
            m_Sections.Clear()
            m_Groups = New GroupCollection(Me)
            m_SectionCollection = CreateSectionCollection()
            For Each t As SectionTypeEnum In {SectionTypeEnum.Header, SectionTypeEnum.PageHeader, SectionTypeEnum.Detail, SectionTypeEnum.PageFooter, SectionTypeEnum.Footer}
                Dim s As Section = NewSection()
                s.Name = t.ToString() : s.Type = t
                m_Sections(t) = s
            Next
            DataSource = New ReportDataSource
            Layout = New Layout
            ReportInfo = New ReportDocumentInfo
            m_Pages = New List(Of RenderedPage)
            Bands = New List(Of RenderedBand)
            m_Definition = Nothing
        End Sub

        Friend Function GetSection(type As SectionTypeEnum) As Section
            Dim s As Section = Nothing
            m_Sections.TryGetValue(type, s)
            Return s
        End Function

        ' The classic report class makes its own kinds of parts (C1.C1Report).
        Protected Friend Overridable Function NewSection() As Section
            Return New Section
        End Function

        Protected Friend Overridable Function NewField(kind As String) As Field
            Select Case kind
                Case "TextField" : Return New TextField
                Case "SubreportField" : Return New SubreportField
                Case "RtfField" : Return New RtfField
                Case Else : Return New Field
            End Select
        End Function

        Protected Friend Overridable Function NewReport() As C1FlexReport
            Return New C1FlexReport
        End Function

        Protected Friend Overridable Function CreateSectionCollection() As SectionCollection
            Return New SectionCollection(Me)
        End Function

#Region "Definition"
        Public Shared Function GetReportList(fileName As String) As String()
            Dim doc As New XmlDocument
            doc.Load(fileName)
            Return GetReportList(doc)
        End Function

        Public Shared Function GetReportList(stream As Stream) As String()
            Dim doc As New XmlDocument
            doc.Load(stream)
            If stream.CanSeek Then stream.Position = 0
            Return GetReportList(doc)
        End Function

        Public Shared Function GetReportList(doc As XmlDocument) As String()
            Return ReportDefinitionXml.ReportNames(doc)
        End Function

        Public Sub Load(fileName As String, reportName As String)
            Dim doc As New XmlDocument
            doc.Load(fileName)
            Load(doc, reportName)
        End Sub

        Public Sub Load(stream As Stream, reportName As String)
            Dim doc As New XmlDocument
            doc.Load(stream)
            Load(doc, reportName)
        End Sub

        Public Sub Load(doc As XmlDocument, reportName As String)
            Clear()
            ReportDefinitionXml.Load(Me, doc, reportName)
            Me.ReportName = reportName
        End Sub

        ''' <summary>Writes this report's definition to a file (the XML form Load reads).</summary>
        Public Sub Save(fileName As String)
            ReportDefinitionXml.Save(Me).Save(fileName)
        End Sub
#End Region

#Region "Rendering"
        Public Sub Render()
            RunRender()
        End Sub

        Public Sub RenderAsync()
            If m_Busy Then Return
            m_Busy = True
            m_Context = Threading.SynchronizationContext.Current
            m_Thread = New Threading.Thread(Sub() RunRender()) With {.IsBackground = True}
            m_Thread.Start()
        End Sub

        Private Sub RunRender()
            m_Busy = True
            Cancel = False
            Dim err As Exception = Nothing
            Try
                OnUiThread(Sub() RaiseEvent StartReport(Me, EventArgs.Empty))
                Dim r As New ReportRenderer(Me)
                r.Run()
                m_Pages = r.Pages
                Bands = r.Bands
                Page = m_Pages.Count
                OnUiThread(Sub() RaiseEvent EndReport(Me, EventArgs.Empty))
            Catch ex As Exception
                err = ex
            Finally
                m_Busy = False
            End Try
            OnUiThread(Sub() RaiseEvent RenderCompleted(Me, New AsyncCompletedEventArgs(err, Cancel, Nothing)))
            If err IsNot Nothing AndAlso m_Thread Is Nothing Then Throw err
            m_Thread = Nothing
        End Sub

        Friend Sub OnStartPage(pageNo As Integer)
            Page = pageNo
            OnUiThread(Sub() RaiseEvent StartPage(Me, New ReportEventArgs()))
        End Sub

        ''' <summary>
        ''' Raises an event of a RenderAsync render on the thread that started it (the form's), so that
        ''' its handlers may touch the form's controls; other renders raise their events where they run.
        ''' </summary>
        Private Sub OnUiThread(raise As Action)
            If m_Context IsNot Nothing AndAlso m_Thread IsNot Nothing AndAlso Threading.Thread.CurrentThread Is m_Thread Then
                m_Context.Send(Sub(state) raise(), Nothing)
            Else
                raise()
            End If
        End Sub

        Friend Function OnGetScriptObject(name As String) As Object
            Dim e As New ReportGetScriptObjectEventArgs(name)
            OnUiThread(Sub() RaiseEvent GetScriptObject(Me, e))
            Return e.Object
        End Function

        Friend Sub EnsureRendered()
            ' A render on another thread may call back into the UI thread: keep pumping messages while it runs.
            While m_Busy
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            End While
            If m_Pages.Count = 0 Then Render()
        End Sub
#End Region

#Region "Output"
        ''' <summary>
        ''' Prints the pages. Stand-in printer: the pages are drawn through System.Drawing.Printing
        ''' when a printer is installed and TELDARA_PRINT_DIR is not set; otherwise each page is saved
        ''' as a PNG file in the folder TELDARA_PRINT_DIR names (default: the temp folder's
        ''' "TELDARA-Print").
        ''' </summary>
        Public Sub Print()
            EnsureRendered()
            ReportPrinter.Print(Me)
        End Sub

        ''' <summary>Writes the rendered report through the filter (PdfFilter, HtmlFilter) to its Stream or FileName.</summary>
        Public Sub Export(filter As C1.Win.C1Document.Export.ExportFilter)
            RenderToFilter(filter)
            RaiseEvent ExportCompleted(Me, New C1.Win.C1Document.ExportCompletedEventArgs())
        End Sub

        Public Sub RenderToFilter(filter As C1.Win.C1Document.Export.ExportFilter)
            EnsureRendered()
            filter.Write(Me)
        End Sub
#End Region

    End Class

End Namespace
