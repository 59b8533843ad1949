Partial Class frmChitietphieuSPNhanvien
    Inherits TELDARA.CoreLib.FormBase16


    'Required by the Windows Form Designer
    Private components As System.ComponentModel.Container


    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChitietphieuSPNhanvien))
        Me.GbTimKiem = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboNhanVien = New TELDARA.Controls.BitsComboBox
        Me.cbSoPhieu = New C1.Win.C1Input.C1DropDownControl
        Me.dtpNgay = New C1.Win.C1Input.C1DateEdit
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtDienGiai = New C1.Win.C1Input.C1TextBox
        Me.tbToolbarChitiet = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton11 = New System.Windows.Forms.ToolStripButton
        Me.ErrProviders = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Gphieu = New TELDARA.Controls.GridControl
        Me.mnuXoa = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.XoaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GbThongTinChung = New System.Windows.Forms.GroupBox
        Me.Gchitiet = New TELDARA.Controls.GridControl
        Me.GbThongTin = New System.Windows.Forms.GroupBox
        Me.GbTimKiem.SuspendLayout()
        CType(Me.cbSoPhieu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpNgay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDienGiai, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbToolbarChitiet.SuspendLayout()
        CType(Me.ErrProviders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Gphieu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuXoa.SuspendLayout()
        Me.GbThongTinChung.SuspendLayout()
        CType(Me.Gchitiet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GbThongTin.SuspendLayout()
        Me.SuspendLayout()
        '
        'GbTimKiem
        '
        Me.GbTimKiem.Controls.Add(Me.Label3)
        Me.GbTimKiem.Controls.Add(Me.cboNhanVien)
        Me.GbTimKiem.Controls.Add(Me.cbSoPhieu)
        Me.GbTimKiem.Controls.Add(Me.dtpNgay)
        Me.GbTimKiem.Controls.Add(Me.Label4)
        Me.GbTimKiem.Controls.Add(Me.Label1)
        Me.GbTimKiem.Controls.Add(Me.Label2)
        Me.GbTimKiem.Controls.Add(Me.txtDienGiai)
        Me.GbTimKiem.Dock = System.Windows.Forms.DockStyle.Top
        Me.GbTimKiem.Location = New System.Drawing.Point(0, 0)
        Me.GbTimKiem.Name = "GbTimKiem"
        Me.GbTimKiem.Size = New System.Drawing.Size(779, 63)
        Me.GbTimKiem.TabIndex = 0
        Me.GbTimKiem.TabStop = False
        Me.GbTimKiem.Text = ""
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(474, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 20)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = ""
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboNhanVien
        '
        Me.cboNhanVien.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Append
        Me.cboNhanVien.BackColor = System.Drawing.SystemColors.Window
        Me.cboNhanVien.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.None
        Me.cboNhanVien.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboNhanVien.ColumnIndex = 1
        Me.cboNhanVien.DataCode = Nothing
        Me.cboNhanVien.DataSource = Nothing
        Me.cboNhanVien.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboNhanVien.DropDownBorderColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cboNhanVien.ForeColor = System.Drawing.Color.Black
        Me.cboNhanVien.HighlightColor = System.Drawing.SystemColors.Highlight
        Me.cboNhanVien.IntegralHeight = False
        Me.cboNhanVien.IsCheckList = False
        Me.cboNhanVien.IsNullable = False
        Me.cboNhanVien.ListSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        Me.cboNhanVien.Location = New System.Drawing.Point(545, 15)
        Me.cboNhanVien.MatchCase = False
        Me.cboNhanVien.MatchFirstChar = True
        Me.cboNhanVien.MaxDropDownItems = 30
        Me.cboNhanVien.Name = "cboNhanVien"
        Me.cboNhanVien.SelectedItem = Nothing
        Me.cboNhanVien.SelectedValue = Nothing
        Me.cboNhanVien.Size = New System.Drawing.Size(228, 22)
        Me.cboNhanVien.TabIndex = 5
        '
        'cbSoPhieu
        '
        Me.cbSoPhieu.BorderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.cbSoPhieu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cbSoPhieu.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cbSoPhieu.Location = New System.Drawing.Point(94, 16)
        Me.cbSoPhieu.Name = "cbSoPhieu"
        Me.cbSoPhieu.Size = New System.Drawing.Size(144, 19)
        Me.cbSoPhieu.TabIndex = 1
        Me.cbSoPhieu.Tag = Nothing
        Me.cbSoPhieu.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.Modal
        '
        'dtpNgay
        '
        Me.dtpNgay.BorderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.dtpNgay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtpNgay.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.dtpNgay.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.dtpNgay.FormatType = C1.Win.C1Input.FormatTypeEnum.ShortDate
        Me.dtpNgay.Location = New System.Drawing.Point(323, 18)
        Me.dtpNgay.Name = "dtpNgay"
        Me.dtpNgay.Size = New System.Drawing.Size(139, 18)
        Me.dtpNgay.TabIndex = 3
        Me.dtpNgay.Tag = Nothing
        Me.dtpNgay.Value = New Date(2005, 10, 4, 0, 0, 0, 0)
        Me.dtpNgay.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(2, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = ""
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(3, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = ""
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(244, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = ""
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDienGiai
        '
        Me.txtDienGiai.BorderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.txtDienGiai.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDienGiai.Location = New System.Drawing.Point(92, 42)
        Me.txtDienGiai.Name = "txtDienGiai"
        Me.txtDienGiai.Size = New System.Drawing.Size(681, 19)
        Me.txtDienGiai.TabIndex = 7
        Me.txtDienGiai.Tag = Nothing
        '
        'tbToolbarChitiet
        '
        Me.tbToolbarChitiet.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tbToolbarChitiet.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbToolbarChitiet.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripButton3, Me.ToolStripButton4, Me.ToolStripButton5, Me.ToolStripButton6, Me.ToolStripButton7, Me.ToolStripButton8, Me.ToolStripLabel1, Me.ToolStripButton9, Me.ToolStripButton10, Me.ToolStripButton11})
        Me.tbToolbarChitiet.Location = New System.Drawing.Point(0, 509)
        Me.tbToolbarChitiet.Name = "tbToolbarChitiet"
        Me.tbToolbarChitiet.ShowItemToolTips = False
        Me.tbToolbarChitiet.Size = New System.Drawing.Size(779, 25)
        Me.tbToolbarChitiet.TabIndex = 2
        Me.tbToolbarChitiet.Text = "tbToolbarChitiet"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(57, 22)
        Me.ToolStripButton1.Text = ""
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(136, 22)
        Me.ToolStripButton2.Text = ""
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(53, 22)
        Me.ToolStripButton3.Text = ""
        Me.ToolStripButton3.ToolTipText = ""
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(90, 22)
        Me.ToolStripButton4.Text = ""
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(73, 22)
        Me.ToolStripButton5.Text = ""
        Me.ToolStripButton5.Visible = False
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(71, 22)
        Me.ToolStripButton6.Text = ""
        Me.ToolStripButton6.Visible = False
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(66, 22)
        Me.ToolStripButton7.Text = ""
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton8.Image = CType(resources.GetObject("ToolStripButton8.Image"), System.Drawing.Image)
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(73, 22)
        Me.ToolStripButton8.Text = ""
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(213, 22)
        Me.ToolStripLabel1.Text = ""
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.Image = CType(resources.GetObject("ToolStripButton9.Image"), System.Drawing.Image)
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(86, 20)
        Me.ToolStripButton9.Text = ""
        Me.ToolStripButton9.Visible = False
        '
        'ToolStripButton10
        '
        Me.ToolStripButton10.Image = CType(resources.GetObject("ToolStripButton10.Image"), System.Drawing.Image)
        Me.ToolStripButton10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton10.Name = "ToolStripButton10"
        Me.ToolStripButton10.Size = New System.Drawing.Size(71, 22)
        Me.ToolStripButton10.Text = ""
        Me.ToolStripButton10.Visible = False
        '
        'ToolStripButton11
        '
        Me.ToolStripButton11.Image = CType(resources.GetObject("ToolStripButton11.Image"), System.Drawing.Image)
        Me.ToolStripButton11.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton11.Name = "ToolStripButton11"
        Me.ToolStripButton11.Size = New System.Drawing.Size(85, 22)
        Me.ToolStripButton11.Text = ""
        Me.ToolStripButton11.Visible = False
        '
        'ErrProviders
        '
        Me.ErrProviders.ContainerControl = Me
        '
        'Gphieu
        '
        Me.Gphieu.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.Gphieu.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.Gphieu.AutoSizeColumn = False
        Me.Gphieu.ColumnInfo = resources.GetString("Gphieu.ColumnInfo")
        Me.Gphieu.ContextMenuStrip = Me.mnuXoa
        Me.Gphieu.CountRows = False
        Me.Gphieu.CultureType = TELDARA.Controls.GridControl.enmCultureType.Vietnamese
        Me.Gphieu.DateFormat = ""
        Me.Gphieu.DataMember = ""
        Me.Gphieu.DisplayNumber = True
        Me.Gphieu.DecimalPlaces = 2
        Me.Gphieu.DisplayFormat = ""
        Me.Gphieu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Gphieu.EditOnEnter = True
        Me.Gphieu.ExtendLastCol = True
        Me.Gphieu.FilterRow = False
        Me.Gphieu.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Gphieu.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Gphieu.Location = New System.Drawing.Point(3, 17)
        Me.Gphieu.Name = "Gphieu"
        Me.Gphieu.OrderBy = ""
        Me.Gphieu.RowHeader = True
        Me.Gphieu.Rows.DefaultSize = -1
        Me.Gphieu.ShowRowNumber = True
        Me.Gphieu.ScrollBarsHeader = System.Windows.Forms.ScrollBars.None
        Me.Gphieu.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.Gphieu.ScrollBarsFooter = System.Windows.Forms.ScrollBars.None
        Me.Gphieu.Size = New System.Drawing.Size(262, 426)
        Me.Gphieu.StyleInfo = resources.GetString("Gphieu.StyleInfo")
        Me.Gphieu.TabIndex = 0
        '
        'mnuXoa
        '
        Me.mnuXoa.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.XoaToolStripMenuItem})
        Me.mnuXoa.Name = "mnuXoa"
        Me.mnuXoa.Size = New System.Drawing.Size(95, 26)
        '
        'XoaToolStripMenuItem
        '
        Me.XoaToolStripMenuItem.Name = "XoaToolStripMenuItem"
        Me.XoaToolStripMenuItem.Size = New System.Drawing.Size(94, 22)
        Me.XoaToolStripMenuItem.Text = "Xoá"
        '
        'GbThongTinChung
        '
        Me.GbThongTinChung.Controls.Add(Me.Gchitiet)
        Me.GbThongTinChung.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GbThongTinChung.Location = New System.Drawing.Point(268, 63)
        Me.GbThongTinChung.Name = "GbThongTinChung"
        Me.GbThongTinChung.Size = New System.Drawing.Size(511, 446)
        Me.GbThongTinChung.TabIndex = 2
        Me.GbThongTinChung.TabStop = False
        Me.GbThongTinChung.Text = ""
        '
        'Gchitiet
        '
        Me.Gchitiet.AutoSizeColumn = True
        Me.Gchitiet.ColumnInfo = resources.GetString("Gchitiet.ColumnInfo")
        Me.Gchitiet.CountRows = False
        Me.Gchitiet.CultureType = TELDARA.Controls.GridControl.enmCultureType.Vietnamese
        Me.Gchitiet.DateFormat = ""
        Me.Gchitiet.DataMember = ""
        Me.Gchitiet.DisplayNumber = True
        Me.Gchitiet.DecimalPlaces = 2
        Me.Gchitiet.DisplayFormat = ""
        Me.Gchitiet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Gchitiet.EditOnEnter = True
        Me.Gchitiet.FilterRow = False
        Me.Gchitiet.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Gchitiet.Location = New System.Drawing.Point(3, 17)
        Me.Gchitiet.Name = "Gchitiet"
        Me.Gchitiet.OrderBy = ""
        Me.Gchitiet.RowHeader = True
        Me.Gchitiet.Rows.DefaultSize = -1
        Me.Gchitiet.ShowRowNumber = True
        Me.Gchitiet.ScrollBarsHeader = System.Windows.Forms.ScrollBars.None
        Me.Gchitiet.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.Gchitiet.ScrollBarsFooter = System.Windows.Forms.ScrollBars.None
        Me.Gchitiet.Size = New System.Drawing.Size(505, 426)
        Me.Gchitiet.StyleInfo = resources.GetString("Gchitiet.StyleInfo")
        Me.Gchitiet.TabIndex = 0
        '
        'GbThongTin
        '
        Me.GbThongTin.Controls.Add(Me.Gphieu)
        Me.GbThongTin.Dock = System.Windows.Forms.DockStyle.Left
        Me.GbThongTin.Location = New System.Drawing.Point(0, 63)
        Me.GbThongTin.Name = "GbThongTin"
        Me.GbThongTin.Size = New System.Drawing.Size(268, 446)
        Me.GbThongTin.TabIndex = 1
        Me.GbThongTin.TabStop = False
        Me.GbThongTin.Text = ""
        '
        'frmChitietphieuSPNhanvien
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(779, 534)
        Me.Controls.Add(Me.GbThongTinChung)
        Me.Controls.Add(Me.GbThongTin)
        Me.Controls.Add(Me.GbTimKiem)
        Me.Controls.Add(Me.tbToolbarChitiet)
        Me.KeyPreview = True
        Me.Name = "frmChitietphieuSPNhanvien"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Quyết định tiếp nhận"
        Me.Title = "Quyết định tiếp nhận"
        Me.GbTimKiem.ResumeLayout(False)
        CType(Me.cbSoPhieu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpNgay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDienGiai, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbToolbarChitiet.ResumeLayout(False)
        Me.tbToolbarChitiet.PerformLayout()
        CType(Me.ErrProviders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Gphieu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuXoa.ResumeLayout(False)
        Me.GbThongTinChung.ResumeLayout(False)
        CType(Me.Gchitiet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GbThongTin.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


    Friend WithEvents GbTimKiem As System.Windows.Forms.GroupBox
    Friend WithEvents cboNhanVien As TELDARA.Controls.BitsComboBox
    Friend WithEvents cbSoPhieu As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents dtpNgay As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDienGiai As C1.Win.C1Input.C1TextBox
    Friend WithEvents tbToolbarChitiet As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton10 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton11 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ErrProviders As System.Windows.Forms.ErrorProvider
    Friend WithEvents Gphieu As TELDARA.Controls.GridControl
    Friend WithEvents mnuXoa As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents XoaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GbThongTinChung As System.Windows.Forms.GroupBox
    Friend WithEvents Gchitiet As TELDARA.Controls.GridControl
    Friend WithEvents GbThongTin As System.Windows.Forms.GroupBox
End Class
