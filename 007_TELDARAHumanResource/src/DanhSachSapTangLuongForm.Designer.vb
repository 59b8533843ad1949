Partial Class DanhSachSapTangLuongForm
  Inherits CoreLib.FormBase16

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
      Me.components = New System.ComponentModel.Container()
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DanhSachSapTangLuongForm))
      Me.grpCommand = New System.Windows.Forms.GroupBox()
      Me.btnExport = New System.Windows.Forms.Button()
      Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
      Me.btnSave = New System.Windows.Forms.Button()
      Me.lblCount = New System.Windows.Forms.Label()
      Me.chkSelectAll = New System.Windows.Forms.CheckBox()
      Me.lblCount = New System.Windows.Forms.Label()
      Me.btnClose = New System.Windows.Forms.Button()
      Me.btnDelete = New System.Windows.Forms.Button()
      Me.btnApply = New System.Windows.Forms.Button()
      Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
      Me.grpFilter = New System.Windows.Forms.GroupBox()
      Me.btnSearch = New System.Windows.Forms.Button()
      Me.lblDateTo = New System.Windows.Forms.Label()
      Me.lblDateFrom = New System.Windows.Forms.Label()
      Me.txtDateTo = New C1.Win.C1Input.C1DateEdit()
      Me.txtDateFrom = New C1.Win.C1Input.C1DateEdit()
      Me.JUMonthCalendar1 = New System.Windows.Forms.MonthCalendar()
      Me.grpPeriod = New System.Windows.Forms.GroupBox()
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
      Me.grpList = New System.Windows.Forms.GroupBox()
      Me.GrList = New TELDARA.Controls.GridControl()
      Me.grpUpdate = New System.Windows.Forms.GroupBox()
      Me.cboSalLevel = New TELDARA.Controls.BitsComboBox()
      Me.btnUpdate = New System.Windows.Forms.Button()
      Me.btnCheckAll = New System.Windows.Forms.Button()
      Me.btnUncheckAll = New System.Windows.Forms.Button()
      Me.lblSalLevel = New System.Windows.Forms.Label()
      Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
      Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
      Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
      Me.mnuLink1 = New System.Windows.Forms.ToolStripMenuItem()
      Me.mnuLink2 = New System.Windows.Forms.ToolStripMenuItem()
      Me.grpCommand.SuspendLayout()
      Me.SplitContainer1.Panel1.SuspendLayout()
      Me.SplitContainer1.Panel2.SuspendLayout()
      Me.SplitContainer1.SuspendLayout()
      Me.grpFilter.SuspendLayout()
      CType(Me.txtDateTo, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.txtDateFrom, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.grpPeriod.SuspendLayout()
      Me.grpList.SuspendLayout()
      CType(Me.GrList, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.grpUpdate.SuspendLayout()
      CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.ContextMenuStrip1.SuspendLayout()
      Me.SuspendLayout()
      '
      'grpCommand
      '
      Me.grpCommand.Controls.Add(Me.btnExport)
      Me.grpCommand.Controls.Add(Me.btnSave)
      Me.grpCommand.Controls.Add(Me.lblCount)
      Me.grpCommand.Controls.Add(Me.chkSelectAll)
      Me.grpCommand.Controls.Add(Me.lblCount)
      Me.grpCommand.Controls.Add(Me.btnClose)
      Me.grpCommand.Controls.Add(Me.btnDelete)
      Me.grpCommand.Dock = System.Windows.Forms.DockStyle.Bottom
      Me.grpCommand.Location = New System.Drawing.Point(0, 500)
      Me.grpCommand.Name = "grpCommand"
      Me.grpCommand.Size = New System.Drawing.Size(578, 41)
      Me.grpCommand.TabIndex = 0
      Me.grpCommand.TabStop = False
      Me.grpCommand.Visible = False
      '
      'btnExport
      '
      Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.btnExport.BackColor = System.Drawing.Color.Transparent
      Me.btnExport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.btnExport.ImageIndex = 8
      Me.btnExport.ImageList = Me.ImageList
      Me.btnExport.Location = New System.Drawing.Point(419, 11)
      Me.btnExport.Name = "btnExport"
      Me.btnExport.Size = New System.Drawing.Size(78, 24)
      Me.btnExport.TabIndex = 2
      Me.btnExport.Text = "btnExport"
      Me.btnExport.UseVisualStyleBackColor = False
      Me.btnExport.Visible = False
      '
      'ImageList
      '
      Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
      Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
      Me.ImageList.Images.SetKeyName(0, "clear_glass-blue.png")
      Me.ImageList.Images.SetKeyName(1, "Remove.png")
      Me.ImageList.Images.SetKeyName(2, "package-select.png")
      Me.ImageList.Images.SetKeyName(3, "Comment.png")
      Me.ImageList.Images.SetKeyName(4, "Image04.png")
      Me.ImageList.Images.SetKeyName(5, "Image05.png")
      Me.ImageList.Images.SetKeyName(6, "Image06.png")
      Me.ImageList.Images.SetKeyName(7, "Image07.png")
      Me.ImageList.Images.SetKeyName(8, "Image08.png")
      Me.ImageList.Images.SetKeyName(9, "Image09.png")
      Me.ImageList.Images.SetKeyName(10, "Image10.png")
      Me.ImageList.Images.SetKeyName(11, "Image11.png")
      '
      'btnSave
      '
      Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.btnSave.BackColor = System.Drawing.Color.Transparent
      Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.btnSave.ImageIndex = 6
      Me.btnSave.ImageList = Me.ImageList
      Me.btnSave.Location = New System.Drawing.Point(341, 11)
      Me.btnSave.Name = "btnSave"
      Me.btnSave.Size = New System.Drawing.Size(78, 24)
      Me.btnSave.TabIndex = 0
      Me.btnSave.Text = "btnSave"
      Me.btnSave.UseVisualStyleBackColor = False
      '
      'lblStatus
      '
      Me.lblCount.AutoSize = True
      Me.lblCount.BackColor = System.Drawing.Color.Transparent
      Me.lblCount.Location = New System.Drawing.Point(228, 17)
      Me.lblCount.Name = "lblStatus"
      Me.lblCount.Size = New System.Drawing.Size(0, 15)
      Me.lblCount.TabIndex = 243
      '
      'chkSelectAll
      '
      Me.chkSelectAll.AutoSize = True
      Me.chkSelectAll.Checked = True
      Me.chkSelectAll.CheckState = System.Windows.Forms.CheckState.Checked
      Me.chkSelectAll.Location = New System.Drawing.Point(3, 16)
      Me.chkSelectAll.Name = "chkSelectAll"
      Me.chkSelectAll.Size = New System.Drawing.Size(99, 19)
      Me.chkSelectAll.TabIndex = 4
      Me.chkSelectAll.Text = "chkSelectAll"
      Me.chkSelectAll.UseVisualStyleBackColor = True
      '
      'lblCount
      '
      Me.lblCount.AutoSize = True
      Me.lblCount.BackColor = System.Drawing.Color.Transparent
      Me.lblCount.Location = New System.Drawing.Point(101, 18)
      Me.lblCount.Name = "lblCount"
      Me.lblCount.Size = New System.Drawing.Size(121, 15)
      Me.lblCount.TabIndex = 242
      Me.lblCount.Text = "lblCount"
      '
      'btnClose
      '
      Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.btnClose.BackColor = System.Drawing.Color.Transparent
      Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.btnClose.ImageIndex = 7
      Me.btnClose.ImageList = Me.ImageList
      Me.btnClose.Location = New System.Drawing.Point(497, 11)
      Me.btnClose.Name = "btnClose"
      Me.btnClose.Size = New System.Drawing.Size(78, 24)
      Me.btnClose.TabIndex = 3
      Me.btnClose.Text = "btnClose"
      Me.btnClose.UseVisualStyleBackColor = False
      '
      'btnDelete
      '
      Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.btnDelete.BackColor = System.Drawing.Color.Transparent
      Me.btnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.btnDelete.ImageIndex = 1
      Me.btnDelete.ImageList = Me.ImageList
      Me.btnDelete.Location = New System.Drawing.Point(419, 11)
      Me.btnDelete.Name = "btnDelete"
      Me.btnDelete.Size = New System.Drawing.Size(78, 24)
      Me.btnDelete.TabIndex = 1
      Me.btnDelete.Text = "Xóa"
      Me.btnDelete.UseVisualStyleBackColor = False
      '
      'btnApply
      '
      Me.btnApply.Anchor = System.Windows.Forms.AnchorStyles.None
      Me.btnApply.BackColor = System.Drawing.Color.Transparent
      Me.btnApply.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.btnApply.ImageIndex = 9
      Me.btnApply.ImageList = Me.ImageList
      Me.btnApply.Location = New System.Drawing.Point(128, 220)
      Me.btnApply.Name = "btnApply"
      Me.btnApply.Size = New System.Drawing.Size(60, 24)
      Me.btnApply.TabIndex = 10
      Me.btnApply.Text = "btnApply"
      Me.btnApply.UseVisualStyleBackColor = False
      '
      'SplitContainer1
      '
      Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
      Me.SplitContainer1.Name = "SplitContainer1"
      '
      'SplitContainer1.Panel1
      '
      Me.SplitContainer1.Panel1.Controls.Add(Me.grpFilter)
      '
      'SplitContainer1.Panel2
      '
      Me.SplitContainer1.Panel2.Controls.Add(Me.grpList)
      Me.SplitContainer1.Panel2.Controls.Add(Me.grpCommand)
      Me.SplitContainer1.Size = New System.Drawing.Size(781, 541)
      Me.SplitContainer1.SplitterDistance = 198
      Me.SplitContainer1.SplitterWidth = 5
      Me.SplitContainer1.TabIndex = 1
      '
      'grpFilter
      '
      Me.grpFilter.Controls.Add(Me.btnSearch)
      Me.grpFilter.Controls.Add(Me.lblDateTo)
      Me.grpFilter.Controls.Add(Me.lblDateFrom)
      Me.grpFilter.Controls.Add(Me.txtDateTo)
      Me.grpFilter.Controls.Add(Me.txtDateFrom)
      Me.grpFilter.Controls.Add(Me.JUMonthCalendar1)
      Me.grpFilter.Controls.Add(Me.grpPeriod)
      Me.grpFilter.Location = New System.Drawing.Point(0, 0)
      Me.grpFilter.Name = "grpFilter"
      Me.grpFilter.Size = New System.Drawing.Size(198, 541)
      Me.grpFilter.TabIndex = 0
      Me.grpFilter.TabStop = False
      '
      'btnSearch
      '
      Me.btnSearch.Anchor = System.Windows.Forms.AnchorStyles.None
      Me.btnSearch.BackColor = System.Drawing.Color.Transparent
      Me.btnSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.btnSearch.ImageIndex = 3
      Me.btnSearch.ImageList = Me.ImageList
      Me.btnSearch.Location = New System.Drawing.Point(111, 250)
      Me.btnSearch.Name = "btnSearch"
      Me.btnSearch.Size = New System.Drawing.Size(81, 24)
      Me.btnSearch.TabIndex = 9
      Me.btnSearch.Text = "Search"
      Me.btnSearch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      Me.btnSearch.UseVisualStyleBackColor = False
      '
      'lblDateTo
      '
      Me.lblDateTo.AutoSize = True
      Me.lblDateTo.Location = New System.Drawing.Point(3, 226)
      Me.lblDateTo.Name = "lblDateTo"
      Me.lblDateTo.Size = New System.Drawing.Size(62, 15)
      Me.lblDateTo.TabIndex = 8
      Me.lblDateTo.Text = "lblDateTo"
      '
      'lblDateFrom
      '
      Me.lblDateFrom.AutoSize = True
      Me.lblDateFrom.Location = New System.Drawing.Point(3, 199)
      Me.lblDateFrom.Name = "lblDateFrom"
      Me.lblDateFrom.Size = New System.Drawing.Size(54, 15)
      Me.lblDateFrom.TabIndex = 7
      Me.lblDateFrom.Text = "lblDateFrom"
      '
      'txtDateTo
      '
      Me.txtDateTo.DisplayFormat.CustomFormat = "dd/MM/yyyy"
      Me.txtDateTo.DisplayFormat.Inherit = CType(218, C1.Win.C1Input.FormatInfoInheritFlags)
      Me.txtDateTo.EditFormat.CustomFormat = "dd/MM/yyyy"
      Me.txtDateTo.EditFormat.Inherit = CType(218, C1.Win.C1Input.FormatInfoInheritFlags)
      Me.txtDateTo.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
      Me.txtDateTo.Location = New System.Drawing.Point(67, 223)
      Me.txtDateTo.Name = "txtDateTo"
      Me.txtDateTo.Size = New System.Drawing.Size(125, 21)
      Me.txtDateTo.TabIndex = 6
      Me.txtDateTo.Tag = Nothing
      Me.txtDateTo.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
      '
      'txtDateFrom
      '
      Me.txtDateFrom.DisplayFormat.CustomFormat = "dd/MM/yyyy"
      Me.txtDateFrom.DisplayFormat.Inherit = CType(218, C1.Win.C1Input.FormatInfoInheritFlags)
      Me.txtDateFrom.EditFormat.CustomFormat = "dd/MM/yyyy"
      Me.txtDateFrom.EditFormat.Inherit = CType(218, C1.Win.C1Input.FormatInfoInheritFlags)
      Me.txtDateFrom.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
      Me.txtDateFrom.Location = New System.Drawing.Point(67, 196)
      Me.txtDateFrom.Name = "txtDateFrom"
      Me.txtDateFrom.Size = New System.Drawing.Size(125, 21)
      Me.txtDateFrom.TabIndex = 5
      Me.txtDateFrom.Tag = Nothing
      Me.txtDateFrom.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
      '
      'JUMonthCalendar1
      '
      Me.JUMonthCalendar1.Location = New System.Drawing.Point(2, 9)
      Me.JUMonthCalendar1.MaxSelectionCount = 30
      Me.JUMonthCalendar1.Name = "JUMonthCalendar1"
      Me.JUMonthCalendar1.TabIndex = 4
      '
      'grpPeriod
      '
      Me.grpPeriod.Controls.Add(Me.btnApply)
      Me.grpPeriod.Controls.Add(Me.LinkLabel12)
      Me.grpPeriod.Controls.Add(Me.LinkLabel11)
      Me.grpPeriod.Controls.Add(Me.LinkLabel10)
      Me.grpPeriod.Controls.Add(Me.LinkLabel9)
      Me.grpPeriod.Controls.Add(Me.LinkLabel8)
      Me.grpPeriod.Controls.Add(Me.LinkLabel7)
      Me.grpPeriod.Controls.Add(Me.LinkLabel6)
      Me.grpPeriod.Controls.Add(Me.LinkLabel5)
      Me.grpPeriod.Controls.Add(Me.LinkLabel4)
      Me.grpPeriod.Controls.Add(Me.LinkLabel3)
      Me.grpPeriod.Controls.Add(Me.LinkLabel2)
      Me.grpPeriod.Controls.Add(Me.LinkLabel1)
      Me.grpPeriod.Location = New System.Drawing.Point(3, 280)
      Me.grpPeriod.Name = "grpPeriod"
      Me.grpPeriod.Size = New System.Drawing.Size(194, 250)
      Me.grpPeriod.TabIndex = 2
      Me.grpPeriod.TabStop = False
      Me.grpPeriod.Text = "chkSelectAll"
      '
      'LinkLabel12
      '
      Me.LinkLabel12.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
      Me.LinkLabel12.Location = New System.Drawing.Point(3, 207)
      Me.LinkLabel12.Name = "LinkLabel12"
      Me.LinkLabel12.Size = New System.Drawing.Size(188, 18)
      Me.LinkLabel12.TabIndex = 11
      Me.LinkLabel12.TabStop = True
      Me.LinkLabel12.Text = "LinkLabel12"
      '
      'LinkLabel11
      '
      Me.LinkLabel11.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
      Me.LinkLabel11.Location = New System.Drawing.Point(3, 189)
      Me.LinkLabel11.Name = "LinkLabel11"
      Me.LinkLabel11.Size = New System.Drawing.Size(188, 18)
      Me.LinkLabel11.TabIndex = 10
      Me.LinkLabel11.TabStop = True
      Me.LinkLabel11.Text = "LinkLabel11"
      '
      'LinkLabel10
      '
      Me.LinkLabel10.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
      Me.LinkLabel10.Location = New System.Drawing.Point(3, 171)
      Me.LinkLabel10.Name = "LinkLabel10"
      Me.LinkLabel10.Size = New System.Drawing.Size(188, 18)
      Me.LinkLabel10.TabIndex = 9
      Me.LinkLabel10.TabStop = True
      Me.LinkLabel10.Text = "LinkLabel10"
      '
      'LinkLabel9
      '
      Me.LinkLabel9.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
      Me.LinkLabel9.Location = New System.Drawing.Point(3, 153)
      Me.LinkLabel9.Name = "LinkLabel9"
      Me.LinkLabel9.Size = New System.Drawing.Size(188, 18)
      Me.LinkLabel9.TabIndex = 8
      Me.LinkLabel9.TabStop = True
      Me.LinkLabel9.Text = "LinkLabel9"
      '
      'LinkLabel8
      '
      Me.LinkLabel8.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
      Me.LinkLabel8.Location = New System.Drawing.Point(3, 136)
      Me.LinkLabel8.Name = "LinkLabel8"
      Me.LinkLabel8.Size = New System.Drawing.Size(188, 18)
      Me.LinkLabel8.TabIndex = 7
      Me.LinkLabel8.TabStop = True
      Me.LinkLabel8.Text = "LinkLabel8"
      '
      'LinkLabel7
      '
      Me.LinkLabel7.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
      Me.LinkLabel7.Location = New System.Drawing.Point(3, 120)
      Me.LinkLabel7.Name = "LinkLabel7"
      Me.LinkLabel7.Size = New System.Drawing.Size(188, 18)
      Me.LinkLabel7.TabIndex = 6
      Me.LinkLabel7.TabStop = True
      Me.LinkLabel7.Text = "LinkLabel7"
      '
      'LinkLabel6
      '
      Me.LinkLabel6.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
      Me.LinkLabel6.Location = New System.Drawing.Point(3, 104)
      Me.LinkLabel6.Name = "LinkLabel6"
      Me.LinkLabel6.Size = New System.Drawing.Size(188, 18)
      Me.LinkLabel6.TabIndex = 5
      Me.LinkLabel6.TabStop = True
      Me.LinkLabel6.Text = "LinkLabel6"
      '
      'LinkLabel5
      '
      Me.LinkLabel5.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
      Me.LinkLabel5.Location = New System.Drawing.Point(3, 87)
      Me.LinkLabel5.Name = "LinkLabel5"
      Me.LinkLabel5.Size = New System.Drawing.Size(188, 18)
      Me.LinkLabel5.TabIndex = 4
      Me.LinkLabel5.TabStop = True
      Me.LinkLabel5.Text = "LinkLabel5"
      '
      'LinkLabel4
      '
      Me.LinkLabel4.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
      Me.LinkLabel4.Location = New System.Drawing.Point(3, 70)
      Me.LinkLabel4.Name = "LinkLabel4"
      Me.LinkLabel4.Size = New System.Drawing.Size(188, 18)
      Me.LinkLabel4.TabIndex = 3
      Me.LinkLabel4.TabStop = True
      Me.LinkLabel4.Text = "LinkLabel4"
      '
      'LinkLabel3
      '
      Me.LinkLabel3.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
      Me.LinkLabel3.Location = New System.Drawing.Point(3, 53)
      Me.LinkLabel3.Name = "LinkLabel3"
      Me.LinkLabel3.Size = New System.Drawing.Size(188, 18)
      Me.LinkLabel3.TabIndex = 2
      Me.LinkLabel3.TabStop = True
      Me.LinkLabel3.Text = "LinkLabel3"
      '
      'LinkLabel2
      '
      Me.LinkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
      Me.LinkLabel2.Location = New System.Drawing.Point(3, 35)
      Me.LinkLabel2.Name = "LinkLabel2"
      Me.LinkLabel2.Size = New System.Drawing.Size(188, 18)
      Me.LinkLabel2.TabIndex = 1
      Me.LinkLabel2.TabStop = True
      Me.LinkLabel2.Text = "LinkLabel2"
      '
      'LinkLabel1
      '
      Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
      Me.LinkLabel1.Location = New System.Drawing.Point(3, 17)
      Me.LinkLabel1.Name = "LinkLabel1"
      Me.LinkLabel1.Size = New System.Drawing.Size(188, 18)
      Me.LinkLabel1.TabIndex = 0
      Me.LinkLabel1.TabStop = True
      Me.LinkLabel1.Text = "LinkLabel1"
      '
      'grpList
      '
      Me.grpList.Controls.Add(Me.GrList)
      Me.grpList.Controls.Add(Me.grpUpdate)
      Me.grpList.Dock = System.Windows.Forms.DockStyle.Fill
      Me.grpList.Location = New System.Drawing.Point(0, 0)
      Me.grpList.Name = "grpList"
      Me.grpList.Size = New System.Drawing.Size(578, 500)
      Me.grpList.TabIndex = 0
      Me.grpList.TabStop = False
      Me.grpList.Text = "grpList"
      '
      'GrList
      '
      Me.GrList.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
      Me.GrList.AutoGenerateColumns = False
      Me.GrList.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
      Me.GrList.ColumnAutoWidth = True
      Me.GrList.ColumnInfo = resources.GetString("GrList.ColumnInfo")
      Me.GrList.CopyWithHeader = False
      Me.GrList.CultureType = TELDARA.Controls.GridControl.enmCultureType.Vietnamese
      Me.GrList.DateFormat = "dd/MM/yyyy"
      Me.GrList.DateTimeFormat = ""
      Me.GrList.DecimalAutoFormat = True
      Me.GrList.DecimalDigits = 2
      Me.GrList.DecimalFormat = "N2"
      Me.GrList.Dock = System.Windows.Forms.DockStyle.Fill
      Me.GrList.ExtendLastCol = True
      Me.GrList.IsEditable = False
      Me.GrList.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
      Me.GrList.Location = New System.Drawing.Point(3, 17)
      Me.GrList.Name = "GrList"
      Me.GrList.NumberFormat = ""
      Me.GrList.RowNumberVisible = True
      Me.GrList.Rows.Count = 4
      Me.GrList.Rows.DefaultSize = -1
      Me.GrList.SaveLayout = True
      Me.GrList.ScrollBars = System.Windows.Forms.ScrollBars.Both
      Me.GrList.SearchPanelScrollBars = System.Windows.Forms.ScrollBars.None
      Me.GrList.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.RowRange
      Me.GrList.ShowCursor = True
      Me.GrList.Size = New System.Drawing.Size(572, 428)
      Me.GrList.StyleInfo = resources.GetString("GrList.StyleInfo")
      Me.GrList.TabIndex = 1
      '
      'grpUpdate
      '
      Me.grpUpdate.Controls.Add(Me.cboSalLevel)
      Me.grpUpdate.Controls.Add(Me.btnUpdate)
      Me.grpUpdate.Controls.Add(Me.btnCheckAll)
      Me.grpUpdate.Controls.Add(Me.btnUncheckAll)
      Me.grpUpdate.Controls.Add(Me.lblSalLevel)
      Me.grpUpdate.Dock = System.Windows.Forms.DockStyle.Bottom
      Me.grpUpdate.Location = New System.Drawing.Point(3, 445)
      Me.grpUpdate.Name = "grpUpdate"
      Me.grpUpdate.Size = New System.Drawing.Size(572, 52)
      Me.grpUpdate.TabIndex = 1
      Me.grpUpdate.TabStop = False
      Me.grpUpdate.Visible = False
      '
      'cboSalLevel
      '
      Me.cboSalLevel.Anchor = System.Windows.Forms.AnchorStyles.None
      Me.cboSalLevel.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Suggest
      Me.cboSalLevel.BackColor = System.Drawing.SystemColors.Window
      Me.cboSalLevel.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.None
      Me.cboSalLevel.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
      Me.cboSalLevel.ColumnCount = 1
      Me.cboSalLevel.DataSource = Nothing
      Me.cboSalLevel.DisplayMember = Nothing
      Me.cboSalLevel.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
      Me.cboSalLevel.DropDownBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
      Me.cboSalLevel.DropDownForeColor = System.Drawing.Color.Black
      Me.cboSalLevel.DropDownWidth = 141
      Me.cboSalLevel.ForeColor = System.Drawing.SystemColors.WindowText
      Me.cboSalLevel.FormattingEnabled = False
      Me.cboSalLevel.IntegralHeight = False
      Me.cboSalLevel.IsRequired = False
      Me.cboSalLevel.LoadDataType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
      Me.cboSalLevel.Location = New System.Drawing.Point(233, 18)
      Me.cboSalLevel.Locked = False
      Me.cboSalLevel.MatchRequired = True
      Me.cboSalLevel.MaxDropDownItems = 30
      Me.cboSalLevel.Name = "cboSalLevel"
      Me.cboSalLevel.SelectedValue = Nothing
      Me.cboSalLevel.SelectedValue = Nothing
      Me.cboSalLevel.Size = New System.Drawing.Size(251, 22)
      Me.cboSalLevel.TabIndex = 3
      '
      'btnUpdate
      '
      Me.btnUpdate.Anchor = System.Windows.Forms.AnchorStyles.None
      Me.btnUpdate.BackColor = System.Drawing.Color.Transparent
      Me.btnUpdate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.btnUpdate.ImageIndex = 3
      Me.btnUpdate.ImageList = Me.ImageList
      Me.btnUpdate.Location = New System.Drawing.Point(484, 16)
      Me.btnUpdate.Name = "btnUpdate"
      Me.btnUpdate.Size = New System.Drawing.Size(70, 24)
      Me.btnUpdate.TabIndex = 4
      Me.btnUpdate.Text = "btnUpdate"
      Me.btnUpdate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      Me.btnUpdate.UseVisualStyleBackColor = False
      '
      'btnCheckAll
      '
      Me.btnCheckAll.Anchor = System.Windows.Forms.AnchorStyles.None
      Me.btnCheckAll.BackColor = System.Drawing.Color.Transparent
      Me.btnCheckAll.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.btnCheckAll.ImageIndex = 0
      Me.btnCheckAll.ImageList = Me.ImageList
      Me.btnCheckAll.Location = New System.Drawing.Point(18, 17)
      Me.btnCheckAll.Name = "btnCheckAll"
      Me.btnCheckAll.Size = New System.Drawing.Size(64, 24)
      Me.btnCheckAll.TabIndex = 0
      Me.btnCheckAll.Text = "btnCheckAll"
      Me.btnCheckAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      Me.btnCheckAll.UseVisualStyleBackColor = False
      '
      'btnUncheckAll
      '
      Me.btnUncheckAll.Anchor = System.Windows.Forms.AnchorStyles.None
      Me.btnUncheckAll.BackColor = System.Drawing.Color.Transparent
      Me.btnUncheckAll.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.btnUncheckAll.ImageIndex = 1
      Me.btnUncheckAll.ImageList = Me.ImageList
      Me.btnUncheckAll.Location = New System.Drawing.Point(81, 17)
      Me.btnUncheckAll.Name = "btnUncheckAll"
      Me.btnUncheckAll.Size = New System.Drawing.Size(64, 24)
      Me.btnUncheckAll.TabIndex = 1
      Me.btnUncheckAll.Text = "btnUncheckAll"
      Me.btnUncheckAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      Me.btnUncheckAll.UseVisualStyleBackColor = False
      '
      'lblSalLevel
      '
      Me.lblSalLevel.Anchor = System.Windows.Forms.AnchorStyles.None
      Me.lblSalLevel.AutoSize = True
      Me.lblSalLevel.Location = New System.Drawing.Point(174, 22)
      Me.lblSalLevel.Name = "lblSalLevel"
      Me.lblSalLevel.Size = New System.Drawing.Size(53, 15)
      Me.lblSalLevel.TabIndex = 2
      Me.lblSalLevel.Text = "Xếp loại"
      '
      'ImageList1
      '
      Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
      Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
      Me.ImageList1.Images.SetKeyName(0, "")
      Me.ImageList1.Images.SetKeyName(1, "")
      '
      'ErrorProvider1
      '
      Me.ErrorProvider1.ContainerControl = Me
      '
      'ContextMenuStrip1
      '
      Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLink1, Me.mnuLink2})
      Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
      Me.ContextMenuStrip1.Size = New System.Drawing.Size(211, 48)
      '
      'mnuLink1
      '
      Me.mnuLink1.Name = "mnuLink1"
      Me.mnuLink1.Size = New System.Drawing.Size(210, 22)
      Me.mnuLink1.Text = "LinkLabel1"
      '
      'mnuLink2
      '
      Me.mnuLink2.Name = "mnuLink2"
      Me.mnuLink2.Size = New System.Drawing.Size(210, 22)
      Me.mnuLink2.Text = "LinkLabel2"
      '
      'DanhSachSapTangLuongForm
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.ClientSize = New System.Drawing.Size(787, 543)
      Me.Controls.Add(Me.SplitContainer1)
      Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.KeyPreview = True
      Me.MaximumSize = New System.Drawing.Size(795, 570)
      Me.MinimumSize = New System.Drawing.Size(795, 570)
      Me.Name = "DanhSachSapTangLuongForm"
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
      Me.Text = "Danh sách sắp tăng lương"
      Me.grpCommand.ResumeLayout(False)
      Me.grpCommand.PerformLayout()
      Me.SplitContainer1.Panel1.ResumeLayout(False)
      Me.SplitContainer1.Panel2.ResumeLayout(False)
      Me.SplitContainer1.ResumeLayout(False)
      Me.grpFilter.ResumeLayout(False)
      Me.grpFilter.PerformLayout()
      CType(Me.txtDateTo, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.txtDateFrom, System.ComponentModel.ISupportInitialize).EndInit()
      Me.grpPeriod.ResumeLayout(False)
      Me.grpList.ResumeLayout(False)
      CType(Me.GrList, System.ComponentModel.ISupportInitialize).EndInit()
      Me.grpUpdate.ResumeLayout(False)
      Me.grpUpdate.PerformLayout()
      CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ContextMenuStrip1.ResumeLayout(False)
      Me.ResumeLayout(False)

  End Sub

End Class
