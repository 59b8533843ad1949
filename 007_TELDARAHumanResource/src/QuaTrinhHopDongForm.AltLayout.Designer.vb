Partial Class QuaTrinhHopDongForm
    Inherits CoreLib.FormBase16

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager
        components = New System.ComponentModel.Container
        resources = New System.ComponentModel.ComponentResourceManager(GetType(QuaTrinhHopDongForm))
        Me.gridDanhSach = New TELDARA.Controls.TreeViewControl
        Me.gridHopDong = New TELDARA.Controls.GridControl
        Me.gridQuaTrinh = New TELDARA.Controls.GridControl
        Me.lblHDong = New System.Windows.Forms.Label
        Me.lblDanhSach = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cbSelectHopDong = New TELDARA.Controls.BitsComboBox
        Me.procErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.toolStripBottom = New System.Windows.Forms.ToolStrip
        Me.mnuClose = New System.Windows.Forms.ToolStripButton
        Me.mnuAbout = New System.Windows.Forms.ToolStripButton
        Me.mnuRefresh = New System.Windows.Forms.ToolStripButton
        Me.mnuInLabels = New System.Windows.Forms.ToolStripButton
        Me.mnuKetChuyen = New System.Windows.Forms.ToolStripButton
        Me.mnuLapPhieuGhiTang = New System.Windows.Forms.ToolStripButton
        Me.mnuImportExcel = New System.Windows.Forms.ToolStripButton
        Me.mnuAddNew = New System.Windows.Forms.ToolStripButton
        Me.mnuSelectALL = New System.Windows.Forms.ToolStripButton
        Me.mnuDeSelectAll = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        CType(Me.gridHopDong, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridQuaTrinh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.procErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.toolStripBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'gridDanhSach
        '
        Me.gridDanhSach.BackColor = System.Drawing.Color.White
        Me.gridDanhSach.CaptionField = ""
        Me.gridDanhSach.CodeField = ""
        Me.gridDanhSach.DataMember = ""
        Me.gridDanhSach.Dock = System.Windows.Forms.DockStyle.Left
        Me.gridDanhSach.ForeColor = System.Drawing.Color.Black
        Me.gridDanhSach.IDField = ""
        Me.gridDanhSach.ImageIndex = 4
        Me.gridDanhSach.Indent = 7
        Me.gridDanhSach.InitialValue = ""
        Me.gridDanhSach.IsMultiSelect = False
        Me.gridDanhSach.ItemHeight = 18
        Me.gridDanhSach.Location = New System.Drawing.Point(0, 51)
        Me.gridDanhSach.Name = "gridDanhSach"
        Me.gridDanhSach.ParentField = ""
        Me.gridDanhSach.RootNode = Nothing
        Me.gridDanhSach.SelectedNode = Nothing
        Me.gridDanhSach.SelectedValue = Nothing
        Me.gridDanhSach.Size = New System.Drawing.Size(216, 576)
        Me.gridDanhSach.TableName = ""
        Me.gridDanhSach.TabIndex = 1
        '
        'gridHopDong
        '
        Me.gridHopDong.AllowEditing = False
        Me.gridHopDong.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.gridHopDong.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.gridHopDong.CanAddNewRow = True
        Me.gridHopDong.CheckColumn = Nothing
        Me.gridHopDong.ColumnInfo = resources.GetString("gridHopDong.ColumnInfo")
        Me.gridHopDong.ContextMenuEnabled = False
        Me.gridHopDong.CultureType = TELDARA.Controls.GridControl.enmCultureType.English
        Me.gridHopDong.DecimalSymbol = ""
        Me.gridHopDong.DigitGroupSymbol = ""
        Me.gridHopDong.DisplayCheckBox = True
        Me.gridHopDong.DisplayDecimals = 2
        Me.gridHopDong.DisplayDateFormat = ""
        Me.gridHopDong.Dock = System.Windows.Forms.DockStyle.Top
        Me.gridHopDong.ExtendLastCol = True
        Me.gridHopDong.HighlightRow = True
        Me.gridHopDong.IDColumn = ""
        Me.gridHopDong.IsReadOnly = False
        Me.gridHopDong.Location = New System.Drawing.Point(216, 51)
        Me.gridHopDong.Name = "gridHopDong"
        Me.gridHopDong.NumberFormat = ""
        Me.gridHopDong.RowNumbering = True
        Me.gridHopDong.Rows.Count = 2
        Me.gridHopDong.Rows.DefaultSize = -1
        Me.gridHopDong.SaveLayout = True
        Me.gridHopDong.ScrollBarDefault = System.Windows.Forms.ScrollBars.None
        Me.gridHopDong.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.gridHopDong.ScrollBarsReadOnly = System.Windows.Forms.ScrollBars.None
        Me.gridHopDong.ShowRowNumber = True
        Me.gridHopDong.Size = New System.Drawing.Size(579, 362)
        Me.gridHopDong.StyleInfo = resources.GetString("gridHopDong.StyleInfo")
        Me.gridHopDong.TabIndex = 2
        '
        'gridQuaTrinh
        '
        Me.gridQuaTrinh.AllowEditing = False
        Me.gridQuaTrinh.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.gridQuaTrinh.CanAddNewRow = True
        Me.gridQuaTrinh.CheckColumn = Nothing
        Me.gridQuaTrinh.ColumnInfo = resources.GetString("gridQuaTrinh.ColumnInfo")
        Me.gridQuaTrinh.ContextMenuEnabled = False
        Me.gridQuaTrinh.CultureType = TELDARA.Controls.GridControl.enmCultureType.English
        Me.gridQuaTrinh.DecimalSymbol = ""
        Me.gridQuaTrinh.DigitGroupSymbol = ""
        Me.gridQuaTrinh.DisplayCheckBox = True
        Me.gridQuaTrinh.DisplayDecimals = 2
        Me.gridQuaTrinh.DisplayDateFormat = ""
        Me.gridQuaTrinh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridQuaTrinh.ExtendLastCol = True
        Me.gridQuaTrinh.HighlightRow = True
        Me.gridQuaTrinh.IDColumn = ""
        Me.gridQuaTrinh.IsReadOnly = False
        Me.gridQuaTrinh.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.gridQuaTrinh.Location = New System.Drawing.Point(216, 428)
        Me.gridQuaTrinh.Name = "gridQuaTrinh"
        Me.gridQuaTrinh.NumberFormat = ""
        Me.gridQuaTrinh.RowNumbering = True
        Me.gridQuaTrinh.Rows.Count = 1
        Me.gridQuaTrinh.Rows.DefaultSize = 24
        Me.gridQuaTrinh.SaveLayout = True
        Me.gridQuaTrinh.ScrollBarDefault = System.Windows.Forms.ScrollBars.None
        Me.gridQuaTrinh.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.gridQuaTrinh.ScrollBarsReadOnly = System.Windows.Forms.ScrollBars.None
        Me.gridQuaTrinh.Size = New System.Drawing.Size(579, 199)
        Me.gridQuaTrinh.TabIndex = 3
        '
        'lblHDong
        '
        Me.lblHDong.AutoSize = True
        Me.lblHDong.BackColor = System.Drawing.Color.Transparent
        Me.lblHDong.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblHDong.Location = New System.Drawing.Point(216, 413)
        Me.lblHDong.Name = "lblHDong"
        Me.lblHDong.Size = New System.Drawing.Size(244, 15)
        Me.lblHDong.TabIndex = 229
        Me.lblHDong.Text = "Hợp đồng"
        '
        'lblDanhSach
        '
        Me.lblDanhSach.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDanhSach.Location = New System.Drawing.Point(0, 0)
        Me.lblDanhSach.Name = "lblDanhSach"
        Me.lblDanhSach.Size = New System.Drawing.Size(795, 51)
        Me.lblDanhSach.TabIndex = 231
        Me.lblDanhSach.Text = "Danh sách"
        Me.lblDanhSach.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(504, 427)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(252, 26)
        Me.Label1.TabIndex = 241
        '
        'cbSelectHopDong
        '
        Me.cbSelectHopDong.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cbSelectHopDong.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbSelectHopDong.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.CheckEntry
        Me.cbSelectHopDong.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.FixedSingle
        Me.cbSelectHopDong.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cbSelectHopDong.ColumnCount = 1
        Me.cbSelectHopDong.DataSource = Nothing
        Me.cbSelectHopDong.DisplayMember = Nothing
        Me.cbSelectHopDong.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbSelectHopDong.GridLineColor = System.Drawing.Color.FromArgb(CType(CType(136, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.cbSelectHopDong.HighlightBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cbSelectHopDong.HighlightForeColor = System.Drawing.Color.Black
        Me.cbSelectHopDong.ItemBackColor = System.Drawing.Color.White
        Me.cbSelectHopDong.LimitToList = False
        Me.cbSelectHopDong.MultiSelect = False
        Me.cbSelectHopDong.ItemForeColor = System.Drawing.SystemColors.WindowText
        Me.cbSelectHopDong.ReadOnlyMode = False
        Me.cbSelectHopDong.ShowHeader = False
        Me.cbSelectHopDong.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        Me.cbSelectHopDong.Location = New System.Drawing.Point(-2, 0)
        Me.cbSelectHopDong.LockSelection = False
        Me.cbSelectHopDong.MatchEntry = True
        Me.cbSelectHopDong.MaxComboItems = 30
        Me.cbSelectHopDong.Name = "cbSelectHopDong"
        Me.cbSelectHopDong.OddRowColor = System.Drawing.Color.Black
        Me.cbSelectHopDong.SelectedItemValue = Nothing
        Me.cbSelectHopDong.SelectedText2 = Nothing
        Me.cbSelectHopDong.Size = New System.Drawing.Size(218, 26)
        Me.cbSelectHopDong.TabIndex = 243
        Me.cbSelectHopDong.ValidateItem = False
        '
        'procErrorProvider
        '
        Me.procErrorProvider.ContainerControl = Me
        '
        'toolStripBottom
        '
        Me.toolStripBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.toolStripBottom.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStripBottom.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuClose, Me.mnuAbout, Me.mnuRefresh, Me.mnuInLabels, Me.mnuKetChuyen, Me.mnuLapPhieuGhiTang, Me.mnuImportExcel, Me.mnuAddNew, Me.mnuSelectALL, Me.mnuDeSelectAll, Me.ToolStripLabel1})
        Me.toolStripBottom.Location = New System.Drawing.Point(0, 627)
        Me.toolStripBottom.Name = "toolStripBottom"
        Me.toolStripBottom.ShowItemToolTips = False
        Me.toolStripBottom.Size = New System.Drawing.Size(795, 25)
        Me.toolStripBottom.TabIndex = 245
        Me.toolStripBottom.Text = "ToolStrip2"
        '
        'mnuClose
        '
        Me.mnuClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.mnuClose.Image = CType(resources.GetObject("mnuClose.Image"), System.Drawing.Image)
        Me.mnuClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.Size = New System.Drawing.Size(53, 22)
        Me.mnuClose.Text = "Kết thúc"
        Me.mnuClose.ToolTipText = "Kết thúc"
        '
        'mnuAbout
        '
        Me.mnuAbout.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.mnuAbout.Image = Global.TELDARA.HumanResource.My.Resources.Resources._default
        Me.mnuAbout.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Size = New System.Drawing.Size(73, 22)
        Me.mnuAbout.Text = "Giới thiệu"
        Me.mnuAbout.Visible = False
        '
        'mnuRefresh
        '
        Me.mnuRefresh.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.mnuRefresh.Image = Global.TELDARA.HumanResource.My.Resources.Resources.refresh
        Me.mnuRefresh.ImageTransparentColor = System.Drawing.Color.Black
        Me.mnuRefresh.Name = "mnuRefresh"
        Me.mnuRefresh.Size = New System.Drawing.Size(71, 22)
        Me.mnuRefresh.Text = "ToolStripButton6"
        Me.mnuRefresh.Visible = False
        '
        'mnuInLabels
        '
        Me.mnuInLabels.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.mnuInLabels.Image = Global.TELDARA.HumanResource.My.Resources.Resources.Void
        Me.mnuInLabels.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuInLabels.Name = "mnuInLabels"
        Me.mnuInLabels.Size = New System.Drawing.Size(90, 22)
        Me.mnuInLabels.Text = "Quá trình"
        '
        'mnuKetChuyen
        '
        Me.mnuKetChuyen.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.mnuKetChuyen.Image = Global.TELDARA.HumanResource.My.Resources.Resources.Void
        Me.mnuKetChuyen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuKetChuyen.Name = "mnuKetChuyen"
        Me.mnuKetChuyen.Size = New System.Drawing.Size(66, 22)
        Me.mnuKetChuyen.Text = "Kết chuyển"
        '
        'mnuLapPhieuGhiTang
        '
        Me.mnuLapPhieuGhiTang.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.mnuLapPhieuGhiTang.Image = Global.TELDARA.HumanResource.My.Resources.Resources.Void
        Me.mnuLapPhieuGhiTang.ImageTransparentColor = System.Drawing.Color.Black
        Me.mnuLapPhieuGhiTang.Name = "mnuLapPhieuGhiTang"
        Me.mnuLapPhieuGhiTang.Size = New System.Drawing.Size(73, 22)
        Me.mnuLapPhieuGhiTang.Text = "Lập HĐ"
        Me.mnuLapPhieuGhiTang.Visible = False
        '
        'mnuImportExcel
        '
        Me.mnuImportExcel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.mnuImportExcel.Image = Global.TELDARA.HumanResource.My.Resources.Resources.Excel
        Me.mnuImportExcel.ImageTransparentColor = System.Drawing.Color.Black
        Me.mnuImportExcel.Name = "mnuImportExcel"
        Me.mnuImportExcel.Size = New System.Drawing.Size(57, 22)
        Me.mnuImportExcel.Text = "Nhập excel"
        '
        'mnuAddNew
        '
        Me.mnuAddNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.mnuAddNew.Image = Global.TELDARA.HumanResource.My.Resources.Resources.insert
        Me.mnuAddNew.ImageTransparentColor = System.Drawing.Color.Black
        Me.mnuAddNew.Name = "mnuAddNew"
        Me.mnuAddNew.Size = New System.Drawing.Size(23, 22)
        Me.mnuAddNew.Text = "ToolStripButton1"
        '
        'mnuSelectALL
        '
        Me.mnuSelectALL.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.mnuSelectALL.Image = Global.TELDARA.HumanResource.My.Resources.Resources.selectAll
        Me.mnuSelectALL.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuSelectALL.Name = "mnuSelectALL"
        Me.mnuSelectALL.Size = New System.Drawing.Size(23, 22)
        Me.mnuSelectALL.Text = "Chọn tất cả"
        '
        'mnuDeSelectAll
        '
        Me.mnuDeSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.mnuDeSelectAll.Image = Global.TELDARA.HumanResource.My.Resources.Resources.deSelectAll
        Me.mnuDeSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuDeSelectAll.Name = "mnuDeSelectAll"
        Me.mnuDeSelectAll.Size = New System.Drawing.Size(23, 22)
        Me.mnuDeSelectAll.Text = "Bỏ chọn"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(13, 22)
        Me.ToolStripLabel1.Text = "|"
        '
        'QuaTrinhHopDongForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.ClientSize = New System.Drawing.Size(795, 652)
        Me.Controls.Add(Me.gridQuaTrinh)
        Me.Controls.Add(Me.lblHDong)
        Me.Controls.Add(Me.gridHopDong)
        Me.Controls.Add(Me.cbSelectHopDong)
        Me.Controls.Add(Me.gridDanhSach)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblDanhSach)
        Me.Controls.Add(Me.toolStripBottom)
        Me.Name = "QuaTrinhHopDongForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Danh mục Hợp đồng"
        CType(Me.gridHopDong, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridQuaTrinh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.procErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.toolStripBottom.ResumeLayout(False)
        Me.toolStripBottom.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
