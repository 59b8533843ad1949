<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportPreviewForm
    Inherits C1.Win.Ribbon.C1RibbonForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportPreviewForm))
        Me.lblReportMessage = New System.Windows.Forms.Label()
        Me.FlexReport1 = New C1.Win.FlexReport.C1FlexReport()
        Me.lblRender = New System.Windows.Forms.Label()
        Me.picTELDARA_LOGO = New System.Windows.Forms.PictureBox()
        Me.FlexReportViewer = New C1.Win.FlexViewer.C1FlexViewer()
        CType(Me.picTELDARA_LOGO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FlexReportViewer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblReportMessage
        '
        Me.lblReportMessage.AutoSize = True
        Me.lblReportMessage.BackColor = System.Drawing.Color.Red
        Me.lblReportMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReportMessage.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblReportMessage.ForeColor = System.Drawing.Color.White
        Me.lblReportMessage.Location = New System.Drawing.Point(15, 150)
        Me.lblReportMessage.Name = "lblReportMessage"
        Me.lblReportMessage.Padding = New System.Windows.Forms.Padding(5)
        Me.lblReportMessage.Size = New System.Drawing.Size(97, 25)
        Me.lblReportMessage.TabIndex = 8
        Me.lblReportMessage.Text = "Report Message"
        Me.lblReportMessage.Visible = False
        '
        'FlexReport1
        '
        Me.FlexReport1.ReportDefinition = resources.GetString("FlexReport1.ReportDefinition")
        Me.FlexReport1.ReportName = "C1FlexReport1"
        '
        'lblRender
        '
        Me.lblRender.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRender.BackColor = System.Drawing.Color.White
        Me.lblRender.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRender.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRender.Image = CType(resources.GetObject("lblRender.Image"), System.Drawing.Image)
        Me.lblRender.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblRender.Location = New System.Drawing.Point(320, 155)
        Me.lblRender.Name = "lblRender"
        Me.lblRender.Size = New System.Drawing.Size(377, 48)
        Me.lblRender.TabIndex = 6
        Me.lblRender.Tag = "Chương trình đang hoàn thành trang {0}.Xin quý vị chờ trong giây lát . . ."
        Me.lblRender.Text = "Chương trình đang tải dữ liệu. Xin quý vị chờ trong giây lát . . ." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Nhấn phím ESC để dừng báo cáo)"
        Me.lblRender.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.lblRender.Visible = False
        '
        'picTELDARA_LOGO
        '
        Me.picTELDARA_LOGO.Image = CType(resources.GetObject("picTELDARA_LOGO.Image"), System.Drawing.Image)
        Me.picTELDARA_LOGO.Location = New System.Drawing.Point(15, 184)
        Me.picTELDARA_LOGO.Name = "picTELDARA_LOGO"
        Me.picTELDARA_LOGO.Size = New System.Drawing.Size(300, 300)
        Me.picTELDARA_LOGO.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picTELDARA_LOGO.TabIndex = 7
        Me.picTELDARA_LOGO.TabStop = False
        Me.picTELDARA_LOGO.Visible = False
        '
        'FlexReportViewer
        '
        Me.FlexReportViewer.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.FlexReportViewer.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.FlexReportViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlexReportViewer.Location = New System.Drawing.Point(0, 0)
        Me.FlexReportViewer.Name = "FlexReportViewer"
        Me.FlexReportViewer.RibbonElements.CopyText.Text = "Copy vùng chọn"
        Me.FlexReportViewer.RibbonElements.Export.Text = "Lưu (Export)"
        Me.FlexReportViewer.RibbonElements.FindTextTool.Text = "Tìm (Find)"
        Me.FlexReportViewer.RibbonElements.HandTool.Text = "Di chuyển"
        CType(Me.FlexReportViewer.RibbonElements.HandTool, C1.Win.FlexViewer.BaseActionElement).ToolTip = "HandTool: Scroll in window using the mouse"
        Me.FlexReportViewer.RibbonElements.Landscape.Text = "Trang ngang"
        Me.FlexReportViewer.RibbonElements.PageSetup.Text = "Thiết lập"
        Me.FlexReportViewer.RibbonElements.PageWidth.Text = "Rộng nhất"
        CType(Me.FlexReportViewer.RibbonElements.Parameters, C1.Win.FlexViewer.BaseActionElement).Visible = False
        Me.FlexReportViewer.RibbonElements.Portrait.Text = "Trang dọc"
        Me.FlexReportViewer.RibbonElements.Print.ShowInQat = True
        Me.FlexReportViewer.RibbonElements.Print.Text = "In (Print)"
        Me.FlexReportViewer.RibbonElements.SelectTextTool.ShowInQat = False
        Me.FlexReportViewer.RibbonElements.SelectTextTool.Text = "Chọn vùng copy"
        Me.FlexReportViewer.RibbonElements.WholePage.Text = "Toàn bộ"
        Me.FlexReportViewer.RibbonElements.Zoom100.Text = "Cỡ thực tế"
        Me.FlexReportViewer.RibbonGroups.Navigation.Text = "Navigation: Chuyển ttrang"
        Me.FlexReportViewer.RibbonGroups.Pages.Text = "Page setup: Trang in"
        Me.FlexReportViewer.RibbonGroups.Tools.Text = "Tools: Công cụ"
        Me.FlexReportViewer.RibbonGroups.View.Text = "View: Khung và Hiển thị"
        Me.FlexReportViewer.RibbonGroups.Zoom.Text = "Zoom: Thu/Phóng"
        Me.FlexReportViewer.Size = New System.Drawing.Size(1016, 568)
        Me.FlexReportViewer.TabIndex = 10
        '
        'ReportPreviewForm
        '
        Me.ClientSize = New System.Drawing.Size(1016, 568)
        Me.Controls.Add(Me.lblReportMessage)
        Me.Controls.Add(Me.lblRender)
        Me.Controls.Add(Me.picTELDARA_LOGO)
        Me.Controls.Add(Me.FlexReportViewer)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "ReportPreviewForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "{0} - [F2] In báo cáo ra máy in"
        Me.Text = "TELDARA Print Preview - [F2: In báo cáo] | [F7: Tìm chứng từ] | [F12: Lưu ra " & _
    "file]"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.picTELDARA_LOGO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FlexReportViewer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblRender As System.Windows.Forms.Label
    Friend WithEvents picTELDARA_LOGO As System.Windows.Forms.PictureBox
    Friend WithEvents lblReportMessage As System.Windows.Forms.Label
    Friend WithEvents FlexReport1 As C1.Win.FlexReport.C1FlexReport
    Private WithEvents FlexReportViewer As C1.Win.FlexViewer.C1FlexViewer
End Class
