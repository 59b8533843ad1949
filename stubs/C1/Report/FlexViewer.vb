' Stand-in for the report viewer control (C1.Win.FlexViewer.C1FlexViewer), which no registry serves.
' A ribbon bar (C1.Win.Ribbon.C1Ribbon) over a scrolling pane that draws the rendered pages of its
' DocumentSource (a C1FlexReport) one under the other. The ribbon's own buttons work: page
' navigation, zoom, portrait/landscape, print (C1FlexReport.Print) and export (PDF/HTML).
Imports System.ComponentModel
Imports C1.Win.FlexReport
Imports C1.Win.Ribbon

Namespace C1.Win.FlexViewer

    Public Enum FlexViewerZoomMode
        Custom
        ActualSize
        PageWidth
        WholePage
    End Enum

    ''' <summary>A command of the viewer's ribbon (its caption, tooltip and visibility go to its button).</summary>
    Public Class BaseActionElement
        Friend ReadOnly Button As RibbonButton

        Friend Sub New(text As String, action As Action)
            Button = New RibbonButton With {.Text = text}
            AddHandler Button.Click, Sub(s, e) action()
        End Sub

        Public Property Text As String
            Get
                Return Button.Text
            End Get
            Set(value As String)
                Button.Text = value
            End Set
        End Property

        Public Property ToolTip As String
            Get
                Return Button.ToolTip
            End Get
            Set(value As String)
                Button.ToolTip = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return Button.Visible
            End Get
            Set(value As Boolean)
                Button.Visible = value
            End Set
        End Property

        Public Property ShowInQat As Boolean
    End Class

    Public Class RibbonElements
        Public Property CopyText As BaseActionElement
        Public Property Export As BaseActionElement
        Public Property FindTextTool As BaseActionElement
        Public Property HandTool As BaseActionElement
        Public Property Landscape As BaseActionElement
        Public Property PageSetup As BaseActionElement
        Public Property PageWidth As BaseActionElement
        Public Property Parameters As BaseActionElement
        Public Property Portrait As BaseActionElement
        Public Property Print As BaseActionElement
        Public Property SelectTextTool As BaseActionElement
        Public Property WholePage As BaseActionElement
        Public Property Zoom100 As BaseActionElement
    End Class

    ''' <summary>A group of the viewer's ribbon.</summary>
    Public Class RibbonGroupElement
        Friend Sub New(group As RibbonGroup)
            Me.RibbonGroup = group
        End Sub

        Public ReadOnly Property RibbonGroup As RibbonGroup

        Public Property Text As String
            Get
                Return RibbonGroup.Text
            End Get
            Set(value As String)
                RibbonGroup.Text = value
            End Set
        End Property
    End Class

    Public Class RibbonGroups
        Public Property Navigation As RibbonGroupElement
        Public Property Pages As RibbonGroupElement
        Public Property Tools As RibbonGroupElement
        Public Property View As RibbonGroupElement
        Public Property Zoom As RibbonGroupElement
    End Class

    <DesignerCategory("Code")>
    Public Class C1FlexViewer
        Inherits UserControl
        Implements ISupportInitialize

        Private ReadOnly m_Pane As ReportPagePane
        Private ReadOnly m_Status As Label
        Private m_Report As C1FlexReport

        Public ReadOnly Property Ribbon As New C1Ribbon
        Public ReadOnly Property RibbonElements As New RibbonElements
        Public ReadOnly Property RibbonGroups As New RibbonGroups

        Public Sub New()
            m_Pane = New ReportPagePane With {.Dock = DockStyle.Fill}
            AddHandler m_Pane.PageChanged, Sub(sender, e) ShowPageNumber()
            m_Status = New Label With {.Dock = DockStyle.Bottom, .Height = 20, .TextAlign = ContentAlignment.MiddleLeft}
            Controls.Add(m_Pane)
            Controls.Add(m_Status)
            Controls.Add(Ribbon)
            BuildRibbon()
        End Sub

        Private Sub BuildRibbon()
            Dim tab As New RibbonTab With {.Text = "Home"}
            Dim e As RibbonElements = RibbonElements
            e.Print = New BaseActionElement("Print", Sub() Print())
            e.Export = New BaseActionElement("Export", AddressOf ExportDialog)
            e.PageSetup = New BaseActionElement("Page Setup", Sub() Exit Sub)
            e.Portrait = New BaseActionElement("Portrait", Sub() SetOrientation(OrientationEnum.Portrait))
            e.Landscape = New BaseActionElement("Landscape", Sub() SetOrientation(OrientationEnum.Landscape))
            e.Zoom100 = New BaseActionElement("100%", Sub() SetZoom(FlexViewerZoomMode.ActualSize, 1))
            e.PageWidth = New BaseActionElement("Page Width", Sub() SetZoom(FlexViewerZoomMode.PageWidth, m_Pane.Zoom))
            e.WholePage = New BaseActionElement("Whole Page", Sub() SetZoom(FlexViewerZoomMode.WholePage, m_Pane.Zoom))
            e.CopyText = New BaseActionElement("Copy", AddressOf CopyPageText)
            e.FindTextTool = New BaseActionElement("Find", AddressOf FindText)
            e.HandTool = New BaseActionElement("Hand", Sub() Exit Sub)
            e.SelectTextTool = New BaseActionElement("Select", Sub() Exit Sub)
            e.Parameters = New BaseActionElement("Parameters", Sub() Exit Sub)
            e.HandTool.Visible = False : e.SelectTextTool.Visible = False

            Dim nav As New RibbonGroup With {.Text = "Navigation"}
            For Each b In {New BaseActionElement("|<", Sub() m_Pane.GoToPage(0)), New BaseActionElement("<", Sub() m_Pane.GoToPage(m_Pane.CurrentPage - 1)),
                           New BaseActionElement(">", Sub() m_Pane.GoToPage(m_Pane.CurrentPage + 1)), New BaseActionElement(">|", Sub() m_Pane.GoToPage(Integer.MaxValue))}
                nav.Items.Add(b.Button)
            Next
            Dim view As New RibbonGroup With {.Text = "View"}
            Dim pages As New RibbonGroup With {.Text = "Page Setup"}
            pages.Items.Add(e.Portrait.Button) : pages.Items.Add(e.Landscape.Button) : pages.Items.Add(e.PageSetup.Button)
            Dim zoom As New RibbonGroup With {.Text = "Zoom"}
            zoom.Items.Add(e.Zoom100.Button) : zoom.Items.Add(e.PageWidth.Button) : zoom.Items.Add(e.WholePage.Button)
            zoom.Items.Add(New BaseActionElement("+", Sub() SetZoom(FlexViewerZoomMode.Custom, m_Pane.Scale() * 15 * 1.25F)).Button)
            zoom.Items.Add(New BaseActionElement("-", Sub() SetZoom(FlexViewerZoomMode.Custom, m_Pane.Scale() * 15 / 1.25F)).Button)
            Dim tools As New RibbonGroup With {.Text = "Tools"}
            ' Print first, Export second: the program replaces Items(1)'s images and inserts its own buttons after it.
            For Each a In {e.Print, e.Export, e.FindTextTool, e.CopyText, e.HandTool, e.SelectTextTool, e.Parameters}
                tools.Items.Add(a.Button)
            Next
            For Each g In {nav, view, pages, zoom, tools} : tab.Groups.Add(g) : Next
            RibbonGroups.Navigation = New RibbonGroupElement(nav)
            RibbonGroups.View = New RibbonGroupElement(view)
            RibbonGroups.Pages = New RibbonGroupElement(pages)
            RibbonGroups.Zoom = New RibbonGroupElement(zoom)
            RibbonGroups.Tools = New RibbonGroupElement(tools)
            Ribbon.Tabs.Add(tab)
        End Sub

        ''' <summary>The report to show (a C1FlexReport); it is rendered when it has no pages yet.</summary>
        Public Property DocumentSource As Object
            Get
                Return m_Report
            End Get
            Set(value As Object)
                If m_Report IsNot Nothing Then
                    RemoveHandler m_Report.RenderCompleted, AddressOf ReportRendered
                    RemoveHandler m_Report.StartPage, AddressOf ReportPage
                End If
                m_Report = TryCast(value, C1FlexReport)
                If m_Report IsNot Nothing Then
                    AddHandler m_Report.RenderCompleted, AddressOf ReportRendered
                    AddHandler m_Report.StartPage, AddressOf ReportPage
                    If Not m_Report.IsBusy AndAlso m_Report.PageCount = 0 Then m_Report.RenderAsync()
                End If
                m_Pane.Report = m_Report
            End Set
        End Property

        Public Property ZoomMode As FlexViewerZoomMode
            Get
                Return m_Pane.ZoomMode
            End Get
            Set(value As FlexViewerZoomMode)
                m_Pane.ZoomMode = value
                m_Pane.UpdateLayout()
            End Set
        End Property

        ''' <summary>Prints the shown report (see C1FlexReport.Print for the printer stand-in).</summary>
        Public Sub Print()
            If m_Report Is Nothing OrElse m_Report.IsBusy Then Return
            m_Report.Print()
            m_Status.Text = "Printed " & m_Report.PageCount & " page(s)."
        End Sub

        Private Sub SetZoom(mode As FlexViewerZoomMode, z As Single)
            m_Pane.ZoomMode = mode
            m_Pane.Zoom = Math.Max(0.1F, Math.Min(8, z))
            m_Pane.UpdateLayout()
        End Sub

        Private Sub SetOrientation(o As OrientationEnum)
            If m_Report Is Nothing OrElse m_Report.IsBusy Then Return
            m_Report.Layout.Orientation = o
            m_Report.RenderAsync()
            m_Pane.UpdateLayout()
        End Sub

        Private Sub ExportDialog()
            If m_Report Is Nothing OrElse m_Report.IsBusy Then Return
            Using dlg As New SaveFileDialog With {.Filter = "PDF (*.pdf)|*.pdf|HTML (*.html)|*.html", .FileName = m_Report.ReportName}
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                Dim f As C1.Win.C1Document.Export.ExportFilter
                If dlg.FileName.EndsWith(".htm", StringComparison.OrdinalIgnoreCase) OrElse dlg.FileName.EndsWith(".html", StringComparison.OrdinalIgnoreCase) Then
                    f = New C1.Win.C1Document.Export.HtmlFilter
                Else
                    f = New C1.Win.C1Document.Export.PdfFilter
                End If
                f.FileName = dlg.FileName
                m_Report.Export(f)
                m_Status.Text = "Exported: " & dlg.FileName
            End Using
        End Sub

        Private Function PageText(i As Integer) As String
            Return String.Join(vbCrLf, m_Report.Pages(i).Items.Where(Function(x) x.Text <> "").Select(Function(x) x.Text))
        End Function

        Private Sub CopyPageText()
            If m_Report Is Nothing OrElse m_Report.PageCount = 0 Then Return
            Clipboard.SetText(PageText(Math.Min(m_Pane.CurrentPage, m_Report.PageCount - 1)))
        End Sub

        Private Sub FindText()
            If m_Report Is Nothing OrElse m_Report.PageCount = 0 Then Return
            Dim what As String = InputBox("Find:")
            If what = "" Then Return
            For i As Integer = 0 To m_Report.PageCount - 1
                Dim p As Integer = (m_Pane.CurrentPage + 1 + i) Mod m_Report.PageCount
                If PageText(p).IndexOf(what, StringComparison.CurrentCultureIgnoreCase) >= 0 Then m_Pane.GoToPage(p) : Return
            Next
            m_Status.Text = "Not found: " & what
        End Sub

        Private Sub ReportPage(sender As Object, e As ReportEventArgs)
            Dim r As C1FlexReport = m_Report
            If r Is Nothing Then Return
            Dim n As Integer = r.Page
            SafeInvoke(Sub() m_Status.Text = "Rendering page " & n & " ...")
        End Sub

        Private Sub ReportRendered(sender As Object, e As AsyncCompletedEventArgs)
            SafeInvoke(Sub()
                           m_Pane.UpdateLayout()
                           If e.Error IsNot Nothing Then m_Status.Text = e.Error.Message
                       End Sub)
        End Sub

        Private Sub SafeInvoke(a As MethodInvoker)
            If IsDisposed Then Return
            If InvokeRequired Then
                If IsHandleCreated Then BeginInvoke(a)
            Else
                a()
            End If
        End Sub

        Private Sub ShowPageNumber()
            If m_Report IsNot Nothing AndAlso Not m_Report.IsBusy Then
                m_Status.Text = String.Format("Page {0} / {1}", Math.Min(m_Pane.CurrentPage + 1, m_Report.PageCount), m_Report.PageCount)
            End If
        End Sub

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            If Ribbon.RunShortcut(keyData) Then Return True
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function

        Private m_Form As Form

        ''' <summary>The ribbon's shortcut keys work from anywhere on the form (forms with KeyPreview).</summary>
        Protected Overrides Sub OnParentChanged(e As EventArgs)
            MyBase.OnParentChanged(e)
            If m_Form IsNot Nothing Then RemoveHandler m_Form.KeyDown, AddressOf FormKeyDown
            m_Form = FindForm()
            If m_Form IsNot Nothing Then AddHandler m_Form.KeyDown, AddressOf FormKeyDown
        End Sub

        Private Sub FormKeyDown(sender As Object, e As KeyEventArgs)
            If Not e.Handled AndAlso Ribbon.RunShortcut(e.KeyData) Then e.Handled = True
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>The scrolling area that draws a report's rendered pages one under the other.</summary>
    Friend Class ReportPagePane
        Inherits Panel

        Private Const Gap As Integer = 16
        Private m_Report As C1FlexReport

        Public Event PageChanged As EventHandler

        Public Sub New()
            AutoScroll = True
            BackColor = Color.DimGray
            DoubleBuffered = True
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Public Property ZoomMode As FlexViewerZoomMode = FlexViewerZoomMode.PageWidth
        Public Property Zoom As Single = 1

        Public Property Report As C1FlexReport
            Get
                Return m_Report
            End Get
            Set(value As C1FlexReport)
                m_Report = value
                UpdateLayout()
            End Set
        End Property

        Private ReadOnly Property Pages As List(Of RenderedPage)
            Get
                If m_Report Is Nothing OrElse m_Report.IsBusy Then Return New List(Of RenderedPage)
                Return m_Report.Pages
            End Get
        End Property

        Public ReadOnly Property PageCount As Integer
            Get
                Return Pages.Count
            End Get
        End Property

        ''' <summary>Pixels per twip at the current zoom.</summary>
        Public Function Scale() As Single
            Dim baseScale As Single = 96.0F / 1440.0F
            If Pages.Count = 0 Then Return baseScale * Zoom
            Dim p As RenderedPage = Pages(0)
            Select Case ZoomMode
                Case FlexViewerZoomMode.PageWidth
                    Return Math.Max(0.01F, (ClientSize.Width - 40) / p.Width)
                Case FlexViewerZoomMode.WholePage
                    Return Math.Max(0.01F, Math.Min((ClientSize.Width - 40) / p.Width, (ClientSize.Height - 20) / p.Height))
                Case FlexViewerZoomMode.ActualSize
                    Return baseScale
                Case Else
                    Return baseScale * Zoom
            End Select
        End Function

        Private Function PageTop(i As Integer, scale As Single) As Integer
            Dim y As Integer = Gap
            For k As Integer = 0 To i - 1 : y += CInt(Pages(k).Height * scale) + Gap : Next
            Return y
        End Function

        Public ReadOnly Property CurrentPage As Integer
            Get
                Dim s As Single = Scale()
                Dim y As Integer = -AutoScrollPosition.Y + ClientSize.Height \ 3
                For i As Integer = 0 To Pages.Count - 1
                    If PageTop(i + 1, s) > y Then Return i
                Next
                Return Math.Max(0, Pages.Count - 1)
            End Get
        End Property

        Public Sub GoToPage(i As Integer)
            If Pages.Count = 0 Then Return
            i = Math.Max(0, Math.Min(Pages.Count - 1, i))
            AutoScrollPosition = New Point(-AutoScrollPosition.X, PageTop(i, Scale()) - Gap)
            Invalidate()
            RaiseEvent PageChanged(Me, EventArgs.Empty)
        End Sub

        Public Sub UpdateLayout()
            Dim s As Single = Scale()
            Dim w As Integer = If(Pages.Count = 0, 0, CInt(Pages.Max(Function(p) p.Width) * s) + 2 * Gap)
            AutoScrollMinSize = New Size(w, PageTop(Pages.Count, s))
            Invalidate()
            RaiseEvent PageChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            UpdateLayout()
        End Sub

        Protected Overrides Sub OnScroll(se As ScrollEventArgs)
            MyBase.OnScroll(se)
            Invalidate()
            RaiseEvent PageChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            Invalidate()
            RaiseEvent PageChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim s As Single = Scale()
            Dim y As Integer = Gap + AutoScrollPosition.Y
            For Each p As RenderedPage In Pages
                Dim h As Integer = CInt(p.Height * s)
                If y + h >= 0 AndAlso y <= ClientSize.Height Then
                    Dim x As Single = Math.Max(Gap, (ClientSize.Width - p.Width * s) / 2) + AutoScrollPosition.X
                    PagePainter.Draw(e.Graphics, p, s, New PointF(x, y))
                End If
                y += h + Gap
            Next
        End Sub
    End Class

End Namespace
