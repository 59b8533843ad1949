<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TablePreviewForm
    Inherits TELDARA.CoreLib.FormBase16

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TablePreviewForm))
        Me.varSubTitleNgayThang = New System.Windows.Forms.Label()
        Me.varTitle = New System.Windows.Forms.Label()
        Me.lblRender = New System.Windows.Forms.Label()
        Me.lblReportMessage = New System.Windows.Forms.Label()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.lblSoBanGhi = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.btnBitsOption = New System.Windows.Forms.ToolStripButton()
        Me.btnBitsHelp = New System.Windows.Forms.ToolStripButton()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnExportExcel = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.btnSearch = New System.Windows.Forms.ToolStripButton()
        Me.lblMessage = New System.Windows.Forms.ToolStripLabel()
        Me.btnAutoResize = New System.Windows.Forms.ToolStripButton()
        Me.TableLayoutTop = New System.Windows.Forms.TableLayoutPanel()
        Me.varSubTitle = New System.Windows.Forms.Label()
        Me.grdDauKy = New TELDARA.Controls.GridControl()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkFilterRow = New TELDARA.Controls.CheckBoxControl()
        Me.chkSubTotal = New TELDARA.Controls.CheckBoxControl()
        Me.chkAutoReport = New TELDARA.Controls.CheckBoxControl()
        Me.FlexGroupData = New TELDARA.Controls.FlexGroupControl()
        Me.ToolStrip.SuspendLayout()
        Me.TableLayoutTop.SuspendLayout()
        CType(Me.grdDauKy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.chkFilterRow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSubTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAutoReport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FlexGroupData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FlexGroupData.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'varSubTitleNgayThang
        '
        Me.varSubTitleNgayThang.AutoSize = True
        Me.varSubTitleNgayThang.BackColor = System.Drawing.SystemColors.Window
        Me.varSubTitleNgayThang.Dock = System.Windows.Forms.DockStyle.Fill
        Me.varSubTitleNgayThang.Location = New System.Drawing.Point(3, 41)
        Me.varSubTitleNgayThang.Name = "varSubTitleNgayThang"
        Me.varSubTitleNgayThang.Size = New System.Drawing.Size(777, 17)
        Me.varSubTitleNgayThang.TabIndex = 3
        Me.varSubTitleNgayThang.Tag = "({0})"
        Me.varSubTitleNgayThang.Text = "Ngày ... tháng ... năm ..."
        Me.varSubTitleNgayThang.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'varTitle
        '
        Me.varTitle.AutoSize = True
        Me.varTitle.BackColor = System.Drawing.SystemColors.Window
        Me.varTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.varTitle.Font = New System.Drawing.Font("Times New Roman", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.varTitle.Location = New System.Drawing.Point(3, 17)
        Me.varTitle.Name = "varTitle"
        Me.TableLayoutTop.SetRowSpan(Me.varTitle, 2)
        Me.varTitle.Size = New System.Drawing.Size(777, 24)
        Me.varTitle.TabIndex = 2
        Me.varTitle.Text = "TIÊU ĐỀ"
        Me.varTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRender
        '
        Me.lblRender.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblRender.BackColor = System.Drawing.Color.White
        Me.lblRender.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRender.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRender.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRender.Image = CType(resources.GetObject("lblRender.Image"), System.Drawing.Image)
        Me.lblRender.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblRender.Location = New System.Drawing.Point(259, 247)
        Me.lblRender.Name = "lblRender"
        Me.lblRender.Size = New System.Drawing.Size(501, 54)
        Me.lblRender.TabIndex = 6
        Me.lblRender.Tag = "Chương trình đang hoàn thành trang {0}.Xin quý vị chờ trong giây lát . . ."
        Me.lblRender.Text = "Chương trình đang tải dữ liệu. Xin quý vị chờ trong giây lát . . ." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Nhấn phím ESC để dừng báo cáo)"
        Me.lblRender.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblReportMessage
        '
        Me.lblReportMessage.AutoSize = True
        Me.lblReportMessage.BackColor = System.Drawing.Color.Red
        Me.lblReportMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblReportMessage.ForeColor = System.Drawing.Color.White
        Me.lblReportMessage.Location = New System.Drawing.Point(3, 0)
        Me.lblReportMessage.Name = "lblReportMessage"
        Me.lblReportMessage.Size = New System.Drawing.Size(777, 17)
        Me.lblReportMessage.TabIndex = 1
        Me.lblReportMessage.Text = "Report Message"
        Me.lblReportMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblReportMessage.Visible = False
        '
        'ToolStrip
        '
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnRefresh, Me.lblSoBanGhi, Me.ToolStripSeparator1, Me.btnBitsOption, Me.btnBitsHelp, Me.btnClose, Me.btnSave, Me.btnExportExcel, Me.btnPrint, Me.btnSearch, Me.lblMessage, Me.btnAutoResize})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 518)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.ShowItemToolTips = False
        Me.ToolStrip.Size = New System.Drawing.Size(1016, 25)
        Me.ToolStrip.TabIndex = 9
        Me.ToolStrip.Text = "ToolStrip"
        '
        'lblSoBanGhi
        '
        Me.lblSoBanGhi.Name = "lblSoBanGhi"
        Me.lblSoBanGhi.Size = New System.Drawing.Size(57, 22)
        Me.lblSoBanGhi.Text = "Số bản ghi"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnRefresh
        '
        Me.btnRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(23, 22)
        Me.btnRefresh.Text = "&Làm tươi(F5)"
        '
        'btnBitsOption
        '
        Me.btnBitsOption.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnBitsOption.Image = CType(resources.GetObject("btnBitsOption.Image"), System.Drawing.Image)
        Me.btnBitsOption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBitsOption.Name = "btnBitsOption"
        Me.btnBitsOption.Size = New System.Drawing.Size(23, 22)
        Me.btnBitsOption.Text = "Tùy &chọn[F9]"
        Me.btnBitsOption.Visible = False
        '
        'btnBitsHelp
        '
        Me.btnBitsHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnBitsHelp.Image = CType(resources.GetObject("btnBitsHelp.Image"), System.Drawing.Image)
        Me.btnBitsHelp.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnBitsHelp.Name = "btnBitsHelp"
        Me.btnBitsHelp.Size = New System.Drawing.Size(23, 22)
        Me.btnBitsHelp.Text = "T&rợ giúp[F1]"
        Me.btnBitsHelp.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(53, 22)
        Me.btnClose.Text = "Đón&g"
        Me.btnClose.ToolTipText = "Đóng(ESC)"
        '
        'btnSave
        '
        Me.btnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSave.Image = My.Resources.Resources.Excel16x16
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(100, 22)
        Me.btnSave.Text = "&Lưu bảng Excel"
        '
        'btnExportExcel
        '
        Me.btnExportExcel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnExportExcel.Image = CType(resources.GetObject("btnExportExcel.Image"), System.Drawing.Image)
        Me.btnExportExcel.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnExportExcel.Name = "btnExportExcel"
        Me.btnExportExcel.Size = New System.Drawing.Size(84, 22)
        Me.btnExportExcel.Text = "Bản in &Excel"
        Me.btnExportExcel.ToolTipText = "Kết xuất EXCEL dạng bảng"
        '
        'btnPrint
        '
        Me.btnPrint.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(57, 22)
        Me.btnPrint.Text = "&In(F2)"
        '
        'btnSearch
        '
        Me.btnSearch.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
        Me.btnSearch.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(110, 22)
        Me.btnSearch.Text = "&Tìm chứng từ[F7]"
        Me.btnSearch.Visible = False
        '
        'lblMessage
        '
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(19, 22)
        Me.lblMessage.Text = "..."
        Me.lblMessage.Visible = False
        '
        'btnAutoResize
        '
        Me.btnAutoResize.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnAutoResize.Image = CType(resources.GetObject("btnAutoResize.Image"), System.Drawing.Image)
        Me.btnAutoResize.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAutoResize.Name = "btnAutoResize"
        Me.btnAutoResize.Size = New System.Drawing.Size(125, 22)
        Me.btnAutoResize.Text = "Tự động độ rộng cột"
        '
        'TableLayoutTop
        '
        Me.TableLayoutTop.AutoSize = True
        Me.TableLayoutTop.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutTop.ColumnCount = 3
        Me.TableLayoutTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 97.0!))
        Me.TableLayoutTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 3.0!))
        Me.TableLayoutTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutTop.Controls.Add(Me.lblReportMessage, 0, 0)
        Me.TableLayoutTop.Controls.Add(Me.varTitle, 0, 1)
        Me.TableLayoutTop.Controls.Add(Me.varSubTitle, 0, 4)
        Me.TableLayoutTop.Controls.Add(Me.varSubTitleNgayThang, 0, 3)
        Me.TableLayoutTop.Controls.Add(Me.grdDauKy, 2, 0)
        Me.TableLayoutTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutTop.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutTop.Name = "TableLayoutTop"
        Me.TableLayoutTop.RowCount = 6
        Me.TableLayoutTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutTop.Size = New System.Drawing.Size(1016, 154)
        Me.TableLayoutTop.TabIndex = 0
        '
        'varSubTitle
        '
        Me.varSubTitle.AutoSize = True
        Me.varSubTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.varSubTitle.Location = New System.Drawing.Point(3, 58)
        Me.varSubTitle.Name = "varSubTitle"
        Me.varSubTitle.Size = New System.Drawing.Size(777, 17)
        Me.varSubTitle.TabIndex = 4
        Me.varSubTitle.Text = "SubTitle"
        Me.varSubTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grdDauKy
        '
        Me.grdDauKy.AutoResize = True
        Me.grdDauKy.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.grdDauKy.BypassNonEdit = True
        Me.grdDauKy.CaptionTable = Nothing
        Me.grdDauKy.ColumnInfo = "4,1,0,0,0,-1,Columns:0{Width:109;}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Name:""SummaryColumn0"";Caption:""Số lượng"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Name:""SummaryColumn2"";Capt" & _
    "ion:""Tiền NT"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "3{Name:""SummaryColumn"";Caption:""Tiền"";}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.grdDauKy.CultureCustomize = False
        Me.grdDauKy.CultureType = TELDARA.Controls.GridControl.enmCultureType.Administrative
        Me.grdDauKy.CurrencyGroupSeparator = Global.Microsoft.VisualBasic.ChrW(46)
        Me.grdDauKy.DateEditButtons = ""
        Me.grdDauKy.DateEditorEnabled = True
        Me.grdDauKy.DecimalDigits = 2
        Me.grdDauKy.DecimalSeparator = Global.Microsoft.VisualBasic.ChrW(44)
        Me.grdDauKy.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDauKy.ExportExcelHotKey = True
        Me.grdDauKy.ExtendLastCol = True
        Me.grdDauKy.IDCol = ""
        Me.grdDauKy.IsBusy = False
        Me.grdDauKy.Location = New System.Drawing.Point(810, 3)
        Me.grdDauKy.Name = "grdDauKy"
        Me.grdDauKy.NumericEditButtons = ""
        Me.grdDauKy.NumericEditorEnabled = True
        Me.grdDauKy.Rows.Count = 5
        Me.TableLayoutTop.SetRowSpan(Me.grdDauKy, 6)
        Me.grdDauKy.ScrollAutoHide = True
        Me.grdDauKy.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdDauKy.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
        Me.grdDauKy.ScrollBarsLeave = System.Windows.Forms.ScrollBars.None
        Me.grdDauKy.Size = New System.Drawing.Size(203, 148)
        Me.grdDauKy.TabIndex = 1
        Me.grdDauKy.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkFilterRow)
        Me.Panel1.Controls.Add(Me.chkSubTotal)
        Me.Panel1.Controls.Add(Me.chkAutoReport)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 154)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1016, 28)
        Me.Panel1.TabIndex = 18
        '
        'chkFilterRow
        '
        Me.chkFilterRow.AutoSize = True
        Me.chkFilterRow.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkFilterRow.Dock = System.Windows.Forms.DockStyle.Right
        Me.chkFilterRow.Location = New System.Drawing.Point(657, 0)
        Me.chkFilterRow.Name = "chkFilterRow"
        Me.chkFilterRow.Size = New System.Drawing.Size(86, 28)
        Me.chkFilterRow.TabIndex = 0
        Me.chkFilterRow.Text = "Lọc nhanh"
        Me.chkFilterRow.UseVisualStyleBackColor = False
        Me.chkFilterRow.Value = Nothing
        '
        'chkSubTotal
        '
        Me.chkSubTotal.AutoSize = True
        Me.chkSubTotal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkSubTotal.Dock = System.Windows.Forms.DockStyle.Right
        Me.chkSubTotal.Location = New System.Drawing.Point(743, 0)
        Me.chkSubTotal.Name = "chkSubTotal"
        Me.chkSubTotal.Size = New System.Drawing.Size(117, 28)
        Me.chkSubTotal.TabIndex = 1
        Me.chkSubTotal.Text = "Hiện tổng cộng"
        Me.chkSubTotal.UseVisualStyleBackColor = False
        Me.chkSubTotal.Value = Nothing
        '
        'chkAutoReport
        '
        Me.chkAutoReport.AutoSize = True
        Me.chkAutoReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkAutoReport.Dock = System.Windows.Forms.DockStyle.Right
        Me.chkAutoReport.Location = New System.Drawing.Point(860, 0)
        Me.chkAutoReport.Name = "chkAutoReport"
        Me.chkAutoReport.Size = New System.Drawing.Size(156, 28)
        Me.chkAutoReport.TabIndex = 2
        Me.chkAutoReport.Text = "In tùy chỉnh theo bảng"
        Me.chkAutoReport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAutoReport.UseVisualStyleBackColor = False
        Me.chkAutoReport.Value = Nothing
        '
        'FlexGroupData
        '
        Me.FlexGroupData.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.FlexGroupData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FlexGroupData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlexGroupData.ForeColor = System.Drawing.SystemColors.ControlLightLight
        '
        '
        '
        Me.FlexGroupData.Grid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Nodes
        Me.FlexGroupData.Grid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.FlexGroupData.Grid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.FlexGroupData.Grid.ColumnInfo = "10,1,0,0,0,100,Columns:0{Width:19;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.FlexGroupData.Grid.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FlexGroupData.Grid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.FlexGroupData.Grid.Location = New System.Drawing.Point(0, 36)
        Me.FlexGroupData.Grid.Name = ""
        Me.FlexGroupData.Grid.Rows.DefaultSize = 20
        Me.FlexGroupData.Grid.ShowCursor = True
        Me.FlexGroupData.Grid.Size = New System.Drawing.Size(1012, 296)
        Me.FlexGroupData.Grid.StyleInfo = resources.GetString("FlexGroupData.Grid.StyleInfo")
        Me.FlexGroupData.Grid.TabIndex = 1
        Me.FlexGroupData.Grid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Symbols
        Me.FlexGroupData.GroupMessage = "Kéo thả cột trên bảng vào khu vực này để xem theo nhóm"
        Me.FlexGroupData.Image = Nothing
        Me.FlexGroupData.Location = New System.Drawing.Point(0, 182)
        Me.FlexGroupData.Name = "FlexGroupData"
        Me.FlexGroupData.ShowGroups = True
        Me.FlexGroupData.Size = New System.Drawing.Size(1016, 336)
        Me.FlexGroupData.TabIndex = 17
        Me.FlexGroupData.TabStop = False
        '
        'TablePreviewForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 543)
        Me.Controls.Add(Me.FlexGroupData)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblRender)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.TableLayoutTop)
        Me.Name = "TablePreviewForm"
        Me.Tag = "{0}"
        Me.Text = "TELDARA Table Preview"
        Me.Title = "TELDARA Print Preview - [F2: In báo cáo] | [F7: Tìm chứng từ] | [F12: Lưu ra file]"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.TableLayoutTop.ResumeLayout(False)
        Me.TableLayoutTop.PerformLayout()
        CType(Me.grdDauKy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.chkFilterRow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSubTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAutoReport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FlexGroupData.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FlexGroupData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblRender As System.Windows.Forms.Label
    Friend WithEvents lblReportMessage As System.Windows.Forms.Label
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnBitsOption As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnBitsHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnExportExcel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents varTitle As System.Windows.Forms.Label
    Friend WithEvents lblSoBanGhi As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblMessage As System.Windows.Forms.ToolStripLabel
    Friend WithEvents varSubTitleNgayThang As System.Windows.Forms.Label
    Friend WithEvents FlexGroupData As TELDARA.Controls.FlexGroupControl
    Protected WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents chkAutoReport As TELDARA.Controls.CheckBoxControl
    Friend WithEvents TableLayoutTop As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents varSubTitle As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkSubTotal As TELDARA.Controls.CheckBoxControl
    Friend WithEvents chkFilterRow As TELDARA.Controls.CheckBoxControl
    Friend WithEvents grdDauKy As TELDARA.Controls.GridControl
    Friend WithEvents btnAutoResize As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
End Class
