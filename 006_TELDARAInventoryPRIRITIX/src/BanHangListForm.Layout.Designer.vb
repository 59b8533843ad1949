Partial Public Class BanHangListForm
    Inherits TELDARA.CoreLib.FormBase16

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BanHangListForm))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me._components)
        Me.chkChiTietKho = New System.Windows.Forms.CheckBox()
        Me.chkTienNT = New System.Windows.Forms.CheckBox()
        Me.chkSubTotal = New System.Windows.Forms.CheckBox()
        Me.lblLocked = New System.Windows.Forms.Label()
        Me.lblUnLocked = New System.Windows.Forms.Label()
        Me.C1ddMAKHO = New C1.Win.C1Input.C1DropDownControl()
        Me.lblMAKHO = New System.Windows.Forms.Label()
        Me.txtTENKHO = New C1.Win.C1Input.C1TextBox()
        Me.chkChiTiet = New System.Windows.Forms.CheckBox()
        Me.chkLocNhanh = New System.Windows.Forms.CheckBox()
        Me.c1dDenNgay = New C1.Win.C1Input.C1DateEdit()
        Me.lblDenNgay = New System.Windows.Forms.Label()
        Me.lblTuNgay = New System.Windows.Forms.Label()
        Me.c1dTuNgay = New C1.Win.C1Input.C1DateEdit()
        Me.grdPSCT = New TELDARA.Controls.GridControl()
        Me.grdPSTH = New TELDARA.Controls.GridControl()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnOption = New System.Windows.Forms.ToolStripButton()
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.btnImport = New System.Windows.Forms.ToolStripButton()
        Me.lblRecordCount = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.btnCancelProcess = New System.Windows.Forms.ToolStripButton()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.btnCancel = New System.Windows.Forms.ToolStripButton()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnEdit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnAdd = New System.Windows.Forms.ToolStripButton()
        Me.btnCopy = New System.Windows.Forms.ToolStripButton()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        CType(Me.C1ddMAKHO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTENKHO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1dDenNgay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1dTuNgay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPSCT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPSTH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject(GetIndexedResource(22256)), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, GetIndexedResource(22312))
        Me.ImageList1.Images.SetKeyName(1, GetIndexedResource(22336))
        Me.ImageList1.Images.SetKeyName(2, GetIndexedResource(22360))
        Me.ImageList1.Images.SetKeyName(3, GetIndexedResource(22388))
        Me.ImageList1.Images.SetKeyName(4, GetIndexedResource(22414))
        Me.ImageList1.Images.SetKeyName(5, GetIndexedResource(22440))
        Me.ImageList1.Images.SetKeyName(6, GetIndexedResource(22468))
        Me.ImageList1.Images.SetKeyName(7, GetIndexedResource(22492))
        Me.ImageList1.Images.SetKeyName(8, GetIndexedResource(22518))
        Me.ImageList1.Images.SetKeyName(9, GetIndexedResource(22546))
        Me.ImageList1.Images.SetKeyName(10, GetIndexedResource(22578))
        Me.ImageList1.Images.SetKeyName(11, GetIndexedResource(22602))
        '
        'chkChiTietKho
        '
        Me.chkChiTietKho.AutoSize = True
        Me.chkChiTietKho.BackColor = System.Drawing.Color.Transparent
        Me.chkChiTietKho.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkChiTietKho.Location = New System.Drawing.Point(429, 83)
        Me.chkChiTietKho.Name = GetIndexedResource(22634)
        Me.chkChiTietKho.Size = New System.Drawing.Size(42, 21)
        Me.chkChiTietKho.TabIndex = 34
        Me.chkChiTietKho.TabStop = False
        Me.chkChiTietKho.Text = GetIndexedResource(22664)
        Me.chkChiTietKho.UseVisualStyleBackColor = False
        Me.chkChiTietKho.Visible = False
        '
        'chkTienNT
        '
        Me.chkTienNT.AutoSize = True
        Me.chkTienNT.BackColor = System.Drawing.Color.Transparent
        Me.chkTienNT.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkTienNT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkTienNT.Location = New System.Drawing.Point(495, 3)
        Me.chkTienNT.Name = GetIndexedResource(22672)
        Me.chkTienNT.Size = New System.Drawing.Size(72, 22)
        Me.chkTienNT.TabIndex = 33
        Me.chkTienNT.Text = GetIndexedResource(22694)
        Me.chkTienNT.UseVisualStyleBackColor = False
        '
        'chkSubTotal
        '
        Me.chkSubTotal.AutoSize = True
        Me.chkSubTotal.BackColor = System.Drawing.Color.Transparent
        Me.chkSubTotal.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkSubTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkSubTotal.Location = New System.Drawing.Point(573, 3)
        Me.chkSubTotal.Name = GetIndexedResource(22712)
        Me.chkSubTotal.Size = New System.Drawing.Size(117, 22)
        Me.chkSubTotal.TabIndex = 32
        Me.chkSubTotal.Text = GetIndexedResource(22738)
        Me.chkSubTotal.UseVisualStyleBackColor = False
        '
        'lblLocked
        '
        Me.lblLocked.BackColor = System.Drawing.Color.Transparent
        Me.lblLocked.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLocked.Image = CType(resources.GetObject(GetIndexedResource(22770)), System.Drawing.Image)
        Me.lblLocked.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLocked.Location = New System.Drawing.Point(259, 85)
        Me.lblLocked.Name = GetIndexedResource(22804)
        Me.lblLocked.Size = New System.Drawing.Size(65, 16)
        Me.lblLocked.TabIndex = 28
        Me.lblLocked.Text = GetIndexedResource(22826)
        Me.lblLocked.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblLocked.Visible = False
        '
        'lblUnLocked
        '
        Me.lblUnLocked.BackColor = System.Drawing.Color.Transparent
        Me.lblUnLocked.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnLocked.Image = CType(resources.GetObject(GetIndexedResource(22844)), System.Drawing.Image)
        Me.lblUnLocked.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblUnLocked.Location = New System.Drawing.Point(324, 85)
        Me.lblUnLocked.Name = GetIndexedResource(22882)
        Me.lblUnLocked.Size = New System.Drawing.Size(80, 16)
        Me.lblUnLocked.TabIndex = 29
        Me.lblUnLocked.Text = GetIndexedResource(22908)
        Me.lblUnLocked.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblUnLocked.Visible = False
        '
        'C1ddMAKHO
        '
        Me.C1ddMAKHO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.C1ddMAKHO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1ddMAKHO.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.C1ddMAKHO.Location = New System.Drawing.Point(64, 31)
        Me.C1ddMAKHO.Name = GetIndexedResource(2684)
        Me.C1ddMAKHO.Size = New System.Drawing.Size(153, 22)
        Me.C1ddMAKHO.TabIndex = 7
        Me.C1ddMAKHO.Tag = Nothing
        Me.C1ddMAKHO.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.Modal
        '
        'lblMAKHO
        '
        Me.lblMAKHO.AutoSize = True
        Me.lblMAKHO.BackColor = System.Drawing.Color.Transparent
        Me.lblMAKHO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMAKHO.Location = New System.Drawing.Point(3, 28)
        Me.lblMAKHO.Name = GetIndexedResource(2646)
        Me.lblMAKHO.Size = New System.Drawing.Size(55, 28)
        Me.lblMAKHO.TabIndex = 6
        Me.lblMAKHO.Text = GetIndexedResource(2668)
        Me.lblMAKHO.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTENKHO
        '
        Me.txtTENKHO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtTENKHO, 6)
        Me.txtTENKHO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTENKHO.Location = New System.Drawing.Point(223, 31)
        Me.txtTENKHO.Name = GetIndexedResource(3282)
        Me.txtTENKHO.ReadOnly = True
        Me.txtTENKHO.Size = New System.Drawing.Size(789, 22)
        Me.txtTENKHO.TabIndex = 8
        Me.txtTENKHO.TabStop = False
        Me.txtTENKHO.Tag = Nothing
        '
        'chkChiTiet
        '
        Me.chkChiTiet.AutoSize = True
        Me.chkChiTiet.Checked = True
        Me.chkChiTiet.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkChiTiet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkChiTiet.Location = New System.Drawing.Point(856, 3)
        Me.chkChiTiet.Name = GetIndexedResource(22930)
        Me.chkChiTiet.Size = New System.Drawing.Size(156, 22)
        Me.chkChiTiet.TabIndex = 11
        Me.chkChiTiet.Text = GetIndexedResource(22954)
        Me.chkChiTiet.UseVisualStyleBackColor = True
        '
        'chkLocNhanh
        '
        Me.chkLocNhanh.AutoSize = True
        Me.chkLocNhanh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkLocNhanh.Location = New System.Drawing.Point(696, 3)
        Me.chkLocNhanh.Name = GetIndexedResource(22982)
        Me.chkLocNhanh.Size = New System.Drawing.Size(154, 22)
        Me.chkLocNhanh.TabIndex = 10
        Me.chkLocNhanh.Text = GetIndexedResource(23008)
        Me.chkLocNhanh.UseVisualStyleBackColor = True
        '
        'c1dDenNgay
        '
        Me.c1dDenNgay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        '
        '
        Me.c1dDenNgay.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dDenNgay.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dDenNgay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1dDenNgay.FormatType = C1.Win.C1Input.FormatTypeEnum.ShortDate
        Me.c1dDenNgay.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1dDenNgay.Location = New System.Drawing.Point(292, 3)
        Me.c1dDenNgay.Name = GetIndexedResource(23030)
        Me.c1dDenNgay.Size = New System.Drawing.Size(197, 22)
        Me.c1dDenNgay.TabIndex = 3
        Me.c1dDenNgay.Tag = Nothing
        Me.c1dDenNgay.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'lblDenNgay
        '
        Me.lblDenNgay.AutoSize = True
        Me.lblDenNgay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDenNgay.Location = New System.Drawing.Point(223, 0)
        Me.lblDenNgay.Name = GetIndexedResource(23056)
        Me.lblDenNgay.Size = New System.Drawing.Size(63, 28)
        Me.lblDenNgay.TabIndex = 2
        Me.lblDenNgay.Text = GetIndexedResource(23082)
        Me.lblDenNgay.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTuNgay
        '
        Me.lblTuNgay.AutoSize = True
        Me.lblTuNgay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTuNgay.Location = New System.Drawing.Point(3, 0)
        Me.lblTuNgay.Name = GetIndexedResource(23102)
        Me.lblTuNgay.Size = New System.Drawing.Size(55, 28)
        Me.lblTuNgay.TabIndex = 0
        Me.lblTuNgay.Text = GetIndexedResource(23126)
        Me.lblTuNgay.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'c1dTuNgay
        '
        Me.c1dTuNgay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        '
        '
        Me.c1dTuNgay.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dTuNgay.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dTuNgay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1dTuNgay.FormatType = C1.Win.C1Input.FormatTypeEnum.ShortDate
        Me.c1dTuNgay.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1dTuNgay.Location = New System.Drawing.Point(64, 3)
        Me.c1dTuNgay.Name = GetIndexedResource(23144)
        Me.c1dTuNgay.Size = New System.Drawing.Size(153, 22)
        Me.c1dTuNgay.TabIndex = 1
        Me.c1dTuNgay.Tag = Nothing
        Me.c1dTuNgay.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'grdPSCT
        '
        Me.grdPSCT.AllowEditing = False
        Me.grdPSCT.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdPSCT.BypassNonEdit = True
        Me.grdPSCT.CaptionTable = Nothing
        Me.grdPSCT.ColumnInfo = resources.GetString(GetIndexedResource(4622))
        Me.grdPSCT.CultureCustomize = False
        Me.grdPSCT.CultureType = TELDARA.Controls.GridControl.enmCultureType.Vietnamese
        Me.grdPSCT.CurrencyGroupSeparator = GetIndexedResource(4662)
        Me.grdPSCT.DateEditButtons = ""
        Me.grdPSCT.DateEditorEnabled = True
        Me.grdPSCT.DecimalDigits = 2
        Me.grdPSCT.DecimalSeparator = GetIndexedResource(4668)
        Me.grdPSCT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPSCT.ExportExcelHotKey = True
        Me.grdPSCT.IdCol = ""
        Me.grdPSCT.KeepLayout = False
        Me.grdPSCT.Location = New System.Drawing.Point(0, 0)
        Me.grdPSCT.Name = GetIndexedResource(4674)
        Me.grdPSCT.NameCol = ""
        Me.grdPSCT.RowHeaderNumber = True
        Me.grdPSCT.Rows.Count = 11
        Me.grdPSCT.Rows.DefaultSize = 24
        Me.grdPSCT.SaveLayout = True
        Me.grdPSCT.SaveScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdPSCT.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.grdPSCT.ScrollBarsEmpty = System.Windows.Forms.ScrollBars.None
        Me.grdPSCT.Size = New System.Drawing.Size(1015, 191)
        Me.grdPSCT.TabIndex = 6
        '
        'grdPSTH
        '
        Me.grdPSTH.AllowEditing = False
        Me.grdPSTH.AutoResize = True
        Me.grdPSTH.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.grdPSTH.BypassNonEdit = True
        Me.grdPSTH.CaptionTable = Nothing
        Me.grdPSTH.ColumnInfo = resources.GetString(GetIndexedResource(23168))
        Me.grdPSTH.CultureCustomize = False
        Me.grdPSTH.CultureType = TELDARA.Controls.GridControl.enmCultureType.Vietnamese
        Me.grdPSTH.CurrencyGroupSeparator = GetIndexedResource(4662)
        Me.grdPSTH.DateEditButtons = ""
        Me.grdPSTH.DateEditorEnabled = True
        Me.grdPSTH.DecimalDigits = 2
        Me.grdPSTH.DecimalSeparator = GetIndexedResource(4668)
        Me.grdPSTH.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPSTH.ExportExcelHotKey = True
        Me.grdPSTH.ExtendLastCol = True
        Me.grdPSTH.IdCol = ""
        Me.grdPSTH.KeepLayout = False
        Me.grdPSTH.Location = New System.Drawing.Point(0, 0)
        Me.grdPSTH.Name = GetIndexedResource(23208)
        Me.grdPSTH.NameCol = ""
        Me.grdPSTH.RowHeaderNumber = True
        Me.grdPSTH.Rows.DefaultSize = 24
        Me.grdPSTH.SaveLayout = True
        Me.grdPSTH.SaveScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdPSTH.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.grdPSTH.ScrollBarsEmpty = System.Windows.Forms.ScrollBars.None
        Me.grdPSTH.ShowCursor = True
        Me.grdPSTH.Size = New System.Drawing.Size(1015, 265)
        Me.grdPSTH.StyleInfo = resources.GetString(GetIndexedResource(23226))
        Me.grdPSTH.TabIndex = 0
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnOption, Me.btnRefresh, Me.btnHelp, Me.btnImport, Me.lblRecordCount, Me.ToolStripSeparator1, Me.btnPrint, Me.btnPrint2, Me.ToolStripProgressBar1, Me.btnCancelProcess, Me.btnClose, Me.btnCancel, Me.btnSave, Me.btnDelete, Me.btnEdit, Me.ToolStripSeparator2, Me.btnAdd, Me.btnCopy})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 516)
        Me.ToolStrip1.Name = GetIndexedResource(7530)
        Me.ToolStrip1.ShowItemToolTips = False
        Me.ToolStrip1.Size = New System.Drawing.Size(1015, 27)
        Me.ToolStrip1.TabIndex = 16
        Me.ToolStrip1.Text = GetIndexedResource(7530)
        '
        'btnOption
        '
        Me.btnOption.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnOption.Image = CType(resources.GetObject(GetIndexedResource(8148)), System.Drawing.Image)
        Me.btnOption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOption.Name = GetIndexedResource(8182)
        Me.btnOption.Size = New System.Drawing.Size(24, 24)
        Me.btnOption.Text = GetIndexedResource(23264)
        Me.btnOption.ToolTipText = GetIndexedResource(23294)
        '
        'btnRefresh
        '
        Me.btnRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRefresh.Image = CType(resources.GetObject(GetIndexedResource(23322)), System.Drawing.Image)
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRefresh.Name = GetIndexedResource(23358)
        Me.btnRefresh.Size = New System.Drawing.Size(24, 24)
        Me.btnRefresh.Text = GetIndexedResource(23382)
        '
        'btnHelp
        '
        Me.btnHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHelp.Image = CType(resources.GetObject(GetIndexedResource(8870)), System.Drawing.Image)
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.White
        Me.btnHelp.Name = GetIndexedResource(8900)
        Me.btnHelp.Size = New System.Drawing.Size(24, 24)
        Me.btnHelp.Text = GetIndexedResource(8918)
        Me.btnHelp.Visible = False
        '
        'btnImport
        '
        Me.btnImport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnImport.Image = CType(resources.GetObject(GetIndexedResource(23412)), System.Drawing.Image)
        Me.btnImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImport.Name = GetIndexedResource(23446)
        Me.btnImport.Size = New System.Drawing.Size(24, 24)
        Me.btnImport.Text = GetIndexedResource(23468)
        '
        'lblRecordCount
        '
        Me.lblRecordCount.Name = GetIndexedResource(23504)
        Me.lblRecordCount.Size = New System.Drawing.Size(57, 24)
        Me.lblRecordCount.Text = GetIndexedResource(23530)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = GetIndexedResource(8028)
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'btnPrint
        '
        Me.btnPrint.Image = CType(resources.GetObject(GetIndexedResource(8948)), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.White
        Me.btnPrint.Name = GetIndexedResource(8980)
        Me.btnPrint.Size = New System.Drawing.Size(61, 24)
        Me.btnPrint.Text = GetIndexedResource(9000)
        '
        'btnPrint2
        '
        Me.btnPrint2.Image = CType(resources.GetObject(GetIndexedResource(9016)), System.Drawing.Image)
        Me.btnPrint2.ImageTransparentColor = System.Drawing.Color.White
        Me.btnPrint2.Name = GetIndexedResource(9050)
        Me.btnPrint2.Size = New System.Drawing.Size(88, 24)
        Me.btnPrint2.Text = GetIndexedResource(9072)
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = GetIndexedResource(23554)
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(100, 24)
        Me.ToolStripProgressBar1.Visible = False
        '
        'btnCancelProcess
        '
        Me.btnCancelProcess.Image = My.Resources.Cancel
        Me.btnCancelProcess.ImageTransparentColor = System.Drawing.Color.White
        Me.btnCancelProcess.Name = GetIndexedResource(23600)
        Me.btnCancelProcess.Size = New System.Drawing.Size(84, 24)
        Me.btnCancelProcess.Tag = GetIndexedResource(8546)
        Me.btnCancelProcess.Text = GetIndexedResource(23636)
        Me.btnCancelProcess.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnClose.Image = CType(resources.GetObject(GetIndexedResource(7552)), System.Drawing.Image)
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClose.Name = GetIndexedResource(7584)
        Me.btnClose.Size = New System.Drawing.Size(57, 24)
        Me.btnClose.Text = GetIndexedResource(7604)
        Me.btnClose.ToolTipText = GetIndexedResource(7618)
        '
        'btnCancel
        '
        Me.btnCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnCancel.Image = CType(resources.GetObject(GetIndexedResource(7640)), System.Drawing.Image)
        Me.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel.Name = GetIndexedResource(7674)
        Me.btnCancel.Size = New System.Drawing.Size(77, 24)
        Me.btnCancel.Text = GetIndexedResource(7696)
        Me.btnCancel.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSave.Image = CType(resources.GetObject(GetIndexedResource(7718)), System.Drawing.Image)
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.White
        Me.btnSave.Name = GetIndexedResource(7748)
        Me.btnSave.Size = New System.Drawing.Size(75, 24)
        Me.btnSave.Text = GetIndexedResource(7766)
        Me.btnSave.Visible = False
        '
        'btnDelete
        '
        Me.btnDelete.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnDelete.Image = CType(resources.GetObject(GetIndexedResource(7788)), System.Drawing.Image)
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = GetIndexedResource(7822)
        Me.btnDelete.Size = New System.Drawing.Size(94, 24)
        Me.btnDelete.Text = GetIndexedResource(7844)
        '
        'btnEdit
        '
        Me.btnEdit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnEdit.Image = CType(resources.GetObject(GetIndexedResource(7874)), System.Drawing.Image)
        Me.btnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEdit.Name = GetIndexedResource(7904)
        Me.btnEdit.Size = New System.Drawing.Size(70, 24)
        Me.btnEdit.Text = GetIndexedResource(7922)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator2.Name = GetIndexedResource(8828)
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'btnAdd
        '
        Me.btnAdd.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnAdd.Image = CType(resources.GetObject(GetIndexedResource(7942)), System.Drawing.Image)
        Me.btnAdd.ImageTransparentColor = System.Drawing.Color.White
        Me.btnAdd.Name = GetIndexedResource(7970)
        Me.btnAdd.Size = New System.Drawing.Size(77, 24)
        Me.btnAdd.Text = GetIndexedResource(7986)
        '
        'btnCopy
        '
        Me.btnCopy.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnCopy.Image = CType(resources.GetObject(GetIndexedResource(8070)), System.Drawing.Image)
        Me.btnCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCopy.Name = GetIndexedResource(8100)
        Me.btnCopy.Size = New System.Drawing.Size(56, 24)
        Me.btnCopy.Text = GetIndexedResource(23658)
        Me.btnCopy.ToolTipText = GetIndexedResource(8118)
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 56)
        Me.SplitContainer1.Name = GetIndexedResource(23670)
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.chkChiTietKho)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblLocked)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblUnLocked)
        Me.SplitContainer1.Panel1.Controls.Add(Me.grdPSTH)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.grdPSCT)
        Me.SplitContainer1.Size = New System.Drawing.Size(1015, 460)
        Me.SplitContainer1.SplitterDistance = 265
        Me.SplitContainer1.TabIndex = 17
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 8
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 23.39043!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 29.76964!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 23.41997!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 23.41997!))
        Me.TableLayoutPanel1.Controls.Add(Me.chkSubTotal, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkTienNT, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTENKHO, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.C1ddMAKHO, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblMAKHO, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkChiTiet, 7, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkLocNhanh, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTuNgay, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.c1dTuNgay, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.c1dDenNgay, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDenNgay, 2, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = GetIndexedResource(2158)
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1015, 56)
        Me.TableLayoutPanel1.TabIndex = 35
        '
        'BanHangListForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1015, 543)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = GetIndexedResource(23704)
        Me.TabText = GetIndexedResource(23738)
        Me.Text = GetIndexedResource(23738)
        Me.Title = GetIndexedResource(23738)
        CType(Me.C1ddMAKHO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTENKHO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1dDenNgay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1dTuNgay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPSCT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPSTH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
