' Stand-in for the classic report engine (C1.C1Report) and its print preview control
' (C1.Win.C1Preview.C1PrintPreviewControl), which no registry serves. The classic report is the
' FlexReport stand-in (FlexReport.vb) under its classic names: same definition files, data source,
' rendering and output; Document is a PrintDocument of the rendered pages, which the preview control
' shows (ToolBars: its own buttons page, zoom and print).
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports C1.Win.FlexReport
Imports C1.Win.FlexViewer

Namespace C1.C1Report

    Public Class Field
        Inherits C1.Win.FlexReport.Field
    End Class

    Public Class Section
        Inherits C1.Win.FlexReport.Section
    End Class

    Public Class SectionCollection
        Inherits C1.Win.FlexReport.SectionCollection

        Friend Sub New(report As C1Report)
            MyBase.New(report)
        End Sub
    End Class

    <DesignerCategory("Component")>
    Public Class C1Report
        Inherits C1FlexReport
        Implements ISupportInitialize

        Protected Friend Overrides Function NewSection() As C1.Win.FlexReport.Section
            Return New Section
        End Function

        Protected Friend Overrides Function NewField(kind As String) As C1.Win.FlexReport.Field
            Return New Field
        End Function

        Protected Friend Overrides Function NewReport() As C1FlexReport
            Return New C1Report
        End Function

        Protected Friend Overrides Function CreateSectionCollection() As C1.Win.FlexReport.SectionCollection
            Return New SectionCollection(Me)
        End Function

        Public Shadows ReadOnly Property Sections As SectionCollection
            Get
                Return DirectCast(MyBase.Sections, SectionCollection)
            End Get
        End Property

        ''' <summary>The report as a PrintDocument (rendered when printing or previewing starts).</summary>
        Public ReadOnly Property Document As PrintDocument
            Get
                Return ReportPrinter.CreateDocument(Me)
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace C1.Win.C1Preview

    ''' <summary>The page area of the preview control.</summary>
    Public Class PreviewPane
        Inherits Panel
        Implements ISupportInitialize

        Friend ReadOnly Pages As New ReportPagePane With {.Dock = DockStyle.Fill, .ZoomMode = FlexViewerZoomMode.Custom}

        Public Sub New()
            Controls.Add(Pages)
        End Sub

        Public Property IntegrateExternalTools As Boolean

        Public Property ZoomFactor As Double
            Get
                Return Pages.Zoom
            End Get
            Set(value As Double)
                Pages.ZoomMode = FlexViewerZoomMode.Custom
                Pages.Zoom = CSng(value)
                Pages.UpdateLayout()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class PreviewThumbnailView
        Inherits ListView

        Public Property ThumbnailSize As Size = New Size(96, 96)
        Public Property UseImageAsThumbnail As Boolean
    End Class

    Public Class FileToolBar
        Public ReadOnly Property Open As New ToolStripButton("Open") With {.Visible = False}
        Public ReadOnly Property Print As New ToolStripButton("Print")
        Public ReadOnly Property PageSetup As New ToolStripButton("Page Setup") With {.Visible = False}
        Public ReadOnly Property Reflow As New ToolStripButton("Reflow") With {.Visible = False}
        Public ReadOnly Property Save As New ToolStripButton("Save")
    End Class

    Public Class NavigationToolBar
        Public ReadOnly Property GoFirst As New ToolStripButton("|<")
        Public ReadOnly Property GoPrev As New ToolStripButton("<")
        Public ReadOnly Property LblPage As New ToolStripLabel("Page")
        Public ReadOnly Property LblOfPages As New ToolStripLabel("")
        Public ReadOnly Property GoNext As New ToolStripButton(">")
        Public ReadOnly Property GoLast As New ToolStripButton(">|")
        Public ReadOnly Property HistoryPrev As New ToolStripButton("Back") With {.Visible = False}
        Public ReadOnly Property HistoryNext As New ToolStripButton("Forward") With {.Visible = False}
    End Class

    Public Class PageToolBar
        Public ReadOnly Property [Single] As New ToolStripButton("Single") With {.Visible = False}
        Public ReadOnly Property Continuous As New ToolStripButton("Continuous") With {.Visible = False}
        Public ReadOnly Property Facing As New ToolStripButton("Facing") With {.Visible = False}
        Public ReadOnly Property FacingContinuous As New ToolStripButton("Facing Continuous") With {.Visible = False}
    End Class

    Public Class TextToolBar
        Public ReadOnly Property Hand As New ToolStripButton("Hand") With {.Visible = False}
        Public ReadOnly Property SelectText As New ToolStripButton("Select") With {.Visible = False}
        Public ReadOnly Property Find As New ToolStripButton("Find") With {.Visible = False}
    End Class

    Public Class ZoomToolBar
        Public ReadOnly Property ZoomOut As New ToolStripButton("-")
        Public ReadOnly Property ZoomIn As New ToolStripButton("+")
        Public ReadOnly Property ZoomTool As New ToolStripSplitButton("Zoom") With {.Visible = False}
        Public ReadOnly Property ZoomInTool As New ToolStripMenuItem("Zoom in")
        Public ReadOnly Property ZoomOutTool As New ToolStripMenuItem("Zoom out")
        Public ReadOnly Property DropZoomFactor As New ToolStripComboBox() With {.Visible = False}
    End Class

    Public Class PreviewToolBars
        Public ReadOnly Property File As New FileToolBar
        Public ReadOnly Property Navigation As New NavigationToolBar
        Public ReadOnly Property Page As New PageToolBar
        Public ReadOnly Property Text As New TextToolBar
        Public ReadOnly Property Zoom As New ZoomToolBar
    End Class

    ''' <summary>Shows a report's pages (Document: the report's PrintDocument) with a toolbar to page, zoom, print and save (PDF/HTML).</summary>
    <DesignerCategory("Code")>
    Public Class C1PrintPreviewControl
        Inherits UserControl
        Implements ISupportInitialize

        Private ReadOnly m_Strip As New ToolStrip With {.Dock = DockStyle.Top, .GripStyle = ToolStripGripStyle.Hidden}
        Private m_Document As PrintDocument

        Public ReadOnly Property PreviewPane As New PreviewPane With {.Dock = DockStyle.Fill}
        Public ReadOnly Property PreviewOutlineView As New System.Windows.Forms.TreeView
        Public ReadOnly Property PreviewThumbnailView As New PreviewThumbnailView
        Public ReadOnly Property PreviewTextSearchPanel As New Panel With {.Visible = False}
        Public ReadOnly Property ToolBars As New PreviewToolBars

        Public Sub New()
            Controls.Add(PreviewPane)
            Controls.Add(m_Strip)
            Dim t As PreviewToolBars = ToolBars
            m_Strip.Items.AddRange(New ToolStripItem() {t.File.Open, t.File.Print, t.File.PageSetup, t.File.Reflow, t.File.Save, New ToolStripSeparator(),
                t.Navigation.GoFirst, t.Navigation.GoPrev, t.Navigation.LblPage, t.Navigation.LblOfPages, t.Navigation.GoNext, t.Navigation.GoLast,
                t.Navigation.HistoryPrev, t.Navigation.HistoryNext, New ToolStripSeparator(),
                t.Page.Single, t.Page.Continuous, t.Page.Facing, t.Page.FacingContinuous,
                t.Text.Hand, t.Text.SelectText, t.Text.Find, t.Zoom.ZoomOut, t.Zoom.ZoomIn, t.Zoom.ZoomTool, t.Zoom.DropZoomFactor})
            Dim pane As ReportPagePane = PreviewPane.Pages
            AddHandler t.File.Print.Click, Sub(s, e) If Report IsNot Nothing AndAlso Not Report.IsBusy Then Report.Print()
            AddHandler t.File.Save.Click, Sub(s, e) SaveAs()
            AddHandler t.Navigation.GoFirst.Click, Sub(s, e) pane.GoToPage(0)
            AddHandler t.Navigation.GoPrev.Click, Sub(s, e) pane.GoToPage(pane.CurrentPage - 1)
            AddHandler t.Navigation.GoNext.Click, Sub(s, e) pane.GoToPage(pane.CurrentPage + 1)
            AddHandler t.Navigation.GoLast.Click, Sub(s, e) pane.GoToPage(Integer.MaxValue)
            AddHandler t.Zoom.ZoomIn.Click, Sub(s, e) PreviewPane.ZoomFactor = Math.Min(8, PreviewPane.ZoomFactor * 1.25)
            AddHandler t.Zoom.ZoomOut.Click, Sub(s, e) PreviewPane.ZoomFactor = Math.Max(0.1, PreviewPane.ZoomFactor / 1.25)
            AddHandler t.Zoom.ZoomInTool.Click, Sub(s, e) t.Zoom.ZoomIn.PerformClick()
            AddHandler t.Zoom.ZoomOutTool.Click, Sub(s, e) t.Zoom.ZoomOut.PerformClick()
            AddHandler pane.PageChanged, Sub(s, e)
                                             t.Navigation.LblPage.Text = "Page " & If(pane.PageCount = 0, 0, pane.CurrentPage + 1)
                                             t.Navigation.LblOfPages.Text = "/ " & pane.PageCount
                                         End Sub
        End Sub

        Private ReadOnly Property Report As C1FlexReport
            Get
                Return PreviewPane.Pages.Report
            End Get
        End Property

        ''' <summary>The document to show: a report's Document (or a C1FlexReport); it is rendered here.</summary>
        Public Property Document As Object
            Get
                Return m_Document
            End Get
            Set(value As Object)
                m_Document = TryCast(value, PrintDocument)
                Dim r As C1FlexReport = Nothing
                If TypeOf value Is ReportPrintDocument Then r = DirectCast(value, ReportPrintDocument).Report
                If TypeOf value Is C1FlexReport Then r = DirectCast(value, C1FlexReport)
                If r IsNot Nothing Then
                    Cursor = Cursors.WaitCursor
                    Try
                        r.Render()
                    Finally
                        Cursor = Cursors.Default
                    End Try
                End If
                PreviewPane.Pages.Report = r
            End Set
        End Property

        Private Sub SaveAs()
            If Report Is Nothing OrElse Report.IsBusy Then Return
            Using dlg As New SaveFileDialog With {.Filter = "PDF (*.pdf)|*.pdf|HTML (*.html)|*.html", .FileName = Report.ReportName}
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                Dim f As C1.Win.C1Document.Export.ExportFilter
                If dlg.FileName.EndsWith(".htm", StringComparison.OrdinalIgnoreCase) OrElse dlg.FileName.EndsWith(".html", StringComparison.OrdinalIgnoreCase) Then
                    f = New C1.Win.C1Document.Export.HtmlFilter
                Else
                    f = New C1.Win.C1Document.Export.PdfFilter
                End If
                f.FileName = dlg.FileName
                Report.Export(f)
            End Using
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
