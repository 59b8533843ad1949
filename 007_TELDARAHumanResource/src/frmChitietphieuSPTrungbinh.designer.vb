Partial Class frmChitietphieuSPTrungbinh
    Inherits TELDARA.CoreLib.FormBase16

    Dim components As System.ComponentModel.Container

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChitietphieuSPTrungbinh))
        Me.Group = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboType = New TELDARA.Controls.BitsComboBox()
        Me.CheckLuong_But = New C1.Win.C1Input.C1DropDownControl()
        Me.dteMonth = New C1.Win.C1Input.C1DateEdit()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Salary = New C1.Win.C1Input.C1TextBox()
        Me.mToolStrip = New System.Windows.Forms.ToolStrip()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarButton8 = New System.Windows.Forms.ToolStripButton()
        Me.lblStatus = New System.Windows.Forms.ToolStripLabel()
        Me.ToolBarButton9 = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarButton10 = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarButton11 = New System.Windows.Forms.ToolStripButton()
        Me.ErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GridMaster = New TELDARA.Controls.GridControl()
        Me.GridMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuTollbarDropItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.grpDetail = New System.Windows.Forms.GroupBox()
        Me.GridMaster2 = New TELDARA.Controls.GridControl()
        Me.grpList = New System.Windows.Forms.GroupBox()
        Me.Group.SuspendLayout()
        CType(Me.CheckLuong_But, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Salary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mToolStrip.SuspendLayout()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridMaster, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GridMenu.SuspendLayout()
        Me.grpDetail.SuspendLayout()
        CType(Me.GridMaster2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpList.SuspendLayout()
        Me.SuspendLayout()
        '
        'Group
        '
        Me.Group.Controls.Add(Me.Label1)
        Me.Group.Controls.Add(Me.cboType)
        Me.Group.Controls.Add(Me.CheckLuong_But)
        Me.Group.Controls.Add(Me.dteMonth)
        Me.Group.Controls.Add(Me.Label2)
        Me.Group.Controls.Add(Me.Label3)
        Me.Group.Controls.Add(Me.Label4)
        Me.Group.Controls.Add(Me.Salary)
        Me.Group.Dock = System.Windows.Forms.DockStyle.Top
        Me.Group.Location = New System.Drawing.Point(0, 0)
        Me.Group.Name = "Group"
        Me.Group.Size = New System.Drawing.Size(779, 74)
        Me.Group.TabIndex = 0
        Me.Group.TabStop = False
        Me.Group.Text = "Group"
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(474, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 20)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Label1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboType
        '
        Me.cboType.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.AutoFill
        Me.cboType.BackColor = System.Drawing.SystemColors.Window
        Me.cboType.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.None
        Me.cboType.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboType.ColumnCount = 1
        Me.cboType.DataSource = Nothing
        Me.cboType.DisplayMember = Nothing
        Me.cboType.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboType.FocusColor = System.Drawing.Color.FromArgb(193, 210, 238)
        Me.cboType.ForeColor = System.Drawing.Color.Black
        Me.cboType.HighlightForeColor = System.Drawing.Color.White
        Me.cboType.IntegralHeight = False
        Me.cboType.IsRequired = False
        Me.cboType.IsMultiSelect = False
        Me.cboType.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        Me.cboType.Location = New System.Drawing.Point(545, 15)
        Me.cboType.MultiColumn = False
        Me.cboType.LimitToList = True
        Me.cboType.MaxDropDownItems = 30
        Me.cboType.Name = "cboType"
        Me.cboType.SelectedValue = Nothing
        Me.cboType.SelectedValue = Nothing
        Me.cboType.Size = New System.Drawing.Size(228, 22)
        Me.cboType.TabIndex = 5
        '
        'CheckLuong_But
        '
        Me.CheckLuong_But.BorderColor = System.Drawing.Color.FromArgb(177, 187, 198)
        Me.CheckLuong_But.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CheckLuong_But.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.CheckLuong_But.Location = New System.Drawing.Point(94, 16)
        Me.CheckLuong_But.Name = "CheckLuong_But"
        Me.CheckLuong_But.Size = New System.Drawing.Size(144, 19)
        Me.CheckLuong_But.TabIndex = 1
        Me.CheckLuong_But.Tag = Nothing
        Me.CheckLuong_But.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.Modal
        '
        'dteMonth
        '
        Me.dteMonth.BorderColor = System.Drawing.Color.FromArgb(177, 187, 198)
        Me.dteMonth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dteMonth.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.dteMonth.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.dteMonth.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.dteMonth.Location = New System.Drawing.Point(323, 18)
        Me.dteMonth.Name = "dteMonth"
        Me.dteMonth.Size = New System.Drawing.Size(139, 18)
        Me.dteMonth.TabIndex = 3
        Me.dteMonth.Tag = Nothing
        Me.dteMonth.Value = New Date(2005, 10, 4, 0, 0, 0, 0)
        Me.dteMonth.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(2, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Label2"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(3, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 20)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Label3"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(244, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 20)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Label4"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Salary
        '
        Me.Salary.BorderColor = System.Drawing.Color.FromArgb(177, 187, 198)
        Me.Salary.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Salary.Location = New System.Drawing.Point(92, 42)
        Me.Salary.Name = "Salary"
        Me.Salary.Size = New System.Drawing.Size(681, 19)
        Me.Salary.TabIndex = 7
        Me.Salary.Tag = Nothing
        '
        'mToolStrip
        '
        Me.mToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.mToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.mToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton5, Me.ToolBarButton6, Me.ToolBarButton7, Me.ToolBarButton8, Me.lblStatus, Me.ToolBarButton9, Me.ToolBarButton10, Me.ToolBarButton11})
        Me.mToolStrip.Location = New System.Drawing.Point(0, 509)
        Me.mToolStrip.Name = "mToolStrip"
        Me.mToolStrip.ShowItemToolTips = False
        Me.mToolStrip.Size = New System.Drawing.Size(779, 25)
        Me.mToolStrip.TabIndex = 2
        Me.mToolStrip.Text = "mToolStrip"
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Image = CType(resources.GetObject("ToolBarButton1.Image"), System.Drawing.Image)
        Me.ToolBarButton1.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Size = New System.Drawing.Size(57, 22)
        Me.ToolBarButton1.Text = "ToolBarButton1"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Image = CType(resources.GetObject("ToolBarButton2.Image"), System.Drawing.Image)
        Me.ToolBarButton2.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Size = New System.Drawing.Size(136, 22)
        Me.ToolBarButton2.Text = "ToolBarButton2"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolBarButton3.Image = CType(resources.GetObject("ToolBarButton3.Image"), System.Drawing.Image)
        Me.ToolBarButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Size = New System.Drawing.Size(53, 22)
        Me.ToolBarButton3.Text = "ToolBarButton3"
        Me.ToolBarButton3.ToolTipText = "ToolBarButton3"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolBarButton4.Image = CType(resources.GetObject("ToolBarButton4.Image"), System.Drawing.Image)
        Me.ToolBarButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Size = New System.Drawing.Size(90, 22)
        Me.ToolBarButton4.Text = "ToolBarButton4"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolBarButton5.Image = CType(resources.GetObject("ToolBarButton5.Image"), System.Drawing.Image)
        Me.ToolBarButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Size = New System.Drawing.Size(73, 22)
        Me.ToolBarButton5.Text = "ToolBarButton5"
        Me.ToolBarButton5.Visible = False
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolBarButton6.Image = CType(resources.GetObject("ToolBarButton6.Image"), System.Drawing.Image)
        Me.ToolBarButton6.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolBarButton6.Name = "ToolBarButton6"
        Me.ToolBarButton6.Size = New System.Drawing.Size(71, 22)
        Me.ToolBarButton6.Text = "ToolBarButton6"
        Me.ToolBarButton6.Visible = False
        '
        'ToolBarButton7
        '
        Me.ToolBarButton7.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolBarButton7.Image = CType(resources.GetObject("ToolBarButton7.Image"), System.Drawing.Image)
        Me.ToolBarButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarButton7.Name = "ToolBarButton7"
        Me.ToolBarButton7.Size = New System.Drawing.Size(66, 22)
        Me.ToolBarButton7.Text = "ToolBarButton7"
        '
        'ToolBarButton8
        '
        Me.ToolBarButton8.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolBarButton8.Image = CType(resources.GetObject("ToolBarButton8.Image"), System.Drawing.Image)
        Me.ToolBarButton8.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolBarButton8.Name = "ToolBarButton8"
        Me.ToolBarButton8.Size = New System.Drawing.Size(73, 22)
        Me.ToolBarButton8.Text = "ToolBarButton8"
        '
        'lblStatus
        '
        Me.lblStatus.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(213, 22)
        Me.lblStatus.Text = "lblStatus"
        '
        'ToolBarButton9
        '
        Me.ToolBarButton9.Image = CType(resources.GetObject("ToolBarButton9.Image"), System.Drawing.Image)
        Me.ToolBarButton9.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolBarButton9.Name = "ToolBarButton9"
        Me.ToolBarButton9.Size = New System.Drawing.Size(86, 20)
        Me.ToolBarButton9.Text = "ToolBarButton9"
        Me.ToolBarButton9.Visible = False
        '
        'ToolBarButton10
        '
        Me.ToolBarButton10.Image = CType(resources.GetObject("ToolBarButton10.Image"), System.Drawing.Image)
        Me.ToolBarButton10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarButton10.Name = "ToolBarButton10"
        Me.ToolBarButton10.Size = New System.Drawing.Size(71, 22)
        Me.ToolBarButton10.Text = "ToolBarButton10"
        Me.ToolBarButton10.Visible = False
        '
        'ToolBarButton11
        '
        Me.ToolBarButton11.Image = CType(resources.GetObject("ToolBarButton11.Image"), System.Drawing.Image)
        Me.ToolBarButton11.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarButton11.Name = "ToolBarButton11"
        Me.ToolBarButton11.Size = New System.Drawing.Size(85, 22)
        Me.ToolBarButton11.Text = "ToolBarButton11"
        Me.ToolBarButton11.Visible = False
        '
        'ErrorProvider
        '
        Me.ErrorProvider.ContainerControl = Me
        '
        'GridMaster
        '
        Me.GridMaster.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.GridMaster.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.GridMaster.AutoResize = False
        Me.GridMaster.ColumnInfo = resources.GetString("GridMaster.ColumnInfo")
        Me.GridMaster.ContextMenuStrip = Me.GridMenu
        Me.GridMaster.AllowCopy = False
        Me.GridMaster.CultureType = TELDARA.Controls.GridControl.enmCultureType.Vietnamese
        Me.GridMaster.DateFormat = ""
        Me.GridMaster.DecimalFormat = ""
        Me.GridMaster.UseDecimal = True
        Me.GridMaster.DecimalPlaces = 2
        Me.GridMaster.DecimalSeparator = ""
        Me.GridMaster.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridMaster.ExtendLastCol = True
        Me.GridMaster.AutoSearch = True
        Me.GridMaster.HighlightRow = False
        Me.GridMaster.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.GridMaster.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.GridMaster.Location = New System.Drawing.Point(3, 17)
        Me.GridMaster.Name = "GridMaster"
        Me.GridMaster.NumberFormat = ""
        Me.GridMaster.ShowRowNumber = True
        Me.GridMaster.Rows.DefaultSize = -1
        Me.GridMaster.ShowCursor = True
        Me.GridMaster.DefaultScrollBars = System.Windows.Forms.ScrollBars.None
        Me.GridMaster.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.GridMaster.FrozenScrollBars = System.Windows.Forms.ScrollBars.None
        Me.GridMaster.Size = New System.Drawing.Size(262, 415)
        Me.GridMaster.StyleInfo = resources.GetString("GridMaster.StyleInfo")
        Me.GridMaster.TabIndex = 0
        '
        'GridMenu
        '
        Me.GridMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuTollbarDropItem1})
        Me.GridMenu.Name = "GridMenu"
        Me.GridMenu.Size = New System.Drawing.Size(95, 26)
        '
        'MenuTollbarDropItem1
        '
        Me.MenuTollbarDropItem1.Name = "MenuTollbarDropItem1"
        Me.MenuTollbarDropItem1.Size = New System.Drawing.Size(94, 22)
        Me.MenuTollbarDropItem1.Text = "MenuTollbarDropItem1"
        '
        'grpDetail
        '
        Me.grpDetail.Controls.Add(Me.GridMaster2)
        Me.grpDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpDetail.Location = New System.Drawing.Point(268, 74)
        Me.grpDetail.Name = "grpDetail"
        Me.grpDetail.Size = New System.Drawing.Size(511, 435)
        Me.grpDetail.TabIndex = 2
        Me.grpDetail.TabStop = False
        Me.grpDetail.Text = "grpDetail"
        '
        'GridMaster2
        '
        Me.GridMaster2.AutoResize = True
        Me.GridMaster2.ColumnInfo = resources.GetString("GridMaster2.ColumnInfo")
        Me.GridMaster2.AllowCopy = False
        Me.GridMaster2.CultureType = TELDARA.Controls.GridControl.enmCultureType.Vietnamese
        Me.GridMaster2.DateFormat = ""
        Me.GridMaster2.DecimalFormat = ""
        Me.GridMaster2.UseDecimal = True
        Me.GridMaster2.DecimalPlaces = 2
        Me.GridMaster2.DecimalSeparator = ""
        Me.GridMaster2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridMaster2.ExtendLastCol = True
        Me.GridMaster2.HighlightRow = False
        Me.GridMaster2.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.GridMaster2.Location = New System.Drawing.Point(3, 17)
        Me.GridMaster2.Name = "GridMaster2"
        Me.GridMaster2.NumberFormat = ""
        Me.GridMaster2.ShowRowNumber = True
        Me.GridMaster2.Rows.DefaultSize = -1
        Me.GridMaster2.ShowCursor = True
        Me.GridMaster2.DefaultScrollBars = System.Windows.Forms.ScrollBars.None
        Me.GridMaster2.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.GridMaster2.FrozenScrollBars = System.Windows.Forms.ScrollBars.None
        Me.GridMaster2.Size = New System.Drawing.Size(505, 415)
        Me.GridMaster2.StyleInfo = resources.GetString("GridMaster2.StyleInfo")
        Me.GridMaster2.TabIndex = 1
        '
        'grpList
        '
        Me.grpList.Controls.Add(Me.GridMaster)
        Me.grpList.Dock = System.Windows.Forms.DockStyle.Left
        Me.grpList.Location = New System.Drawing.Point(0, 74)
        Me.grpList.Name = "grpList"
        Me.grpList.Size = New System.Drawing.Size(268, 435)
        Me.grpList.TabIndex = 1
        Me.grpList.TabStop = False
        Me.grpList.Text = "grpList"
        '
        'frmChitietphieuSPTrungbinh
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(779, 534)
        Me.Controls.Add(Me.grpDetail)
        Me.Controls.Add(Me.grpList)
        Me.Controls.Add(Me.Group)
        Me.Controls.Add(Me.mToolStrip)
        Me.KeyPreview = True
        Me.Name = "frmChitietphieuSPTrungbinh"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmChitietphieuSPTrungbinh"
        Me.Caption = "frmChitietphieuSPTrungbinh"
        Me.Group.ResumeLayout(False)
        CType(Me.CheckLuong_But, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteMonth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Salary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mToolStrip.ResumeLayout(False)
        Me.mToolStrip.PerformLayout()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridMaster, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GridMenu.ResumeLayout(False)
        Me.grpDetail.ResumeLayout(False)
        CType(Me.GridMaster2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpList.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Group As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboType As TELDARA.Controls.BitsComboBox
    Friend WithEvents CheckLuong_But As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents dteMonth As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Salary As C1.Win.C1Input.C1TextBox
    Friend WithEvents mToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarButton10 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents GridMaster As TELDARA.Controls.GridControl
    Friend WithEvents GridMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuTollbarDropItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents grpDetail As System.Windows.Forms.GroupBox
    Friend WithEvents GridMaster2 As TELDARA.Controls.GridControl
    Friend WithEvents grpList As System.Windows.Forms.GroupBox
End Class
