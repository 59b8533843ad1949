Partial Class frmReportMain
    Inherits TELDARA.CoreLib.FormBase16

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
            INSTANCE = False
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReportMain))
        Me.teldaraExpander2 = New System.Windows.Forms.Panel()
        Me.lblRender = New System.Windows.Forms.Label()
        Me.C1PPV = New C1.Win.C1Preview.C1PrintPreviewControl()
        Me.teldaraExpander2.SuspendLayout()
        CType(Me.C1PPV.PreviewPane, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1PPV.SuspendLayout()
        Me.SuspendLayout()
        '
        'teldaraExpander2
        '
        Me.teldaraExpander2.BackColor = System.Drawing.Color.Transparent
        Me.teldaraExpander2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.teldaraExpander2.Controls.Add(Me.lblRender)
        Me.teldaraExpander2.Controls.Add(Me.C1PPV)
        Me.teldaraExpander2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.teldaraExpander2.Location = New System.Drawing.Point(0, 0)
        Me.teldaraExpander2.Name = "teldaraExpander2"
        Me.teldaraExpander2.Padding = New System.Windows.Forms.Padding(0, 25, 0, 0)
        Me.teldaraExpander2.Size = New System.Drawing.Size(787, 536)
        Me.teldaraExpander2.TabIndex = 1
        '
        'lblRender
        '
        Me.lblRender.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRender.BackColor = System.Drawing.Color.Honeydew
        Me.lblRender.ForeColor = System.Drawing.Color.FromArgb(0, 192, 0)
        Me.lblRender.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.lblRender.Location = New System.Drawing.Point(209, 262)
        Me.lblRender.Name = "lblRender"
        Me.lblRender.Size = New System.Drawing.Size(461, 74)
        Me.lblRender.TabIndex = 1
        Me.lblRender.Text = "UNREADABLE"
        Me.lblRender.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblRender.Visible = False
        '
        'C1PPV
        '
        Me.C1PPV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1PPV.Location = New System.Drawing.Point(0, 25)
        Me.C1PPV.Name = "C1PPV"
        '
        'C1PPV.OutlineView
        '
        Me.C1PPV.PreviewOutlineView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1PPV.PreviewOutlineView.Location = New System.Drawing.Point(0, 0)
        Me.C1PPV.PreviewOutlineView.Name = "UNREADABLE"
        Me.C1PPV.PreviewOutlineView.Size = New System.Drawing.Size(165, 427)
        Me.C1PPV.PreviewOutlineView.TabIndex = 0
        '
        'C1PPV.PreviewPane
        '
        Me.C1PPV.PreviewPane.IntegrateExternalTools = True
        Me.C1PPV.PreviewPane.TabIndex = 0
        '
        'C1PPV.PreviewTextSearchPanel
        '
        Me.C1PPV.PreviewTextSearchPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.C1PPV.PreviewTextSearchPanel.Location = New System.Drawing.Point(550, 0)
        Me.C1PPV.PreviewTextSearchPanel.MinimumSize = New System.Drawing.Size(180, 240)
        Me.C1PPV.PreviewTextSearchPanel.Name = "UNREADABLE"
        Me.C1PPV.PreviewTextSearchPanel.Size = New System.Drawing.Size(180, 453)
        Me.C1PPV.PreviewTextSearchPanel.TabIndex = 0
        Me.C1PPV.PreviewTextSearchPanel.Visible = False
        '
        'C1PPV.ThumbnailView
        '
        Me.C1PPV.PreviewThumbnailView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1PPV.PreviewThumbnailView.HideSelection = False
        Me.C1PPV.PreviewThumbnailView.Location = New System.Drawing.Point(0, 0)
        Me.C1PPV.PreviewThumbnailView.Name = "UNREADABLE"
        Me.C1PPV.PreviewThumbnailView.OwnerDraw = True
        Me.C1PPV.PreviewThumbnailView.Size = New System.Drawing.Size(165, 436)
        Me.C1PPV.PreviewThumbnailView.TabIndex = 0
        Me.C1PPV.PreviewThumbnailView.ThumbnailSize = New System.Drawing.Size(96, 96)
        Me.C1PPV.PreviewThumbnailView.UseImageAsThumbnail = False
        Me.C1PPV.Size = New System.Drawing.Size(787, 511)
        Me.C1PPV.TabIndex = 2
        Me.C1PPV.Text = "UNREADABLE"
        '
        '
        '
        Me.C1PPV.ToolBars.File.Open.Image = CType(resources.GetObject("UNREADABLE"), System.Drawing.Image)
        Me.C1PPV.ToolBars.File.Open.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PPV.ToolBars.File.Open.Name = "UNREADABLE"
        Me.C1PPV.ToolBars.File.Open.Size = New System.Drawing.Size(32, 22)
        Me.C1PPV.ToolBars.File.Open.Tag = "UNREADABLE"
        Me.C1PPV.ToolBars.File.Open.ToolTipText = "UNREADABLE"
        Me.C1PPV.ToolBars.File.PageSetup.Image = CType(resources.GetObject("UNREADABLE"), System.Drawing.Image)
        Me.C1PPV.ToolBars.File.PageSetup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PPV.ToolBars.File.PageSetup.Name = "UNREADABLE"
        Me.C1PPV.ToolBars.File.PageSetup.Size = New System.Drawing.Size(23, 22)
        Me.C1PPV.ToolBars.File.PageSetup.Tag = "UNREADABLE"
        Me.C1PPV.ToolBars.File.PageSetup.ToolTipText = "UNREADABLE"
        Me.C1PPV.ToolBars.File.Print.Image = CType(resources.GetObject("UNREADABLE"), System.Drawing.Image)
        Me.C1PPV.ToolBars.File.Print.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PPV.ToolBars.File.Print.Name = "UNREADABLE"
        Me.C1PPV.ToolBars.File.Print.Size = New System.Drawing.Size(23, 22)
        Me.C1PPV.ToolBars.File.Print.Tag = "UNREADABLE"
        Me.C1PPV.ToolBars.File.Print.ToolTipText = "UNREADABLE"
        Me.C1PPV.ToolBars.File.Reflow.Image = CType(resources.GetObject("UNREADABLE"), System.Drawing.Image)
        Me.C1PPV.ToolBars.File.Reflow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PPV.ToolBars.File.Reflow.Name = "UNREADABLE"
        Me.C1PPV.ToolBars.File.Reflow.Size = New System.Drawing.Size(23, 22)
        Me.C1PPV.ToolBars.File.Reflow.Tag = "UNREADABLE"
        Me.C1PPV.ToolBars.File.Reflow.ToolTipText = "UNREADABLE"
        Me.C1PPV.ToolBars.File.Save.Image = CType(resources.GetObject("UNREADABLE"), System.Drawing.Image)
        Me.C1PPV.ToolBars.File.Save.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PPV.ToolBars.File.Save.Name = "UNREADABLE"
        Me.C1PPV.ToolBars.File.Save.Size = New System.Drawing.Size(23, 22)
        Me.C1PPV.ToolBars.File.Save.Tag = "UNREADABLE"
        Me.C1PPV.ToolBars.File.Save.ToolTipText = "UNREADABLE"
        Me.C1PPV.ToolBars.Navigation.GoFirst.Image = CType(resources.GetObject("UNREADABLE"), System.Drawing.Image)
        Me.C1PPV.ToolBars.Navigation.GoFirst.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PPV.ToolBars.Navigation.GoFirst.Name = "UNREADABLE"
        Me.C1PPV.ToolBars.Navigation.GoFirst.Size = New System.Drawing.Size(23, 22)
        Me.C1PPV.ToolBars.Navigation.GoFirst.Tag = "UNREADABLE"
        Me.C1PPV.ToolBars.Navigation.GoFirst.ToolTipText = "UNREADABLE"
        Me.C1PPV.ToolBars.Navigation.GoLast.Image = CType(resources.GetObject("UNREADABLE"), System.Drawing.Image)
        Me.C1PPV.ToolBars.Navigation.GoLast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PPV.ToolBars.Navigation.GoLast.Name = "UNREADABLE"
        Me.C1PPV.ToolBars.Navigation.GoLast.Size = New System.Drawing.Size(23, 22)
        Me.C1PPV.ToolBars.Navigation.GoLast.Tag = "UNREADABLE"
        Me.C1PPV.ToolBars.Navigation.GoLast.ToolTipText = "UNREADABLE"
        Me.C1PPV.ToolBars.Navigation.GoNext.Image = CType(resources.GetObject("UNREADABLE"), System.Drawing.Image)
        Me.C1PPV.ToolBars.Navigation.GoNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PPV.ToolBars.Navigation.GoNext.Name = "UNREADABLE"
        Me.C1PPV.ToolBars.Navigation.GoNext.Size = New System.Drawing.Size(23, 22)
        Me.C1PPV.ToolBars.Navigation.GoNext.Tag = "UNREADABLE"
        Me.C1PPV.ToolBars.Navigation.GoNext.ToolTipText = "UNREADABLE"
        Me.C1PPV.ToolBars.Navigation.GoPrev.Image = CType(resources.GetObject("UNREADABLE"), System.Drawing.Image)
        Me.C1PPV.ToolBars.Navigation.GoPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PPV.ToolBars.Navigation.GoPrev.Name = "UNREADABLE"
        Me.C1PPV.ToolBars.Navigation.GoPrev.Size = New System.Drawing.Size(23, 22)
        Me.C1PPV.ToolBars.Navigation.GoPrev.Tag = "UNREADABLE"
        Me.C1PPV.ToolBars.Navigation.GoPrev.ToolTipText = "UNREADABLE"
        Me.C1PPV.ToolBars.Navigation.HistoryNext.Image = CType(resources.GetObject("UNREADABLE"), System.Drawing.Image)
        Me.C1PPV.ToolBars.Navigation.HistoryNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PPV.ToolBars.Navigation.HistoryNext.Name = "UNREADABLE"
        Me.C1PPV.ToolBars.Navigation.HistoryNext.Size = New System.Drawing.Size(32, 22)
        Me.C1PPV.ToolBars.Navigation.HistoryNext.Tag = "UNREADABLE"
        Me.C1PPV.ToolBars.Navigation.HistoryNext.ToolTipText = "UNREADABLE"
        Me.C1PPV.ToolBars.Navigation.HistoryPrev.Image = CType(resources.GetObject("UNREADABLE"), System.Drawing.Image)
        Me.C1PPV.ToolBars.Navigation.HistoryPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PPV.ToolBars.Navigation.HistoryPrev.Name = "UNREADABLE"
        Me.C1PPV.ToolBars.Navigation.HistoryPrev.Size = New System.Drawing.Size(32, 22)
        Me.C1PPV.ToolBars.Navigation.HistoryPrev.Tag = "UNREADABLE"
        Me.C1PPV.ToolBars.Navigation.HistoryPrev.ToolTipText = "UNREADABLE"
        Me.C1PPV.ToolBars.Navigation.LblOfPages.Name = "UNREADABLE"
        Me.C1PPV.ToolBars.Navigation.LblOfPages.Size = New System.Drawing.Size(26, 22)
        Me.C1PPV.ToolBars.Navigation.LblOfPages.Tag = "UNREADABLE"
        Me.C1PPV.ToolBars.Navigation.LblOfPages.Text = "UNREADABLE"
        Me.C1PPV.ToolBars.Navigation.LblPage.Name = "UNREADABLE"
        Me.C1PPV.ToolBars.Navigation.LblPage.Size = New System.Drawing.Size(31, 22)
        Me.C1PPV.ToolBars.Navigation.LblPage.Tag = "UNREADABLE"
        Me.C1PPV.ToolBars.Navigation.LblPage.Text = "UNREADABLE"
        Me.C1PPV.ToolBars.Page.Continuous.Checked = True
        Me.C1PPV.ToolBars.Page.Continuous.CheckState = System.Windows.Forms.CheckState.Checked
        Me.C1PPV.ToolBars.Page.Continuous.Image = CType(resources.GetObject("UNREADABLE"), System.Drawing.Image)
        Me.C1PPV.ToolBars.Page.Continuous.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PPV.ToolBars.Page.Continuous.Name = "UNREADABLE"
        Me.C1PPV.ToolBars.Page.Continuous.Size = New System.Drawing.Size(23, 22)
        Me.C1PPV.ToolBars.Page.Continuous.Tag = "UNREADABLE"
        Me.C1PPV.ToolBars.Page.Continuous.ToolTipText = "UNREADABLE"
        Me.C1PPV.ToolBars.Page.Facing.Image = CType(resources.GetObject("UNREADABLE"), System.Drawing.Image)
        Me.C1PPV.ToolBars.Page.Facing.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PPV.ToolBars.Page.Facing.Name = "UNREADABLE"
        Me.C1PPV.ToolBars.Page.Facing.Size = New System.Drawing.Size(23, 22)
        Me.C1PPV.ToolBars.Page.Facing.Tag = "UNREADABLE"
        Me.C1PPV.ToolBars.Page.Facing.ToolTipText = "UNREADABLE"
        Me.C1PPV.ToolBars.Page.FacingContinuous.Image = CType(resources.GetObject("UNREADABLE"), System.Drawing.Image)
        Me.C1PPV.ToolBars.Page.FacingContinuous.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PPV.ToolBars.Page.FacingContinuous.Name = "UNREADABLE"
        Me.C1PPV.ToolBars.Page.FacingContinuous.Size = New System.Drawing.Size(23, 22)
        Me.C1PPV.ToolBars.Page.FacingContinuous.Tag = "UNREADABLE"
        Me.C1PPV.ToolBars.Page.FacingContinuous.ToolTipText = "UNREADABLE"
        Me.C1PPV.ToolBars.Page.Single.Image = CType(resources.GetObject("UNREADABLE"), System.Drawing.Image)
        Me.C1PPV.ToolBars.Page.Single.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PPV.ToolBars.Page.Single.Name = "UNREADABLE"
        Me.C1PPV.ToolBars.Page.Single.Size = New System.Drawing.Size(23, 22)
        Me.C1PPV.ToolBars.Page.Single.Tag = "UNREADABLE"
        Me.C1PPV.ToolBars.Page.Single.ToolTipText = "UNREADABLE"
        Me.C1PPV.ToolBars.Text.Find.Image = CType(resources.GetObject("UNREADABLE"), System.Drawing.Image)
        Me.C1PPV.ToolBars.Text.Find.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PPV.ToolBars.Text.Find.Name = "UNREADABLE"
        Me.C1PPV.ToolBars.Text.Find.Size = New System.Drawing.Size(23, 22)
        Me.C1PPV.ToolBars.Text.Find.Tag = "UNREADABLE"
        Me.C1PPV.ToolBars.Text.Find.ToolTipText = "UNREADABLE"
        Me.C1PPV.ToolBars.Text.Hand.Checked = True
        Me.C1PPV.ToolBars.Text.Hand.CheckState = System.Windows.Forms.CheckState.Checked
        Me.C1PPV.ToolBars.Text.Hand.Image = CType(resources.GetObject("UNREADABLE"), System.Drawing.Image)
        Me.C1PPV.ToolBars.Text.Hand.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PPV.ToolBars.Text.Hand.Name = "UNREADABLE"
        Me.C1PPV.ToolBars.Text.Hand.Size = New System.Drawing.Size(23, 22)
        Me.C1PPV.ToolBars.Text.Hand.Tag = "UNREADABLE"
        Me.C1PPV.ToolBars.Text.Hand.ToolTipText = "UNREADABLE"
        Me.C1PPV.ToolBars.Text.SelectText.Image = CType(resources.GetObject("UNREADABLE"), System.Drawing.Image)
        Me.C1PPV.ToolBars.Text.SelectText.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PPV.ToolBars.Text.SelectText.Name = "UNREADABLE"
        Me.C1PPV.ToolBars.Text.SelectText.Size = New System.Drawing.Size(23, 22)
        Me.C1PPV.ToolBars.Text.SelectText.Tag = "UNREADABLE"
        Me.C1PPV.ToolBars.Text.SelectText.ToolTipText = "UNREADABLE"
        Me.C1PPV.ToolBars.Zoom.DropZoomFactor.Name = "UNREADABLE"
        Me.C1PPV.ToolBars.Zoom.DropZoomFactor.Size = New System.Drawing.Size(13, 22)
        Me.C1PPV.ToolBars.Zoom.DropZoomFactor.Tag = "UNREADABLE"
        Me.C1PPV.ToolBars.Zoom.ZoomIn.Image = CType(resources.GetObject("UNREADABLE"), System.Drawing.Image)
        Me.C1PPV.ToolBars.Zoom.ZoomIn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PPV.ToolBars.Zoom.ZoomIn.Name = "UNREADABLE"
        Me.C1PPV.ToolBars.Zoom.ZoomIn.Size = New System.Drawing.Size(23, 22)
        Me.C1PPV.ToolBars.Zoom.ZoomIn.Tag = "UNREADABLE"
        Me.C1PPV.ToolBars.Zoom.ZoomIn.ToolTipText = "UNREADABLE"
        Me.C1PPV.ToolBars.Zoom.ZoomOut.Image = CType(resources.GetObject("UNREADABLE"), System.Drawing.Image)
        Me.C1PPV.ToolBars.Zoom.ZoomOut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PPV.ToolBars.Zoom.ZoomOut.Name = "UNREADABLE"
        Me.C1PPV.ToolBars.Zoom.ZoomOut.Size = New System.Drawing.Size(23, 22)
        Me.C1PPV.ToolBars.Zoom.ZoomOut.Tag = "UNREADABLE"
        Me.C1PPV.ToolBars.Zoom.ZoomOut.ToolTipText = "UNREADABLE"
        Me.C1PPV.ToolBars.Zoom.ZoomTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.C1PPV.ToolBars.Zoom.ZoomInTool, Me.C1PPV.ToolBars.Zoom.ZoomOutTool})
        Me.C1PPV.ToolBars.Zoom.ZoomTool.Image = CType(resources.GetObject("UNREADABLE"), System.Drawing.Image)
        Me.C1PPV.ToolBars.Zoom.ZoomTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PPV.ToolBars.Zoom.ZoomTool.Name = "UNREADABLE"
        Me.C1PPV.ToolBars.Zoom.ZoomTool.Size = New System.Drawing.Size(32, 22)
        Me.C1PPV.ToolBars.Zoom.ZoomTool.Tag = "UNREADABLE"
        Me.C1PPV.ToolBars.Zoom.ZoomTool.ToolTipText = "UNREADABLE"
        '
        'frmReportMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(787, 536)
        Me.Controls.Add(Me.teldaraExpander2)
        Me.Font = New System.Drawing.Font("UNREADABLE", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmReportMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "UNREADABLE"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.teldaraExpander2.ResumeLayout(False)
        CType(Me.C1PPV.PreviewPane, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1PPV.ResumeLayout(False)
        Me.C1PPV.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents teldaraExpander2 As System.Windows.Forms.Panel
    Friend WithEvents C1PPV As C1.Win.C1Preview.C1PrintPreviewControl
    Friend WithEvents lblRender As System.Windows.Forms.Label

End Class
