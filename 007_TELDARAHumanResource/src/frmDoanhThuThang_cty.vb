Option Strict Off

Imports TELDARA.Controls
Partial Public Class frmDoanhThuThang_cty
#Region " Windows Form Designer generated variables "
    Inherits TELDARA.CoreLib.FormBase16

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDoanhThuThang_cty))
        Me.btnDen = New System.Windows.Forms.Button
        Me.btnTu = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.lstBoxTinh = New TELDARA.Controls.ListViewControl
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader
        Me.objColumnHeader = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.lblWeek = New System.Windows.Forms.Label
        Me.dateDen = New C1.Win.C1Input.C1DateEdit
        Me.dateTu = New C1.Win.C1Input.C1DateEdit
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label_Thang = New System.Windows.Forms.Label
        Me.lblTitleYear = New System.Windows.Forms.Label
        Me.lblMonth = New System.Windows.Forms.Label
        Me.nEdtYear = New C1.Win.C1Input.C1NumericEdit
        Me.nEdtMonth = New C1.Win.C1Input.C1NumericEdit
        Me.Label1 = New System.Windows.Forms.Label
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.lblTitle = New System.Windows.Forms.Label
        Me.dateFromDay = New System.Windows.Forms.MonthCalendar
        Me.gridDoanhThu = New TELDARA.Controls.GridControl
        Me.MenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExcel = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rdoByWeek = New System.Windows.Forms.RadioButton
        Me.rdoByMonth = New System.Windows.Forms.RadioButton
        Me.tabDoanhThuThang = New System.Windows.Forms.TabPage
        Me.tabDoanhThuTuan = New System.Windows.Forms.TabPage
        Me.goToDay = New C1.Win.C1List.FilterDropDown
        Me.gridWeek = New TELDARA.Controls.GridControl
        Me.NumericEdit3 = New C1.Win.C1Input.C1NumericEdit
        Me.NumericEdit4 = New C1.Win.C1Input.C1NumericEdit
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblTitleDoanhThuTuan = New System.Windows.Forms.Label
        Me.btnHienThiTuan = New System.Windows.Forms.Button
        Me.cboKyTime = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.dateFromWeek = New System.Windows.Forms.MonthCalendar
        Me.MenuStrip2 = New System.Windows.Forms.MenuStrip
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.dateDen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dateTu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nEdtYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nEdtMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.tabDoanhThuThang.SuspendLayout()
        Me.tabDoanhThuTuan.SuspendLayout()
        CType(Me.goToDay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericEdit4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label11
        '
        Label11.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label11.Location = New System.Drawing.Point(20, 192)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(76, 15)
        Label11.TabIndex = 206
        Label11.Text = "Tỉnh"
        '
        'btnDen
        '
        Me.btnDen.Image = CType(resources.GetObject("btnDen.Image"), System.Drawing.Image)
        Me.btnDen.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDen.Location = New System.Drawing.Point(357, 36)
        Me.btnDen.Name = "btnDen"
        Me.btnDen.Size = New System.Drawing.Size(24, 21)
        Me.btnDen.TabIndex = 3
        '
        'btnTu
        '
        Me.btnTu.Image = CType(resources.GetObject("btnTu.Image"), System.Drawing.Image)
        Me.btnTu.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnTu.Location = New System.Drawing.Point(96, 36)
        Me.btnTu.Name = "btnTu"
        Me.btnTu.Size = New System.Drawing.Size(24, 20)
        Me.btnTu.TabIndex = 1
        '
        'lstBoxTinh
        '
        Me.lstBoxTinh.AllowGroupColumn = True
        Me.lstBoxTinh.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstBoxTinh.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader10, Me.ColumnHeader12, Me.objColumnHeader, Me.ColumnHeader14, Me.ColumnHeader7, Me.ColumnHeader8})
        Me.lstBoxTinh.Location = New System.Drawing.Point(17, 169)
        Me.lstBoxTinh.Name = "lstBoxTinh"
        Me.lstBoxTinh.OrderColumnName = Nothing
        Me.lstBoxTinh.ShowItemToolTips = True
        Me.lstBoxTinh.Size = New System.Drawing.Size(212, 240)
        Me.lstBoxTinh.TabIndex = 205
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Chi Nhánh"
        Me.ColumnHeader10.Width = 500
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Mã"
        '
        'objColumnHeader
        '
        Me.objColumnHeader.Text = "GroupName"
        Me.objColumnHeader.Width = 0
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "ListIDFrom"
        Me.ColumnHeader14.Width = 0
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "OrderBy"
        Me.ColumnHeader7.Width = 0
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Width"
        Me.ColumnHeader8.Width = 0
        '
        'lblWeek
        '
        Me.lblWeek.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblWeek.Location = New System.Drawing.Point(6, 17)
        Me.lblWeek.Name = "lblWeek"
        Me.lblWeek.Size = New System.Drawing.Size(87, 16)
        Me.lblWeek.TabIndex = 210
        Me.lblWeek.Text = "Từ Ngày"
        '
        'dateDen
        '
        Me.dateDen.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.dateDen.Location = New System.Drawing.Point(381, 17)
        Me.dateDen.Name = "dateDen"
        Me.dateDen.Size = New System.Drawing.Size(112, 22)
        Me.dateDen.TabIndex = 4
        Me.dateDen.Tag = Nothing
        Me.dateDen.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDownCalendar
        '
        'dateTu
        '
        Me.dateTu.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.dateTu.Location = New System.Drawing.Point(123, 17)
        Me.dateTu.Name = "dateTu"
        Me.dateTu.Size = New System.Drawing.Size(112, 22)
        Me.dateTu.TabIndex = 2
        Me.dateTu.Tag = Nothing
        Me.dateTu.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDownCalendar
        '
        'Label12
        '
        Me.Label12.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label12.Location = New System.Drawing.Point(299, 17)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, 16)
        Me.Label12.TabIndex = 209
        Me.Label12.Text = "Đến Ngày:"
        '
        'Label_Thang
        '
        Me.Label_Thang.Location = New System.Drawing.Point(282, 43)
        Me.Label_Thang.Name = "Label_Thang"
        Me.Label_Thang.Size = New System.Drawing.Size(45, 15)
        Me.Label_Thang.TabIndex = 203
        Me.Label_Thang.Text = "Năm:"
        '
        'lblTitleYear
        '
        Me.lblTitleYear.Location = New System.Drawing.Point(143, 43)
        Me.lblTitleYear.Name = "lblTitleYear"
        Me.lblTitleYear.Size = New System.Drawing.Size(32, 16)
        Me.lblTitleYear.TabIndex = 200
        Me.lblTitleYear.Text = "Năm"
        '
        'lblMonth
        '
        Me.lblMonth.Location = New System.Drawing.Point(6, 43)
        Me.lblMonth.Name = "lblMonth"
        Me.lblMonth.Size = New System.Drawing.Size(48, 16)
        Me.lblMonth.TabIndex = 199
        Me.lblMonth.Text = "Tháng"
        '
        'nEdtYear
        '
        Me.nEdtYear.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.nEdtYear.Location = New System.Drawing.Point(183, 36)
        Me.nEdtYear.Name = "nEdtYear"
        Me.nEdtYear.Size = New System.Drawing.Size(91, 21)
        Me.nEdtYear.TabIndex = 198
        Me.nEdtYear.Tag = Nothing
        Me.nEdtYear.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.Up
        '
        'nEdtMonth
        '
        Me.nEdtMonth.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.nEdtMonth.Location = New System.Drawing.Point(63, 36)
        Me.nEdtMonth.Name = "nEdtMonth"
        Me.nEdtMonth.Size = New System.Drawing.Size(78, 21)
        Me.nEdtMonth.TabIndex = 197
        Me.nEdtMonth.Tag = Nothing
        Me.nEdtMonth.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.Up
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 369)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(544, 1)
        Me.Label1.TabIndex = 221
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(6, 24)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(label11)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstBoxTinh)
        Me.SplitContainer1.Panel1.Controls.Add(Me.btnTu)
        Me.SplitContainer1.Panel1.Controls.Add(Me.btnDen)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label_Thang)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label12)
        Me.SplitContainer1.Panel1.Controls.Add(Me.dateTu)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblWeek)
        Me.SplitContainer1.Panel1.Controls.Add(Me.dateDen)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblMonth)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblTitleYear)
        Me.SplitContainer1.Panel1.Controls.Add(Me.nEdtMonth)
        Me.SplitContainer1.Panel1.Controls.Add(Me.nEdtYear)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblTitle)
        Me.SplitContainer1.Panel2.Controls.Add(Me.dateFromDay)
        Me.SplitContainer1.Panel2.Controls.Add(Me.gridDoanhThu)
        Me.SplitContainer1.Size = New System.Drawing.Size(544, 614)
        Me.SplitContainer1.SplitterDistance = 280
        Me.SplitContainer1.SplitterWidth = 2
        Me.SplitContainer1.TabIndex = 222
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(6, 10)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(325, 17)
        Me.lblTitle.TabIndex = 225
        Me.lblTitle.Text = "DOANH THU THANG"
        '
        'dateFromDay
        '
        Me.dateFromDay.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.dateFromDay.Location = New System.Drawing.Point(0, 0)
        Me.dateFromDay.MaxSelectionCount = 31
        Me.dateFromDay.Name = "dateFromDay"
        Me.dateFromDay.TabIndex = 226
        '
        'gridDoanhThu
        '
        Me.gridDoanhThu.AlternateRows = True
        Me.gridDoanhThu.AssociateUCCode = True
        Me.gridDoanhThu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gridDoanhThu.ColorBandCaption = False
        Me.gridDoanhThu.ContextMenuStrip = Me.MenuStrip1
        Me.gridDoanhThu.CultureFormat = TELDARA.Controls.GridControl.enmCultureType.Invariant
        Me.gridDoanhThu.FocusCellOnTabKey = False
        Me.gridDoanhThu.FormatGuideVisibility = True
        Me.gridDoanhThu.FormCaption = "DOANH THU THANG"
        Me.gridDoanhThu.Location = New System.Drawing.Point(0, -1)
        Me.gridDoanhThu.Name = "gridDoanhThu"
        Me.gridDoanhThu.ReadOnly = False
        Me.gridDoanhThu.ReadOnlyGrid = True
        Me.gridDoanhThu.ReadOnlyLevel = 1
        Me.gridDoanhThu.Rows.Fixed = 0
        Me.gridDoanhThu.SearchPanelFilterLeft = 185
        Me.gridDoanhThu.SearchPanelFilterTop = 75
        Me.gridDoanhThu.ShowGroups = True
        Me.gridDoanhThu.ShowNavigationBar = True
        Me.gridDoanhThu.ShowRowIndex = False
        Me.gridDoanhThu.ShowSearchPanel = False
        Me.gridDoanhThu.ShowToolbar = True
        Me.gridDoanhThu.Size = New System.Drawing.Size(544, 331)
        Me.gridDoanhThu.TabIndex = 2
        Me.gridDoanhThu.UseInCustomizingGrid = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(113, 26)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuExcel, Me.ToolStripMenuItem2})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(112, 22)
        Me.ToolStripMenuItem1.Text = "Tùy chọn"
        '
        'mnuExcel
        '
        Me.mnuExcel.Name = "mnuExcel"
        Me.mnuExcel.Size = New System.Drawing.Size(186, 22)
        Me.mnuExcel.Text = "Xuất ra Excel"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem2.Text = "Gửi mail"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Icon.ico")
        '
        'CheckBox1
        '
        Me.CheckBox1.ForeColor = System.Drawing.Color.Black
        Me.CheckBox1.Name = "CheckBox1"
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Chi Nhánh"
        Me.ColumnHeader1.Width = 500
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Mã"
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "GroupName"
        Me.ColumnHeader3.Width = 0
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "ListIDFrom"
        Me.ColumnHeader4.Width = 0
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "OrderBy"
        Me.ColumnHeader5.Width = 0
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Width"
        Me.ColumnHeader6.Width = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(11, 544)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(525, 1)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(6, 218)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(528, 1)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'rdoByWeek
        '
        Me.rdoByWeek.ForeColor = System.Drawing.Color.Black
        Me.rdoByWeek.Name = "rdoByWeek"
        '
        'rdoByMonth
        '
        Me.rdoByMonth.Checked = True
        Me.rdoByMonth.ForeColor = System.Drawing.Color.Black
        Me.rdoByMonth.Name = "rdoByMonth"
        Me.rdoByMonth.TabStop = True
        '
        'tabDoanhThuThang
        '
        Me.tabDoanhThuThang.BackColor = System.Drawing.SystemColors.Control
        Me.tabDoanhThuThang.Controls.Add(Me.SplitContainer1)
        Me.tabDoanhThuThang.Location = New System.Drawing.Point(4, 22)
        Me.tabDoanhThuThang.Name = "tabDoanhThuThang"
        Me.tabDoanhThuThang.Size = New System.Drawing.Size(556, 644)
        Me.tabDoanhThuThang.TabIndex = 1
        Me.tabDoanhThuThang.Text = "Doanh Thu Tháng"
        '
        'tabDoanhThuTuan
        '
        Me.tabDoanhThuTuan.BackColor = System.Drawing.SystemColors.Control
        Me.tabDoanhThuTuan.Controls.Add(Me.goToDay)
        Me.tabDoanhThuTuan.Controls.Add(Me.gridWeek)
        Me.tabDoanhThuTuan.Controls.Add(Me.NumericEdit3)
        Me.tabDoanhThuTuan.Controls.Add(Me.NumericEdit4)
        Me.tabDoanhThuTuan.Controls.Add(Me.Label2)
        Me.tabDoanhThuTuan.Controls.Add(Me.lblTitleDoanhThuTuan)
        Me.tabDoanhThuTuan.Controls.Add(Me.btnHienThiTuan)
        Me.tabDoanhThuTuan.Controls.Add(Me.cboKyTime)
        Me.tabDoanhThuTuan.Controls.Add(Me.Label7)
        Me.tabDoanhThuTuan.Controls.Add(Me.dateFromWeek)
        Me.tabDoanhThuTuan.Location = New System.Drawing.Point(4, 22)
        Me.tabDoanhThuTuan.Name = "tabDoanhThuTuan"
        Me.tabDoanhThuTuan.Size = New System.Drawing.Size(556, 644)
        Me.tabDoanhThuTuan.TabIndex = 2
        Me.tabDoanhThuTuan.Text = "Doanh Thu Tuần"
        '
        'goToDay
        '
        Me.goToDay.ImageList = Me.ImageList1
        Me.goToDay.Location = New System.Drawing.Point(17, 95)
        Me.goToDay.Name = "goToDay"
        Me.goToDay.Size = New System.Drawing.Size(18, 16)
        Me.goToDay.TabIndex = 239
        '
        'gridWeek
        '
        Me.gridWeek.AlternateRows = True
        Me.gridWeek.AssociateUCCode = True
        Me.gridWeek.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gridWeek.ColorBandCaption = False
        Me.gridWeek.ContextMenuStrip = Me.MenuStrip1
        Me.gridWeek.CultureFormat = TELDARA.Controls.GridControl.enmCultureType.Invariant
        Me.gridWeek.FocusCellOnTabKey = False
        Me.gridWeek.FormatGuideVisibility = True
        Me.gridWeek.FormCaption = "DOANH THU TUAN"
        Me.gridWeek.Location = New System.Drawing.Point(7, 319)
        Me.gridWeek.Name = "gridWeek"
        Me.gridWeek.ReadOnly = False
        Me.gridWeek.ReadOnlyGrid = True
        Me.gridWeek.ReadOnlyLevel = 1
        Me.gridWeek.Rows.Fixed = 0
        Me.gridWeek.SearchPanelFilterLeft = 185
        Me.gridWeek.SearchPanelFilterTop = 75
        Me.gridWeek.ShowGroups = True
        Me.gridWeek.ShowNavigationBar = True
        Me.gridWeek.ShowRowIndex = False
        Me.gridWeek.ShowSearchPanel = False
        Me.gridWeek.ShowToolbar = True
        Me.gridWeek.Size = New System.Drawing.Size(544, 318)
        Me.gridWeek.TabIndex = 237
        Me.gridWeek.UseInCustomizingGrid = False
        '
        'NumericEdit3
        '
        Me.NumericEdit3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.NumericEdit3.Location = New System.Drawing.Point(222, 36)
        Me.NumericEdit3.Name = "NumericEdit3"
        Me.NumericEdit3.Size = New System.Drawing.Size(80, 25)
        Me.NumericEdit3.TabIndex = 236
        Me.NumericEdit3.Tag = Nothing
        Me.NumericEdit3.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.Up
        '
        'NumericEdit4
        '
        Me.NumericEdit4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.NumericEdit4.Location = New System.Drawing.Point(80, 36)
        Me.NumericEdit4.Name = "NumericEdit4"
        Me.NumericEdit4.Size = New System.Drawing.Size(80, 25)
        Me.NumericEdit4.TabIndex = 235
        Me.NumericEdit4.Tag = Nothing
        Me.NumericEdit4.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.Up
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(318, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 15)
        Me.Label2.TabIndex = 228
        Me.Label2.Text = "Năm:"
        '
        'lblTitleDoanhThuTuan
        '
        Me.lblTitleDoanhThuTuan.Location = New System.Drawing.Point(6, 10)
        Me.lblTitleDoanhThuTuan.Name = "lblTitleDoanhThuTuan"
        Me.lblTitleDoanhThuTuan.Size = New System.Drawing.Size(336, 17)
        Me.lblTitleDoanhThuTuan.TabIndex = 227
        Me.lblTitleDoanhThuTuan.Text = "DOANH THU TUAN"
        '
        'btnHienThiTuan
        '
        Me.btnHienThiTuan.Location = New System.Drawing.Point(508, 36)
        Me.btnHienThiTuan.Name = "btnHienThiTuan"
        Me.btnHienThiTuan.Size = New System.Drawing.Size(30, 20)
        Me.btnHienThiTuan.TabIndex = 226
        Me.btnHienThiTuan.Text = ">>"
        '
        'cboKyTime
        '
        Me.cboKyTime.Location = New System.Drawing.Point(381, 36)
        Me.cboKyTime.Name = "cboKyTime"
        Me.cboKyTime.Size = New System.Drawing.Size(121, 21)
        Me.cboKyTime.TabIndex = 234
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 43)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(66, 16)
        Me.Label7.TabIndex = 233
        Me.Label7.Text = "Tuần thứ"
        '
        'dateFromWeek
        '
        Me.dateFromWeek.AllowDrop = True
        Me.dateFromWeek.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.dateFromWeek.Location = New System.Drawing.Point(12, 113)
        Me.dateFromWeek.MaxSelectionCount = 7
        Me.dateFromWeek.Name = "dateFromWeek"
        Me.dateFromWeek.SelectionRange.End = New Date(2008, 3, 11, 0, 0, 0, 0)
        Me.dateFromWeek.SelectionRange.Start = New Date(2008, 3, 11, 0, 0, 0, 0)
        Me.dateFromWeek.TabIndex = 238
        Me.dateFromWeek.TitleBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(212, Byte), Integer))
        '
        'MenuStrip2
        '
        Me.MenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem3})
        Me.MenuStrip2.Name = "MenuStrip1"
        Me.MenuStrip2.Size = New System.Drawing.Size(113, 26)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem4, Me.ToolStripMenuItem5})
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(112, 22)
        Me.ToolStripMenuItem3.Text = "Tùy chọn"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem4.Text = "Xuất ra Excel"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem5.Text = "Gửi mail"
        '
        'frmDoanhThuThang
        '
        Me.ClientSize = New System.Drawing.Size(544, 640)
        Me.Name = "frmDoanhThuThang"
        CType(Me.dateDen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dateTu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nEdtYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nEdtMonth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.tabDoanhThuThang.ResumeLayout(False)
        Me.tabDoanhThuTuan.ResumeLayout(False)
        CType(Me.goToDay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericEdit4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

    ''' <summary>
    ''' Holds the controls that InitializeComponent creates and lays out. The month tab has a date
    ''' range, month and year editors, a branch list and a read-only revenue grid. The week tab has
    ''' week and year editors, a period combo box, a calendar that selects up to seven days, and its
    ''' own read-only grid. Both grids open the same context menu, which has export and mail items.
    ''' </summary>
    Friend WithEvents btnDen As System.Windows.Forms.Button
    Friend WithEvents btnTu As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    ''' <summary>
    ''' Only the first two columns are visible. GroupName, ListIDFrom, OrderBy and Width are set to
    ''' width 0, so they hold per-row values the user never sees.
    ''' </summary>
    Friend WithEvents lstBoxTinh As TELDARA.Controls.ListViewControl
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents objColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblWeek As System.Windows.Forms.Label
    Friend WithEvents dateDen As C1.Win.C1Input.C1DateEdit
    Friend WithEvents dateTu As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label_Thang As System.Windows.Forms.Label
    Friend WithEvents lblTitleYear As System.Windows.Forms.Label
    Friend WithEvents lblMonth As System.Windows.Forms.Label
    Friend WithEvents nEdtYear As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents nEdtMonth As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    ''' <summary>
    ''' Weeks start on Monday, and up to 31 days can be selected, which is enough for a whole month.
    ''' </summary>
    Friend WithEvents dateFromDay As System.Windows.Forms.MonthCalendar
    ''' <summary>
    ''' The grid is read-only and uses invariant culture formatting, so number and date text does
    ''' not change with the machine's regional settings.
    ''' </summary>
    Friend WithEvents gridDoanhThu As TELDARA.Controls.GridControl
    ''' <summary>
    ''' Both gridDoanhThu and gridWeek use this menu, so handlers on mnuExcel and ToolStripMenuItem2
    ''' run for either grid.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoByWeek As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' This button starts checked and rdoByWeek does not, so month mode is the starting choice.
    ''' </summary>
    Friend WithEvents rdoByMonth As System.Windows.Forms.RadioButton
    Friend WithEvents tabDoanhThuThang As System.Windows.Forms.TabPage
    Friend WithEvents tabDoanhThuTuan As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Its image comes from ImageList1, which holds one image keyed "Icon.ico".
    ''' </summary>
    Friend WithEvents goToDay As C1.Win.C1List.FilterDropDown
    Friend WithEvents gridWeek As TELDARA.Controls.GridControl
    Friend WithEvents NumericEdit3 As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents NumericEdit4 As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblTitleDoanhThuTuan As System.Windows.Forms.Label
    Friend WithEvents btnHienThiTuan As System.Windows.Forms.Button
    Friend WithEvents cboKyTime As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' MaxSelectionCount 7 limits a selection to one week.
    ''' </summary>
    Friend WithEvents dateFromWeek As System.Windows.Forms.MonthCalendar
    Friend WithEvents MenuStrip2 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Created first in InitializeComponent, because MenuStrip1 and ImageList1 are built with it as
    ''' their container.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
End Class
