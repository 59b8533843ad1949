Partial Public Class BangChamCongForm
    Inherits TELDARA.CoreLib.FormBase16

    Private components As System.ComponentModel.Container

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("", New System.Windows.Forms.TreeNode() {TreeNode1})
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("", New System.Windows.Forms.TreeNode() {TreeNode3})
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("", New System.Windows.Forms.TreeNode() {TreeNode5})
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BangChamCongForm))
        Me.grpLeftSidebar = New System.Windows.Forms.GroupBox()
        Me.tvMain = New TELDARA.Controls.TreeViewControl()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.sbTypeName = New TELDARA.Controls.BitsComboBox()
        Me.grpMain = New System.Windows.Forms.GroupBox()
        Me.gridView = New TELDARA.Controls.GridControl()
        Me.gridView2 = New TELDARA.Controls.GridControl()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.lblCongThucTinh = New System.Windows.Forms.Label()
        Me.grpHeader = New System.Windows.Forms.GroupBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.rdoToan_Bo_Nhan_Vien = New System.Windows.Forms.RadioButton()
        Me.rdoTheo_Bo_Phan = New System.Windows.Forms.RadioButton()
        Me.rdoTat_Ca_Bo_Phan = New System.Windows.Forms.RadioButton()
        Me.dtNgayChamCong = New C1.Win.C1Input.C1DateEdit()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.btnMoi = New System.Windows.Forms.ToolStripButton()
        Me.btnComplete = New System.Windows.Forms.ToolStripButton()
        Me.btnLoad = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnUndo = New System.Windows.Forms.ToolStripButton()
        Me.btnReport = New System.Windows.Forms.ToolStripButton()
        Me.tsThietLapTuDong = New System.Windows.Forms.ToolStripButton()
        Me.btnThemThanhVien = New System.Windows.Forms.ToolStripButton()
        Me.picPhoto = New System.Windows.Forms.PictureBox()
        Me.grpLeftSidebar.SuspendLayout()
        Me.grpMain.SuspendLayout()
        CType(Me.gridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.grpHeader.SuspendLayout()
        CType(Me.dtNgayChamCong, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPhoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpLeftSidebar
        '
        Me.grpLeftSidebar.Controls.Add(Me.tvMain)
        Me.grpLeftSidebar.Controls.Add(Me.sbTypeName)
        Me.grpLeftSidebar.Dock = System.Windows.Forms.DockStyle.Left
        Me.grpLeftSidebar.Location = New System.Drawing.Point(0, 127)
        Me.grpLeftSidebar.Name = "grpLeftSidebar"
        Me.grpLeftSidebar.Size = New System.Drawing.Size(223, 535)
        Me.grpLeftSidebar.TabIndex = 0
        Me.grpLeftSidebar.TabStop = False
        Me.grpLeftSidebar.Text = ""
        '
        'tvMain
        '
        Me.tvMain.BackColor = System.Drawing.SystemColors.Window
        Me.tvMain.FieldKey = ""
        Me.tvMain.FieldParent = ""
        Me.tvMain.FieldText = ""
        Me.tvMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvMain.HideSelection = False
        Me.tvMain.FieldImage = ""
        Me.tvMain.ImageIndex = 0
        Me.tvMain.ImageIndexLeaf = 0
        Me.tvMain.ImageIndexRoot = 0
        Me.tvMain.ImageKey = ""
        Me.tvMain.ImageList = Me.ImageList1
        Me.tvMain.LoadOnDemand = False
        Me.tvMain.Location = New System.Drawing.Point(3, 47)
        Me.tvMain.Name = "tvMain"
        TreeNode1.ImageKey = ""
        TreeNode1.Name = ""
        TreeNode2.ImageKey = ""
        TreeNode2.Name = ""
        TreeNode3.ImageKey = ""
        TreeNode3.Name = ""
        TreeNode4.ImageKey = ""
        TreeNode4.Name = ""
        TreeNode5.ImageKey = ""
        TreeNode5.Name = ""
        TreeNode6.ImageKey = ""
        TreeNode6.Name = ""
        Me.tvMain.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode2, TreeNode4, TreeNode6})
        Me.tvMain.PathSeparator = ""
        Me.tvMain.RootText = ""
        Me.tvMain.SelectedImageIndex = 1
        Me.tvMain.SelectedNode = Nothing
        Me.tvMain.SelectedValue = Nothing
        Me.tvMain.SourceTable = Nothing
        Me.tvMain.Size = New System.Drawing.Size(217, 485)
        Me.tvMain.SortField = ""
        Me.tvMain.Sorted = True
        Me.tvMain.TabIndex = 1
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'sbTypeName
        '
        Me.sbTypeName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.sbTypeName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.sbTypeName.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Suggest
        Me.sbTypeName.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.None
        Me.sbTypeName.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.sbTypeName.ColumnCount = 1
        Me.sbTypeName.DataSource = Nothing
        Me.sbTypeName.DefaultValue = Nothing
        Me.sbTypeName.Dock = System.Windows.Forms.DockStyle.Top
        Me.sbTypeName.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.sbTypeName.DropDownBackColor = System.Drawing.Color.FromArgb(CType(CType(136, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.sbTypeName.DropDownBorderColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.sbTypeName.DropDownForeColor = System.Drawing.Color.Black
        Me.sbTypeName.HighlightBackColor = System.Drawing.SystemColors.Highlight
        Me.sbTypeName.ShowColumnHeader = False
        Me.sbTypeName.ShowGridLines = False
        Me.sbTypeName.HighlightForeColor = System.Drawing.SystemColors.HighlightText
        Me.sbTypeName.IntegralHeight = False
        Me.sbTypeName.MultiSelect = False
        Me.sbTypeName.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.Table
        Me.sbTypeName.Location = New System.Drawing.Point(3, 21)
        Me.sbTypeName.ReadOnly = False
        Me.sbTypeName.Sorted = True
        Me.sbTypeName.ItemHeight = 30
        Me.sbTypeName.Name = "sbTypeName"
        Me.sbTypeName.ForeColor = System.Drawing.Color.Black
        Me.sbTypeName.SelectedValue = Nothing
        Me.sbTypeName.SelectedItem = Nothing
        Me.sbTypeName.Size = New System.Drawing.Size(217, 26)
        Me.sbTypeName.TabIndex = 3
        Me.sbTypeName.FieldValue = "TreeNodeKey"
        '
        'grpMain
        '
        Me.grpMain.Controls.Add(Me.gridView)
        Me.grpMain.Controls.Add(Me.gridView2)
        Me.grpMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpMain.Location = New System.Drawing.Point(223, 127)
        Me.grpMain.Name = "grpMain"
        Me.grpMain.Size = New System.Drawing.Size(1049, 535)
        Me.grpMain.TabIndex = 0
        Me.grpMain.TabStop = False
        Me.grpMain.Text = ""
        '
        'gridView
        '
        Me.gridView.AllowEditing = False
        Me.gridView.AllowFreezing = C1.Win.C1FlexGrid.AllowFreezingEnum.[Both]
        Me.gridView.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.MultiColumn
        Me.gridView.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromCursor
        Me.gridView.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.gridView.ColFooterVisible = False
        Me.gridView.ColumnInfo = resources.GetString("gridView.ColumnInfo")
        Me.gridView.ColumnContextMenuEnabled = False
        Me.gridView.CultureType = TELDARA.Controls.GridControl.enmCultureType.Vietnamese
        Me.gridView.DateFormat = ""
        Me.gridView.DefaultRow = ""
        Me.gridView.DeleteConfirm = True
        Me.gridView.DigitsAfterDecimal = 2
        Me.gridView.DisplayFormat = ""
        Me.gridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridView.DrawGridLines = True
        Me.gridView.FilterExpression = ""
        Me.gridView.HighLightCurrentRow = False
        Me.gridView.Location = New System.Drawing.Point(3, 21)
        Me.gridView.Name = "gridView"
        Me.gridView.PrimaryKey = ""
        Me.gridView.RowHeaderVisible = True
        Me.gridView.Rows.Count = 1
        Me.gridView.Rows.DefaultSize = 19
        Me.gridView.SaveLayout = True
        Me.gridView.ScrollBarFooter = System.Windows.Forms.ScrollBars.None
        Me.gridView.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.gridView.ScrollBarsTotalRow = System.Windows.Forms.ScrollBars.None
        Me.gridView.ShowTotalRow = True
        Me.gridView.Size = New System.Drawing.Size(1043, 469)
        Me.gridView.StyleInfo = resources.GetString("gridView.StyleInfo")
        Me.gridView.TabIndex = 1
        '
        'gridView2
        '
        Me.gridView2.AllowEditing = False
        Me.gridView2.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.gridView2.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromCursor
        Me.gridView2.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.gridView2.ColFooterVisible = False
        Me.gridView2.ColumnInfo = resources.GetString("gridView2.ColumnInfo")
        Me.gridView2.ColumnContextMenuEnabled = False
        Me.gridView2.CultureType = TELDARA.Controls.GridControl.enmCultureType.Vietnamese
        Me.gridView2.DateFormat = ""
        Me.gridView2.DefaultRow = ""
        Me.gridView2.DeleteConfirm = True
        Me.gridView2.DigitsAfterDecimal = 2
        Me.gridView2.DisplayFormat = ""
        Me.gridView2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gridView2.DrawGridLines = True
        Me.gridView2.ExtendLastCol = True
        Me.gridView2.FilterExpression = ""
        Me.gridView2.HighLightCurrentRow = False
        Me.gridView2.Location = New System.Drawing.Point(3, 490)
        Me.gridView2.Name = "gridView2"
        Me.gridView2.PrimaryKey = ""
        Me.gridView2.RowHeaderVisible = True
        Me.gridView2.Rows.Count = 4
        Me.gridView2.Rows.DefaultSize = 19
        Me.gridView2.SaveLayout = True
        Me.gridView2.ScrollBarFooter = System.Windows.Forms.ScrollBars.None
        Me.gridView2.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.gridView2.ScrollBarsTotalRow = System.Windows.Forms.ScrollBars.None
        Me.gridView2.ShowTotalRow = True
        Me.gridView2.Size = New System.Drawing.Size(1043, 42)
        Me.gridView2.StyleInfo = resources.GetString("gridView2.StyleInfo")
        Me.gridView2.TabIndex = 3
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnMoi, Me.btnComplete, Me.btnLoad, Me.ToolStripButton2, Me.btnSave, Me.btnUndo, Me.btnReport, Me.ToolStripLabel1, Me.tsThietLapTuDong, Me.btnThemThanhVien})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 662)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.ShowItemToolTips = False
        Me.ToolStrip1.Size = New System.Drawing.Size(1272, 25)
        Me.ToolStrip1.TabIndex = 5
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(76, 22)
        Me.ToolStripLabel1.Tag = "Ngày chấm công"
        Me.ToolStripLabel1.Text = "Ngày chấm công"
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(381, 37)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(308, 24)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = ""
        '
        'grpHeader
        '
        Me.grpHeader.Controls.Add(Me.lblCongThucTinh)
        Me.grpHeader.Controls.Add(Me.rdoTheo_Bo_Phan)
        Me.grpHeader.Controls.Add(Me.rdoTat_Ca_Bo_Phan)
        Me.grpHeader.Controls.Add(Me.rdoToan_Bo_Nhan_Vien)
        Me.grpHeader.Controls.Add(Me.dtNgayChamCong)
        Me.grpHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpHeader.Location = New System.Drawing.Point(0, 75)
        Me.grpHeader.Name = "grpHeader"
        Me.grpHeader.Size = New System.Drawing.Size(1272, 52)
        Me.grpHeader.TabIndex = 7
        Me.grpHeader.TabStop = False
        '
        'lblCongThucTinh
        '
        Me.lblCongThucTinh.AutoSize = True
        Me.lblCongThucTinh.Location = New System.Drawing.Point(410, 23)
        Me.lblCongThucTinh.Name = "lblCongThucTinh"
        Me.lblCongThucTinh.Size = New System.Drawing.Size(150, 17)
        Me.lblCongThucTinh.TabIndex = 4
        Me.lblCongThucTinh.Text = "Công thức tính"
        Me.lblCongThucTinh.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rdoTheo_Bo_Phan
        '
        Me.rdoTheo_Bo_Phan.AutoSize = True
        Me.rdoTheo_Bo_Phan.Checked = True
        Me.rdoTheo_Bo_Phan.Location = New System.Drawing.Point(285, 20)
        Me.rdoTheo_Bo_Phan.Name = "rdoTheo_Bo_Phan"
        Me.rdoTheo_Bo_Phan.Size = New System.Drawing.Size(54, 21)
        Me.rdoTheo_Bo_Phan.TabIndex = 3
        Me.rdoTheo_Bo_Phan.TabStop = True
        Me.rdoTheo_Bo_Phan.Text = ""
        Me.rdoTheo_Bo_Phan.UseVisualStyleBackColor = True
        '
        'rdoTat_Ca_Bo_Phan
        '
        Me.rdoTat_Ca_Bo_Phan.AutoSize = True
        Me.rdoTat_Ca_Bo_Phan.Location = New System.Drawing.Point(344, 20)
        Me.rdoTat_Ca_Bo_Phan.Name = "rdoTat_Ca_Bo_Phan"
        Me.rdoTat_Ca_Bo_Phan.Size = New System.Drawing.Size(62, 21)
        Me.rdoTat_Ca_Bo_Phan.TabIndex = 2
        Me.rdoTat_Ca_Bo_Phan.Text = ""
        Me.rdoTat_Ca_Bo_Phan.UseVisualStyleBackColor = True
        '
        'rdoToan_Bo_Nhan_Vien
        '
        Me.rdoToan_Bo_Nhan_Vien.AutoSize = True
        Me.rdoToan_Bo_Nhan_Vien.Location = New System.Drawing.Point(226, 20)
        Me.rdoToan_Bo_Nhan_Vien.Name = "rdoToan_Bo_Nhan_Vien"
        Me.rdoToan_Bo_Nhan_Vien.Size = New System.Drawing.Size(57, 21)
        Me.rdoToan_Bo_Nhan_Vien.TabIndex = 1
        Me.rdoToan_Bo_Nhan_Vien.Text = ""
        Me.rdoToan_Bo_Nhan_Vien.UseVisualStyleBackColor = True
        '
        'dtNgayChamCong
        '
        Me.dtNgayChamCong.AutoSize = False
        Me.dtNgayChamCong.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.dtNgayChamCong.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtNgayChamCong.ImageTransparentColor = System.Drawing.Color.Empty
        Me.dtNgayChamCong.Location = New System.Drawing.Point(6, 18)
        Me.dtNgayChamCong.Name = "dtNgayChamCong"
        Me.dtNgayChamCong.Size = New System.Drawing.Size(214, 23)
        Me.dtNgayChamCong.TabIndex = 0
        Me.dtNgayChamCong.Tag = Nothing
        Me.dtNgayChamCong.VisibleButtons = CType(2, C1.Win.C1Input.DropDownControlButtonFlags)
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(223, 127)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 535)
        Me.Splitter1.TabIndex = 8
        Me.Splitter1.TabStop = False
        '
        'btnMoi
        '
        Me.btnMoi.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnMoi.Image = CType(resources.GetObject("btnMoi.Image"), System.Drawing.Image)
        Me.btnMoi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMoi.Name = "btnMoi"
        Me.btnMoi.Size = New System.Drawing.Size(53, 22)
        Me.btnMoi.Text = "Thêm"
        Me.btnMoi.ToolTipText = "Thêm"
        '
        'btnComplete
        '
        Me.btnComplete.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnComplete.Image = CType(resources.GetObject("btnComplete.Image"), System.Drawing.Image)
        Me.btnComplete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnComplete.Name = "btnComplete"
        Me.btnComplete.Size = New System.Drawing.Size(73, 22)
        Me.btnComplete.Text = "Hoàn tất"
        Me.btnComplete.Visible = False
        '
        'btnLoad
        '
        Me.btnLoad.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnLoad.Image = My.Resources.Resources.Load
        Me.btnLoad.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(90, 22)
        Me.btnLoad.Text = "Nạp"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(71, 22)
        Me.ToolStripButton2.Text = "Quản lý"
        Me.ToolStripButton2.Visible = False
        '
        'btnUndo
        '
        Me.btnUndo.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnUndo.Image = CType(resources.GetObject("btnUndo.Image"), System.Drawing.Image)
        Me.btnUndo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(66, 22)
        Me.btnUndo.Text = "Hủy bỏ"
        '
        'btnThemThanhVien
        '
        Me.btnThemThanhVien.Image = CType(resources.GetObject("btnThemThanhVien.Image"), System.Drawing.Image)
        Me.btnThemThanhVien.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnThemThanhVien.Name = "btnThemThanhVien"
        Me.btnThemThanhVien.Size = New System.Drawing.Size(109, 22)
        Me.btnThemThanhVien.Tag = ""
        Me.btnThemThanhVien.Text = "Thêm thành viên"
        '
        'btnReport
        '
        Me.btnReport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnReport.Image = CType(resources.GetObject("btnReport.Image"), System.Drawing.Image)
        Me.btnReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnReport.Name = "btnReport"
        Me.btnReport.Size = New System.Drawing.Size(23, 22)
        Me.btnReport.Text = "Báo cáo"
        '
        'tsThietLapTuDong
        '
        Me.tsThietLapTuDong.CheckOnClick = True
        Me.tsThietLapTuDong.Image = My.Resources.Resources.Auto
        Me.tsThietLapTuDong.ImageTransparentColor = System.Drawing.Color.Black
        Me.tsThietLapTuDong.Name = "tsThietLapTuDong"
        Me.tsThietLapTuDong.Size = New System.Drawing.Size(63, 22)
        Me.tsThietLapTuDong.Text = "Tự động"
        '
        'btnSave
        '
        Me.btnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSave.Image = My.Resources.Resources.Save
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(59, 22)
        Me.btnSave.Text = "Lưu"
        Me.btnSave.Visible = False
        '
        'picPhoto
        '
        Me.picPhoto.BackColor = System.Drawing.Color.White
        Me.picPhoto.Dock = System.Windows.Forms.DockStyle.Top
        Me.picPhoto.Image = CType(resources.GetObject("picPhoto.Image"), System.Drawing.Image)
        Me.picPhoto.Location = New System.Drawing.Point(0, 0)
        Me.picPhoto.Name = "picPhoto"
        Me.picPhoto.Size = New System.Drawing.Size(1272, 75)
        Me.picPhoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPhoto.TabIndex = 2
        Me.picPhoto.TabStop = False
        '
        'BangChamCongForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1272, 687)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.grpMain)
        Me.Controls.Add(Me.grpLeftSidebar)
        Me.Controls.Add(Me.grpHeader)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.picPhoto)
        Me.Name = "BangChamCongForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.grpLeftSidebar.ResumeLayout(False)
        Me.grpMain.ResumeLayout(False)
        CType(Me.gridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.grpHeader.ResumeLayout(False)
        Me.grpHeader.PerformLayout()
        CType(Me.dtNgayChamCong, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPhoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grpLeftSidebar As System.Windows.Forms.GroupBox
    Friend WithEvents tvMain As TELDARA.Controls.TreeViewControl
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents sbTypeName As TELDARA.Controls.BitsComboBox
    Friend WithEvents grpMain As System.Windows.Forms.GroupBox
    Friend WithEvents gridView As TELDARA.Controls.GridControl
    Friend WithEvents gridView2 As TELDARA.Controls.GridControl
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lblCongThucTinh As System.Windows.Forms.Label
    Friend WithEvents grpHeader As System.Windows.Forms.GroupBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents rdoToan_Bo_Nhan_Vien As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTheo_Bo_Phan As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTat_Ca_Bo_Phan As System.Windows.Forms.RadioButton
    Friend WithEvents dtNgayChamCong As C1.Win.C1Input.C1DateEdit
    Friend WithEvents btnMoi As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnComplete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnLoad As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnUndo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnReport As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsThietLapTuDong As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnThemThanhVien As System.Windows.Forms.ToolStripButton
    Friend WithEvents picPhoto As System.Windows.Forms.PictureBox
End Class
