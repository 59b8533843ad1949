Partial Class DanhSachHetHanHopDongForm
    Inherits TELDARA.CoreLib.FormBase16

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DanhSachHetHanHopDongForm))
        Me.gbBottom = New System.Windows.Forms.GroupBox()
        Me.btnLookup = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnAction = New System.Windows.Forms.Button()
        Me.lblNgayHetHan = New System.Windows.Forms.Label()
        Me.chkSelect = New System.Windows.Forms.CheckBox()
        Me.lblDanhSach = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.gbLeft = New System.Windows.Forms.GroupBox()
        Me.btnFilter = New System.Windows.Forms.Button()
        Me.lblToDate = New System.Windows.Forms.Label()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.dtpToDate = New C1.Win.C1Input.C1DateEdit()
        Me.dtpFromDate = New C1.Win.C1Input.C1DateEdit()
        Me.MonthCalendar1 = New System.Windows.Forms.MonthCalendar()
        Me.gbLookupDSCM = New System.Windows.Forms.GroupBox()
        Me.LinkLabel12 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel11 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel10 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel9 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel8 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel7 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel6 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel5 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.gbComAppendix = New System.Windows.Forms.GroupBox()
        Me.c1w1dNgayHetHan = New TELDARA.Controls.GridControl()
        Me.gbGridGTKH = New System.Windows.Forms.GroupBox()
        Me.cboNoiDung = New TELDARA.Controls.BitsComboBox()
        Me.btnGrid3 = New System.Windows.Forms.Button()
        Me.btnGrid1 = New System.Windows.Forms.Button()
        Me.btnGrid2 = New System.Windows.Forms.Button()
        Me.lblThoiHan = New System.Windows.Forms.Label()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.MenuCSDT = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuFind = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.gbBottom.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.gbLeft.SuspendLayout()
        CType(Me.dtpToDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpFromDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbLookupDSCM.SuspendLayout()
        Me.gbComAppendix.SuspendLayout()
        CType(Me.c1w1dNgayHetHan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbGridGTKH.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuCSDT.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbBottom
        '
        Me.gbBottom.Controls.Add(Me.btnNext)
        Me.gbBottom.Controls.Add(Me.btnAction)
        Me.gbBottom.Controls.Add(Me.lblNgayHetHan)
        Me.gbBottom.Controls.Add(Me.chkSelect)
        Me.gbBottom.Controls.Add(Me.lblDanhSach)
        Me.gbBottom.Controls.Add(Me.btnClose)
        Me.gbBottom.Controls.Add(Me.btnSave)
        Me.gbBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbBottom.Location = New System.Drawing.Point(0, 500)
        Me.gbBottom.Name = "gbBottom"
        Me.gbBottom.Size = New System.Drawing.Size(578, 41)
        Me.gbBottom.TabIndex = 0
        Me.gbBottom.TabStop = False
        Me.gbBottom.Visible = False
        '
        'btnLookup
        '
        Me.btnLookup.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnLookup.BackColor = System.Drawing.Color.Transparent
        Me.btnLookup.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLookup.ImageIndex = 9
        Me.btnLookup.ImageList = Me.ImageList1
        Me.btnLookup.Location = New System.Drawing.Point(128, 220)
        Me.btnLookup.Name = "btnLookup"
        Me.btnLookup.Size = New System.Drawing.Size(60, 24)
        Me.btnLookup.TabIndex = 10
        Me.btnLookup.Text = ""
        Me.btnLookup.UseVisualStyleBackColor = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        Me.ImageList1.Images.SetKeyName(6, "")
        Me.ImageList1.Images.SetKeyName(7, "")
        Me.ImageList1.Images.SetKeyName(8, "")
        Me.ImageList1.Images.SetKeyName(9, "")
        Me.ImageList1.Images.SetKeyName(10, "")
        Me.ImageList1.Images.SetKeyName(11, "")
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.BackColor = System.Drawing.Color.Transparent
        Me.btnNext.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNext.ImageIndex = 8
        Me.btnNext.ImageList = Me.ImageList1
        Me.btnNext.Location = New System.Drawing.Point(419, 11)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(78, 24)
        Me.btnNext.TabIndex = 2
        Me.btnNext.Text = "Lấy dữ liệu"
        Me.btnNext.UseVisualStyleBackColor = False
        Me.btnNext.Visible = False
        '
        'btnAction
        '
        Me.btnAction.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAction.BackColor = System.Drawing.Color.Transparent
        Me.btnAction.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAction.ImageIndex = 6
        Me.btnAction.ImageList = Me.ImageList1
        Me.btnAction.Location = New System.Drawing.Point(341, 11)
        Me.btnAction.Name = "btnAction"
        Me.btnAction.Size = New System.Drawing.Size(78, 24)
        Me.btnAction.TabIndex = 0
        Me.btnAction.Text = ""
        Me.btnAction.UseVisualStyleBackColor = False
        '
        'lblNgayHetHan
        '
        Me.lblNgayHetHan.AutoSize = True
        Me.lblNgayHetHan.BackColor = System.Drawing.Color.Transparent
        Me.lblNgayHetHan.Location = New System.Drawing.Point(228, 17)
        Me.lblNgayHetHan.Name = "lblNgayHetHan"
        Me.lblNgayHetHan.Size = New System.Drawing.Size(0, 15)
        Me.lblNgayHetHan.TabIndex = 243
        '
        'chkSelect
        '
        Me.chkSelect.AutoSize = True
        Me.chkSelect.Checked = True
        Me.chkSelect.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSelect.Location = New System.Drawing.Point(3, 16)
        Me.chkSelect.Name = "chkSelect"
        Me.chkSelect.Size = New System.Drawing.Size(99, 19)
        Me.chkSelect.TabIndex = 4
        Me.chkSelect.Text = ""
        Me.chkSelect.UseVisualStyleBackColor = True
        '
        'lblDanhSach
        '
        Me.lblDanhSach.AutoSize = True
        Me.lblDanhSach.BackColor = System.Drawing.Color.Transparent
        Me.lblDanhSach.Location = New System.Drawing.Point(101, 18)
        Me.lblDanhSach.Name = "lblDanhSach"
        Me.lblDanhSach.Size = New System.Drawing.Size(121, 15)
        Me.lblDanhSach.TabIndex = 242
        Me.lblDanhSach.Text = ""
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.ImageIndex = 7
        Me.btnClose.ImageList = Me.ImageList1
        Me.btnClose.Location = New System.Drawing.Point(497, 11)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(78, 24)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Đóng"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.ImageIndex = 1
        Me.btnSave.ImageList = Me.ImageList1
        Me.btnSave.Location = New System.Drawing.Point(419, 11)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(78, 24)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "Cất và đóng"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.gbLeft)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.gbComAppendix)
        Me.SplitContainer1.Panel2.Controls.Add(Me.gbBottom)
        Me.SplitContainer1.Size = New System.Drawing.Size(781, 541)
        Me.SplitContainer1.SplitterDistance = 198
        Me.SplitContainer1.SplitterWidth = 5
        Me.SplitContainer1.TabIndex = 1
        '
        'gbLeft
        '
        Me.gbLeft.Controls.Add(Me.btnFilter)
        Me.gbLeft.Controls.Add(Me.lblToDate)
        Me.gbLeft.Controls.Add(Me.lblFrom)
        Me.gbLeft.Controls.Add(Me.dtpToDate)
        Me.gbLeft.Controls.Add(Me.dtpFromDate)
        Me.gbLeft.Controls.Add(Me.MonthCalendar1)
        Me.gbLeft.Controls.Add(Me.gbLookupDSCM)
        Me.gbLeft.Location = New System.Drawing.Point(0, 0)
        Me.gbLeft.Name = "gbLeft"
        Me.gbLeft.Size = New System.Drawing.Size(198, 541)
        Me.gbLeft.TabIndex = 0
        Me.gbLeft.TabStop = False
        '
        'btnFilter
        '
        Me.btnFilter.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnFilter.BackColor = System.Drawing.Color.Transparent
        Me.btnFilter.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFilter.ImageIndex = 3
        Me.btnFilter.ImageList = Me.ImageList1
        Me.btnFilter.Location = New System.Drawing.Point(111, 250)
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(81, 24)
        Me.btnFilter.TabIndex = 9
        Me.btnFilter.Text = ""
        Me.btnFilter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnFilter.UseVisualStyleBackColor = False
        '
        'lblToDate
        '
        Me.lblToDate.AutoSize = True
        Me.lblToDate.Location = New System.Drawing.Point(3, 226)
        Me.lblToDate.Name = "lblToDate"
        Me.lblToDate.Size = New System.Drawing.Size(62, 15)
        Me.lblToDate.TabIndex = 8
        Me.lblToDate.Text = ""
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(3, 199)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(54, 15)
        Me.lblFrom.TabIndex = 7
        Me.lblFrom.Text = ""
        '
        'dtpToDate
        '
        Me.dtpToDate.DisplayFormat.CustomFormat = "dd/MM/yyyy"
        Me.dtpToDate.DisplayFormat.Inherit = CType(218, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtpToDate.EditFormat.CustomFormat = "dd/MM/yyyy"
        Me.dtpToDate.EditFormat.Inherit = CType(218, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtpToDate.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.dtpToDate.Location = New System.Drawing.Point(67, 223)
        Me.dtpToDate.Name = "dtpToDate"
        Me.dtpToDate.Size = New System.Drawing.Size(125, 21)
        Me.dtpToDate.TabIndex = 6
        Me.dtpToDate.Tag = Nothing
        Me.dtpToDate.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'dtpFromDate
        '
        Me.dtpFromDate.DisplayFormat.CustomFormat = "dd/MM/yyyy"
        Me.dtpFromDate.DisplayFormat.Inherit = CType(218, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtpFromDate.EditFormat.CustomFormat = "dd/MM/yyyy"
        Me.dtpFromDate.EditFormat.Inherit = CType(218, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtpFromDate.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.dtpFromDate.Location = New System.Drawing.Point(67, 196)
        Me.dtpFromDate.Name = "dtpFromDate"
        Me.dtpFromDate.Size = New System.Drawing.Size(125, 21)
        Me.dtpFromDate.TabIndex = 5
        Me.dtpFromDate.Tag = Nothing
        Me.dtpFromDate.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'MonthCalendar1
        '
        Me.MonthCalendar1.Location = New System.Drawing.Point(2, 9)
        Me.MonthCalendar1.MaxSelectionCount = 30
        Me.MonthCalendar1.Name = "MonthCalendar1"
        Me.MonthCalendar1.TabIndex = 4
        '
        'gbLookupDSCM
        '
        Me.gbLookupDSCM.Controls.Add(Me.btnLookup)
        Me.gbLookupDSCM.Controls.Add(Me.LinkLabel12)
        Me.gbLookupDSCM.Controls.Add(Me.LinkLabel11)
        Me.gbLookupDSCM.Controls.Add(Me.LinkLabel10)
        Me.gbLookupDSCM.Controls.Add(Me.LinkLabel9)
        Me.gbLookupDSCM.Controls.Add(Me.LinkLabel8)
        Me.gbLookupDSCM.Controls.Add(Me.LinkLabel7)
        Me.gbLookupDSCM.Controls.Add(Me.LinkLabel6)
        Me.gbLookupDSCM.Controls.Add(Me.LinkLabel5)
        Me.gbLookupDSCM.Controls.Add(Me.LinkLabel4)
        Me.gbLookupDSCM.Controls.Add(Me.LinkLabel3)
        Me.gbLookupDSCM.Controls.Add(Me.LinkLabel2)
        Me.gbLookupDSCM.Controls.Add(Me.LinkLabel1)
        Me.gbLookupDSCM.Location = New System.Drawing.Point(3, 280)
        Me.gbLookupDSCM.Name = "gbLookupDSCM"
        Me.gbLookupDSCM.Size = New System.Drawing.Size(194, 250)
        Me.gbLookupDSCM.TabIndex = 2
        Me.gbLookupDSCM.TabStop = False
        Me.gbLookupDSCM.Text = ""
        '
        'LinkLabel12
        '
        Me.LinkLabel12.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabel12.Location = New System.Drawing.Point(3, 207)
        Me.LinkLabel12.Name = "LinkLabel12"
        Me.LinkLabel12.Size = New System.Drawing.Size(188, 18)
        Me.LinkLabel12.TabIndex = 11
        Me.LinkLabel12.TabStop = True
        Me.LinkLabel12.Text = ""
        '
        'LinkLabel11
        '
        Me.LinkLabel11.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabel11.Location = New System.Drawing.Point(3, 189)
        Me.LinkLabel11.Name = "LinkLabel11"
        Me.LinkLabel11.Size = New System.Drawing.Size(188, 18)
        Me.LinkLabel11.TabIndex = 10
        Me.LinkLabel11.TabStop = True
        Me.LinkLabel11.Text = ""
        '
        'LinkLabel10
        '
        Me.LinkLabel10.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabel10.Location = New System.Drawing.Point(3, 171)
        Me.LinkLabel10.Name = "LinkLabel10"
        Me.LinkLabel10.Size = New System.Drawing.Size(188, 18)
        Me.LinkLabel10.TabIndex = 9
        Me.LinkLabel10.TabStop = True
        Me.LinkLabel10.Text = ""
        '
        'LinkLabel9
        '
        Me.LinkLabel9.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabel9.Location = New System.Drawing.Point(3, 153)
        Me.LinkLabel9.Name = "LinkLabel9"
        Me.LinkLabel9.Size = New System.Drawing.Size(188, 18)
        Me.LinkLabel9.TabIndex = 8
        Me.LinkLabel9.TabStop = True
        Me.LinkLabel9.Text = ""
        '
        'LinkLabel8
        '
        Me.LinkLabel8.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabel8.Location = New System.Drawing.Point(3, 136)
        Me.LinkLabel8.Name = "LinkLabel8"
        Me.LinkLabel8.Size = New System.Drawing.Size(188, 18)
        Me.LinkLabel8.TabIndex = 7
        Me.LinkLabel8.TabStop = True
        Me.LinkLabel8.Text = ""
        '
        'LinkLabel7
        '
        Me.LinkLabel7.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabel7.Location = New System.Drawing.Point(3, 120)
        Me.LinkLabel7.Name = "LinkLabel7"
        Me.LinkLabel7.Size = New System.Drawing.Size(188, 18)
        Me.LinkLabel7.TabIndex = 6
        Me.LinkLabel7.TabStop = True
        Me.LinkLabel7.Text = ""
        '
        'LinkLabel6
        '
        Me.LinkLabel6.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabel6.Location = New System.Drawing.Point(3, 104)
        Me.LinkLabel6.Name = "LinkLabel6"
        Me.LinkLabel6.Size = New System.Drawing.Size(188, 18)
        Me.LinkLabel6.TabIndex = 5
        Me.LinkLabel6.TabStop = True
        Me.LinkLabel6.Text = ""
        '
        'LinkLabel5
        '
        Me.LinkLabel5.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabel5.Location = New System.Drawing.Point(3, 87)
        Me.LinkLabel5.Name = "LinkLabel5"
        Me.LinkLabel5.Size = New System.Drawing.Size(188, 18)
        Me.LinkLabel5.TabIndex = 4
        Me.LinkLabel5.TabStop = True
        Me.LinkLabel5.Text = ""
        '
        'LinkLabel4
        '
        Me.LinkLabel4.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabel4.Location = New System.Drawing.Point(3, 70)
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.Size = New System.Drawing.Size(188, 18)
        Me.LinkLabel4.TabIndex = 3
        Me.LinkLabel4.TabStop = True
        Me.LinkLabel4.Text = ""
        '
        'LinkLabel3
        '
        Me.LinkLabel3.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabel3.Location = New System.Drawing.Point(3, 53)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(188, 18)
        Me.LinkLabel3.TabIndex = 2
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = ""
        '
        'LinkLabel2
        '
        Me.LinkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabel2.Location = New System.Drawing.Point(3, 35)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(188, 18)
        Me.LinkLabel2.TabIndex = 1
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = ""
        '
        'LinkLabel1
        '
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabel1.Location = New System.Drawing.Point(3, 17)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(188, 18)
        Me.LinkLabel1.TabIndex = 0
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = ""
        '
        'gbComAppendix
        '
        Me.gbComAppendix.Controls.Add(Me.c1w1dNgayHetHan)
        Me.gbComAppendix.Controls.Add(Me.gbGridGTKH)
        Me.gbComAppendix.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbComAppendix.Location = New System.Drawing.Point(0, 0)
        Me.gbComAppendix.Name = "gbComAppendix"
        Me.gbComAppendix.Size = New System.Drawing.Size(578, 500)
        Me.gbComAppendix.TabIndex = 0
        Me.gbComAppendix.TabStop = False
        Me.gbComAppendix.Text = ""
        '
        'c1w1dNgayHetHan
        '
        Me.c1w1dNgayHetHan.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.c1w1dNgayHetHan.AlternatingRows = False
        Me.c1w1dNgayHetHan.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.c1w1dNgayHetHan.CausesValidation = True
        Me.c1w1dNgayHetHan.ColumnInfo = resources.GetString("c1w1dNgayHetHan.ColumnInfo")
        Me.c1w1dNgayHetHan.ContextMenuEnabled = False
        Me.c1w1dNgayHetHan.CultureType = TELDARA.Controls.GridControl.enmCultureType.Vietnamese
        Me.c1w1dNgayHetHan.DateFormat = ""
        Me.c1w1dNgayHetHan.DateTimeFormat = ""
        Me.c1w1dNgayHetHan.DecimalAuto = True
        Me.c1w1dNgayHetHan.DecimalPlaces = 2
        Me.c1w1dNgayHetHan.DecimalSeparator = ""
        Me.c1w1dNgayHetHan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1w1dNgayHetHan.ExtendLastCol = True
        Me.c1w1dNgayHetHan.FilterEnabled = False
        Me.c1w1dNgayHetHan.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.c1w1dNgayHetHan.Location = New System.Drawing.Point(3, 17)
        Me.c1w1dNgayHetHan.Name = "c1w1dNgayHetHan"
        Me.c1w1dNgayHetHan.NumberFormat = ""
        Me.c1w1dNgayHetHan.RowHeaderVisible = True
        Me.c1w1dNgayHetHan.Rows.Count = 4
        Me.c1w1dNgayHetHan.Rows.DefaultSize = -1
        Me.c1w1dNgayHetHan.SaveLayout = True
        Me.c1w1dNgayHetHan.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.c1w1dNgayHetHan.ScrollBarsHidden = System.Windows.Forms.ScrollBars.None
        Me.c1w1dNgayHetHan.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.RowRange
        Me.c1w1dNgayHetHan.ShowCursor = True
        Me.c1w1dNgayHetHan.Size = New System.Drawing.Size(572, 428)
        Me.c1w1dNgayHetHan.StyleInfo = resources.GetString("c1w1dNgayHetHan.StyleInfo")
        Me.c1w1dNgayHetHan.TabIndex = 1
        '
        'gbGridGTKH
        '
        Me.gbGridGTKH.Controls.Add(Me.cboNoiDung)
        Me.gbGridGTKH.Controls.Add(Me.btnGrid3)
        Me.gbGridGTKH.Controls.Add(Me.btnGrid1)
        Me.gbGridGTKH.Controls.Add(Me.btnGrid2)
        Me.gbGridGTKH.Controls.Add(Me.lblThoiHan)
        Me.gbGridGTKH.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbGridGTKH.Location = New System.Drawing.Point(3, 445)
        Me.gbGridGTKH.Name = "gbGridGTKH"
        Me.gbGridGTKH.Size = New System.Drawing.Size(572, 52)
        Me.gbGridGTKH.TabIndex = 1
        Me.gbGridGTKH.TabStop = False
        Me.gbGridGTKH.Visible = False
        '
        'cboNoiDung
        '
        Me.cboNoiDung.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cboNoiDung.AutoCompletion = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Auto
        Me.cboNoiDung.BackColor = System.Drawing.SystemColors.Window
        Me.cboNoiDung.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.Fixed3D
        Me.cboNoiDung.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cboNoiDung.ColumnCount = 1
        Me.cboNoiDung.DataSource = Nothing
        Me.cboNoiDung.DisplayMember = Nothing
        Me.cboNoiDung.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboNoiDung.DropDownBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cboNoiDung.DropDownForeColor = System.Drawing.SystemColors.ControlText
        Me.cboNoiDung.DropDownWidth = 141
        Me.cboNoiDung.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboNoiDung.FormattingEnabled = False
        Me.cboNoiDung.IntegralHeight = False
        Me.cboNoiDung.IsRequired = False
        Me.cboNoiDung.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        Me.cboNoiDung.Location = New System.Drawing.Point(233, 18)
        Me.cboNoiDung.ManualLoad = False
        Me.cboNoiDung.AutoResearch = True
        Me.cboNoiDung.MaxDropDownItems = 30
        Me.cboNoiDung.Name = "cboNoiDung"
        Me.cboNoiDung.Bindings = Nothing
        Me.cboNoiDung.Bindings = Nothing
        Me.cboNoiDung.Size = New System.Drawing.Size(251, 22)
        Me.cboNoiDung.TabIndex = 3
        '
        'btnGrid3
        '
        Me.btnGrid3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnGrid3.BackColor = System.Drawing.Color.Transparent
        Me.btnGrid3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGrid3.ImageIndex = 3
        Me.btnGrid3.ImageList = Me.ImageList1
        Me.btnGrid3.Location = New System.Drawing.Point(484, 16)
        Me.btnGrid3.Name = "btnGrid3"
        Me.btnGrid3.Size = New System.Drawing.Size(70, 24)
        Me.btnGrid3.TabIndex = 4
        Me.btnGrid3.Text = ""
        Me.btnGrid3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnGrid3.UseVisualStyleBackColor = False
        '
        'btnGrid1
        '
        Me.btnGrid1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnGrid1.BackColor = System.Drawing.Color.Transparent
        Me.btnGrid1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGrid1.ImageIndex = 0
        Me.btnGrid1.ImageList = Me.ImageList1
        Me.btnGrid1.Location = New System.Drawing.Point(18, 17)
        Me.btnGrid1.Name = "btnGrid1"
        Me.btnGrid1.Size = New System.Drawing.Size(64, 24)
        Me.btnGrid1.TabIndex = 0
        Me.btnGrid1.Text = ""
        Me.btnGrid1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnGrid1.UseVisualStyleBackColor = False
        '
        'btnGrid2
        '
        Me.btnGrid2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnGrid2.BackColor = System.Drawing.Color.Transparent
        Me.btnGrid2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGrid2.ImageIndex = 1
        Me.btnGrid2.ImageList = Me.ImageList1
        Me.btnGrid2.Location = New System.Drawing.Point(81, 17)
        Me.btnGrid2.Name = "btnGrid2"
        Me.btnGrid2.Size = New System.Drawing.Size(64, 24)
        Me.btnGrid2.TabIndex = 1
        Me.btnGrid2.Text = ""
        Me.btnGrid2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnGrid2.UseVisualStyleBackColor = False
        '
        'lblThoiHan
        '
        Me.lblThoiHan.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblThoiHan.AutoSize = True
        Me.lblThoiHan.Location = New System.Drawing.Point(174, 22)
        Me.lblThoiHan.Name = "lblThoiHan"
        Me.lblThoiHan.Size = New System.Drawing.Size(53, 15)
        Me.lblThoiHan.TabIndex = 2
        Me.lblThoiHan.Text = ""
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "")
        Me.ImageList2.Images.SetKeyName(1, "")
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'MenuCSDT
        '
        Me.MenuCSDT.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFind, Me.mnuItem2})
        Me.MenuCSDT.Name = "MenuCSDT"
        Me.MenuCSDT.Size = New System.Drawing.Size(211, 48)
        '
        'mnuFind
        '
        Me.mnuFind.Name = "mnuFind"
        Me.mnuFind.Size = New System.Drawing.Size(210, 22)
        Me.mnuFind.Text = ""
        '
        'mnuItem2
        '
        Me.mnuItem2.Name = "mnuItem2"
        Me.mnuItem2.Size = New System.Drawing.Size(210, 22)
        Me.mnuItem2.Text = ""
        '
        'DanhSachHetHanHopDongForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(787, 543)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MaximumSize = New System.Drawing.Size(795, 570)
        Me.MinimumSize = New System.Drawing.Size(795, 570)
        Me.Name = "DanhSachHetHanHopDongForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Danh sách hết hạn hợp đồng"
        Me.gbBottom.ResumeLayout(False)
        Me.gbBottom.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.gbLeft.ResumeLayout(False)
        Me.gbLeft.PerformLayout()
        CType(Me.dtpToDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpFromDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbLookupDSCM.ResumeLayout(False)
        Me.gbComAppendix.ResumeLayout(False)
        CType(Me.c1w1dNgayHetHan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbGridGTKH.ResumeLayout(False)
        Me.gbGridGTKH.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuCSDT.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
