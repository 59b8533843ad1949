Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input

Partial Public Class HeSoLuongForm
	Inherits FormBase16

	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HeSoLuongForm))
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtFilter = New C1.Win.C1Input.C1NumericEdit()
        Me.lblHoDem = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtMaCB = New TELDARA.Controls.BitsComboBox()
        Me.cboDonVi = New TELDARA.Controls.BitsComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.grdDetail = New TELDARA.Controls.GridControl()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.cmdClose = New System.Windows.Forms.ToolStripButton()
        Me.cmdFilter = New System.Windows.Forms.ToolStripButton()
        Me.cmdChot = New System.Windows.Forms.ToolStripButton()
        Me.cmdPrintThongBao = New System.Windows.Forms.ToolStripButton()
        Me.cmdHelp = New System.Windows.Forms.ToolStripButton()
        Me.cmdCustomized = New System.Windows.Forms.ToolStripButton()
        Me.cmdOpen = New System.Windows.Forms.ToolStripButton()
        Me.cmdExportTemplates = New System.Windows.Forms.ToolStripButton()
        Me.cmdImport = New System.Windows.Forms.ToolStripButton()
        Me.cmdExport = New System.Windows.Forms.ToolStripButton()
        Me.lbPageIndex = New System.Windows.Forms.ToolStripLabel()
        Me.GroupBox1.SuspendLayout()
        CType(Me.txtFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(544, 24)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "DANH SÁCH THANG MỤC LƯƠNG"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.txtFilter)
        Me.GroupBox1.Controls.Add(Me.lblHoDem)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtMaCB)
        Me.GroupBox1.Controls.Add(Me.cboDonVi)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 212)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(532, 72)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'txtFilter
        '
        Me.txtFilter.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.StandardNumber
        Me.txtFilter.DisplayFormat.Inherit = CType(220, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtFilter.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.StandardNumber
        Me.txtFilter.EditFormat.Inherit = CType(220, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtFilter.FormatType = C1.Win.C1Input.FormatTypeEnum.StandardNumber
        Me.txtFilter.Location = New System.Drawing.Point(417, 35)
        Me.txtFilter.Name = "txtFilter"
        Me.txtFilter.Size = New System.Drawing.Size(109, 21)
        Me.txtFilter.TabIndex = 30
        Me.txtFilter.Tag = Nothing
        Me.txtFilter.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblHoDem
        '
        Me.lblHoDem.Location = New System.Drawing.Point(414, 16)
        Me.lblHoDem.Name = "lblHoDem"
        Me.lblHoDem.Size = New System.Drawing.Size(100, 16)
        Me.lblHoDem.TabIndex = 9
        Me.lblHoDem.Text = "Phòng ban"
        Me.lblHoDem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(216, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 16)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Mã cán bộ"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMaCB
        '
        Me.txtMaCB.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtMaCB.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtMaCB.AutoFilterStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.None
        Me.txtMaCB.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.None
        Me.txtMaCB.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.txtMaCB.ColumnCount = 1
        Me.txtMaCB.DataSource = Nothing
        Me.txtMaCB.DisplayMember = Nothing
        Me.txtMaCB.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.txtMaCB.DropDownBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.txtMaCB.DropDownForeColor = System.Drawing.Color.Black
        Me.txtMaCB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMaCB.FormattingEnabled = False
        Me.txtMaCB.IntegralHeight = False
        Me.txtMaCB.IsRequired = False
        Me.txtMaCB.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.BindingSource
        Me.txtMaCB.Location = New System.Drawing.Point(219, 35)
        Me.txtMaCB.Locked = False
        Me.txtMaCB.ManualInput = True
        Me.txtMaCB.MaxDropDownItems = 30
        Me.txtMaCB.Name = "txtMaCB"
        Me.txtMaCB.SelectedValue = Nothing
        Me.txtMaCB.SelectedValue = Nothing
        Me.txtMaCB.Size = New System.Drawing.Size(192, 22)
        Me.txtMaCB.TabIndex = 6
        '
        'cboDonVi
        '
        Me.cboDonVi.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboDonVi.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboDonVi.AutoFilterStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.None
        Me.cboDonVi.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.None
        Me.cboDonVi.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboDonVi.ColumnCount = 1
        Me.cboDonVi.DataSource = Nothing
        Me.cboDonVi.DisplayMember = Nothing
        Me.cboDonVi.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboDonVi.DropDownBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cboDonVi.DropDownForeColor = System.Drawing.Color.Black
        Me.cboDonVi.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDonVi.FormattingEnabled = False
        Me.cboDonVi.IntegralHeight = False
        Me.cboDonVi.IsRequired = False
        Me.cboDonVi.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.BindingSource
        Me.cboDonVi.Location = New System.Drawing.Point(9, 36)
        Me.cboDonVi.Locked = False
        Me.cboDonVi.ManualInput = True
        Me.cboDonVi.MaxDropDownItems = 30
        Me.cboDonVi.Name = "cboDonVi"
        Me.cboDonVi.SelectedValue = Nothing
        Me.cboDonVi.SelectedValue = Nothing
        Me.cboDonVi.Size = New System.Drawing.Size(204, 22)
        Me.cboDonVi.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Đơn vị"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'grdDetail
        '
        Me.grdDetail.AllowEditing = False
        Me.grdDetail.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdDetail.AutoGenerateColumns = False
        Me.grdDetail.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.grdDetail.ColumnAutoWidth = True
        Me.grdDetail.ColumnInfo = resources.GetString("grdDetail.ColumnInfo")
        Me.grdDetail.ContextMenuEnabled = False
        Me.grdDetail.CultureType = TELDARA.Controls.GridControl.enmCultureType.VietNam
        Me.grdDetail.DateFormat = ""
        Me.grdDetail.DefaultSort = ""
        Me.grdDetail.EnableFilter = True
        Me.grdDetail.FixedCols = 2
        Me.grdDetail.FormatNumber = ""
        Me.grdDetail.HeaderWordWrap = True
        Me.grdDetail.IsReadOnly = True
        Me.grdDetail.KeepSelection = False
        Me.grdDetail.Location = New System.Drawing.Point(4, 27)
        Me.grdDetail.Name = "grdDetail"
        Me.grdDetail.NumberFormat = ""
        Me.grdDetail.RowNumberVisible = True
        Me.grdDetail.Rows.Count = 13
        Me.grdDetail.Rows.DefaultSize = -1
        Me.grdDetail.SaveLayout = True
        Me.grdDetail.ScrollBarFooter = System.Windows.Forms.ScrollBars.None
        Me.grdDetail.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.grdDetail.ScrollBarsFixed = System.Windows.Forms.ScrollBars.None
        Me.grdDetail.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdDetail.Size = New System.Drawing.Size(532, 188)
        Me.grdDetail.StyleInfo = resources.GetString("grdDetail.StyleInfo")
        Me.grdDetail.TabIndex = 0
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdClose, Me.cmdFilter, Me.cmdChot, Me.cmdPrintThongBao, Me.cmdHelp, Me.cmdCustomized, Me.cmdOpen, Me.cmdExportTemplates, Me.cmdImport, Me.cmdExport, Me.lbPageIndex})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 300)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.ShowItemToolTips = False
        Me.ToolStrip1.Size = New System.Drawing.Size(544, 25)
        Me.ToolStrip1.TabIndex = 266
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'cmdClose
        '
        Me.cmdClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(53, 22)
        Me.cmdClose.Text = "Thoát"
        Me.cmdClose.ToolTipText = "Thoát"
        '
        'cmdFilter
        '
        Me.cmdFilter.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cmdFilter.Image = My.Resources.filter
        Me.cmdFilter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdFilter.Name = "cmdFilter"
        Me.cmdFilter.Size = New System.Drawing.Size(73, 22)
        Me.cmdFilter.Text = "Hiển thị"
        Me.cmdFilter.Visible = False
        '
        'cmdChot
        '
        Me.cmdChot.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cmdChot.Image = My.Resources.lock
        Me.cmdChot.ImageTransparentColor = System.Drawing.Color.Black
        Me.cmdChot.Name = "cmdChot"
        Me.cmdChot.Size = New System.Drawing.Size(71, 22)
        Me.cmdChot.Text = "Chốt"
        Me.cmdChot.Visible = False
        '
        'cmdPrintThongBao
        '
        Me.cmdPrintThongBao.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cmdPrintThongBao.Image = My.Resources.print
        Me.cmdPrintThongBao.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdPrintThongBao.Name = "cmdPrintThongBao"
        Me.cmdPrintThongBao.Size = New System.Drawing.Size(90, 22)
        Me.cmdPrintThongBao.Text = "TB kí HĐLĐ"
        '
        'cmdHelp
        '
        Me.cmdHelp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cmdHelp.Image = My.Resources.help
        Me.cmdHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(66, 22)
        Me.cmdHelp.Text = "Giúp"
        '
        'cmdCustomized
        '
        Me.cmdCustomized.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cmdCustomized.Image = My.Resources.customize
        Me.cmdCustomized.ImageTransparentColor = System.Drawing.Color.Black
        Me.cmdCustomized.Name = "cmdCustomized"
        Me.cmdCustomized.Size = New System.Drawing.Size(73, 22)
        Me.cmdCustomized.Text = "Tùy chỉnh"
        '
        'cmdOpen
        '
        Me.cmdOpen.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cmdOpen.Image = My.Resources.open
        Me.cmdOpen.ImageTransparentColor = System.Drawing.Color.Black
        Me.cmdOpen.Name = "cmdOpen"
        Me.cmdOpen.Size = New System.Drawing.Size(57, 22)
        Me.cmdOpen.Text = "Mở tệp"
        '
        'cmdExportTemplates
        '
        Me.cmdExportTemplates.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdExportTemplates.Image = My.Resources.template
        Me.cmdExportTemplates.ImageTransparentColor = System.Drawing.Color.Black
        Me.cmdExportTemplates.Name = "cmdExportTemplates"
        Me.cmdExportTemplates.Size = New System.Drawing.Size(23, 22)
        Me.cmdExportTemplates.Text = "Xuất mẫu"
        '
        'cmdImport
        '
        Me.cmdImport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdImport.Image = My.Resources.import
        Me.cmdImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Size = New System.Drawing.Size(23, 22)
        Me.cmdImport.Text = "Nhập thay"
        '
        'cmdExport
        '
        Me.cmdExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdExport.Image = My.Resources.excel
        Me.cmdExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(23, 22)
        Me.cmdExport.Text = "Xuất excel"
        '
        'lbPageIndex
        '
        Me.lbPageIndex.Name = "lbPageIndex"
        Me.lbPageIndex.Size = New System.Drawing.Size(13, 22)
        Me.lbPageIndex.Text = "0/0"
        '
        'HeSoLuongForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(544, 325)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.grdDetail)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "HeSoLuongForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lịch sử quá trình công tác"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.txtFilter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
        NoiDieuKhien()
    End Sub
End Class
