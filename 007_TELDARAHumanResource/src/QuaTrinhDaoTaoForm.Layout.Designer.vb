Partial Public Class QuaTrinhDaoTaoForm
    Inherits TELDARA.CoreLib.FormBase16

    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QuaTrinhDaoTaoForm))
        Me.GridData = New TELDARA.Controls.GridControl()
        Me.tbtxtNhom = New TELDARA.Controls.GridControl()
        Me.lblTitle5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.richTextBox1 = New TELDARA.Controls.TreeViewControl()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.tbddlTinhTrangNB = New TELDARA.Controls.BitsComboBox()
        Me.tip1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tbbtnBoNhiem = New System.Windows.Forms.ToolStripButton()
        Me.tbbtnBiKyLuat = New System.Windows.Forms.ToolStripButton()
        Me.tbbtnQuaTrinh = New System.Windows.Forms.ToolStripButton()
        Me.tbbtnHopDong = New System.Windows.Forms.ToolStripButton()
        Me.tbbtnNghiOm = New System.Windows.Forms.ToolStripButton()
        Me.tbbtnPhieuHoSo = New System.Windows.Forms.ToolStripButton()
        Me.tbbtnNhatKyCongTac = New System.Windows.Forms.ToolStripButton()
        Me.tbbtnAnHangThangCaNhan = New System.Windows.Forms.ToolStripButton()
        Me.tbbtn2 = New System.Windows.Forms.ToolStripButton()
        Me.tbbtnPhieuAnh = New System.Windows.Forms.ToolStripButton()
        Me.lblTitle1 = New System.Windows.Forms.ToolStripLabel()
        CType(Me.GridData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbtxtNhom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tip1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GridData
        '
        Me.GridData.AllowEditing = False
        Me.GridData.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.GridData.AutoResize = False
        Me.GridData.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.GridData.CanExport = True
        Me.GridData.ColumnInfo = resources.GetString("GridData.ColumnInfo")
        Me.GridData.CopyWithHeader = False
        Me.GridData.CultureType = TELDARA.Controls.GridControl.enmCultureType.Vietnamese
        Me.GridData.DateFormat = ""
        Me.GridData.ExportFileName = ""
        Me.GridData.ExtendLastCol = True
        Me.GridData.FixedColumnCount = 2
        Me.GridData.KeyColumn = ""
        Me.GridData.ShowRowIndex = True
        Me.GridData.HighlightOnFocus = True
        Me.GridData.ShowSummaryRow = False
        Me.GridData.Location = New System.Drawing.Point(236, 51)
        Me.GridData.Name = "GridData"
        Me.GridData.ParentColumn = ""
        Me.GridData.RememberLayout = True
        Me.GridData.Rows.DefaultSize = -1
        Me.GridData.SaveLayout = True
        Me.GridData.DefaultScrollBars = System.Windows.Forms.ScrollBars.None
        Me.GridData.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.GridData.ScrollBarsOnEmpty = System.Windows.Forms.ScrollBars.None
        Me.GridData.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.GridData.ShowCursor = True
        Me.GridData.Size = New System.Drawing.Size(548, 263)
        Me.GridData.StyleInfo = resources.GetString("GridData.StyleInfo")
        Me.GridData.TabIndex = 2
        '
        'tbtxtNhom
        '
        Me.tbtxtNhom.AllowEditing = False
        Me.tbtxtNhom.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.tbtxtNhom.AutoResize = False
        Me.tbtxtNhom.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.tbtxtNhom.CanExport = True
        Me.tbtxtNhom.ColumnInfo = resources.GetString("tbtxtNhom.ColumnInfo")
        Me.tbtxtNhom.CopyWithHeader = False
        Me.tbtxtNhom.CultureType = TELDARA.Controls.GridControl.enmCultureType.Vietnamese
        Me.tbtxtNhom.DateFormat = ""
        Me.tbtxtNhom.ExportFileName = ""
        Me.tbtxtNhom.ExtendLastCol = True
        Me.tbtxtNhom.FixedColumnCount = 2
        Me.tbtxtNhom.KeyColumn = ""
        Me.tbtxtNhom.ShowRowIndex = True
        Me.tbtxtNhom.HighlightOnFocus = True
        Me.tbtxtNhom.ShowSummaryRow = False
        Me.tbtxtNhom.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.tbtxtNhom.Location = New System.Drawing.Point(236, 352)
        Me.tbtxtNhom.Name = "tbtxtNhom"
        Me.tbtxtNhom.ParentColumn = ""
        Me.tbtxtNhom.RememberLayout = True
        Me.tbtxtNhom.Rows.DefaultSize = -1
        Me.tbtxtNhom.SaveLayout = True
        Me.tbtxtNhom.DefaultScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tbtxtNhom.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tbtxtNhom.ScrollBarsOnEmpty = System.Windows.Forms.ScrollBars.None
        Me.tbtxtNhom.Size = New System.Drawing.Size(548, 144)
        Me.tbtxtNhom.StyleInfo = resources.GetString("tbtxtNhom.StyleInfo")
        Me.tbtxtNhom.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label6.Location = New System.Drawing.Point(240, 328)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(178, 15)
        Me.Label6.TabIndex = 222
        Me.Label6.Text = "Chọn tình trạng nghỉ cũ (nếu có)"
        '
        'lblTitle5
        '
        Me.lblTitle5.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle5.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle5.Name = "lblTitle5"
        Me.lblTitle5.Size = New System.Drawing.Size(787, 48)
        Me.lblTitle5.TabIndex = 224
        Me.lblTitle5.Text = ""
        Me.lblTitle5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'richTextBox1
        '
        Me.richTextBox1.BackColor = System.Drawing.Color.White
        Me.richTextBox1.DisplayColumn = ""
        Me.richTextBox1.KeyColumn = ""
        Me.richTextBox1.ParentColumn = ""
        Me.richTextBox1.ForeColor = System.Drawing.Color.Black
        Me.richTextBox1.ImageColumn = ""
        Me.richTextBox1.ImageIndex = 4
        Me.richTextBox1.SelectedImageIndex = 7
        Me.richTextBox1.ImageKey = ""
        Me.richTextBox1.LabelEdit = False
        Me.richTextBox1.Location = New System.Drawing.Point(4, 79)
        Me.richTextBox1.Name = "richTextBox1"
        Me.richTextBox1.RootText = ""
        Me.richTextBox1.StateImageList = Nothing
        Me.richTextBox1.StateImageList = Nothing
        Me.richTextBox1.Size = New System.Drawing.Size(216, 417)
        Me.richTextBox1.SortColumn = ""
        Me.richTextBox1.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label11.Location = New System.Drawing.Point(428, 328)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(216, 20)
        Me.Label11.TabIndex = 225
        '
        'tbddlTinhTrangNB
        '
        Me.tbddlTinhTrangNB.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.tbddlTinhTrangNB.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.tbddlTinhTrangNB.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.suggest
        Me.tbddlTinhTrangNB.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.FixedFlat
        Me.tbddlTinhTrangNB.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tbddlTinhTrangNB.DisplayColumn = 1
        Me.tbddlTinhTrangNB.DataSource = Nothing
        Me.tbddlTinhTrangNB.DisplayMember = Nothing
        Me.tbddlTinhTrangNB.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.tbddlTinhTrangNB.HighlightBackColor = System.Drawing.Color.FromArgb(193, 210, 238)
        Me.tbddlTinhTrangNB.HighlightForeColor = System.Drawing.Color.Black
        Me.tbddlTinhTrangNB.BorderColor = System.Drawing.Color.Gray
        Me.tbddlTinhTrangNB.EnabledAddNew = False
        Me.tbddlTinhTrangNB.EnabledMultiSelect = False
        Me.tbddlTinhTrangNB.EnabledOptionAll = False
        Me.tbddlTinhTrangNB.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.Application
        Me.tbddlTinhTrangNB.Location = New System.Drawing.Point(4, 51)
        Me.tbddlTinhTrangNB.MultiColumn = False
        Me.tbddlTinhTrangNB.LimitToList = True
        Me.tbddlTinhTrangNB.MaxDropDownItems = 30
        Me.tbddlTinhTrangNB.Name = "tbddlTinhTrangNB"
        Me.tbddlTinhTrangNB.SelectedValue = Nothing
        Me.tbddlTinhTrangNB.SelectedValue = Nothing
        Me.tbddlTinhTrangNB.Size = New System.Drawing.Size(218, 22)
        Me.tbddlTinhTrangNB.TabIndex = 227
        '
        'tip1
        '
        Me.tip1.ContainerControl = Me
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbbtnBoNhiem, Me.tbbtnBiKyLuat, Me.tbbtnQuaTrinh, Me.tbbtnHopDong, Me.tbbtnNghiOm, Me.tbbtnPhieuHoSo, Me.tbbtnNhatKyCongTac, Me.tbbtnAnHangThangCaNhan, Me.tbbtn2, Me.tbbtnPhieuAnh, Me.lblTitle1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 518)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.AllowMerge = False
        Me.ToolStrip1.Size = New System.Drawing.Size(787, 25)
        Me.ToolStrip1.TabIndex = 244
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tbbtnBoNhiem
        '
        Me.tbbtnBoNhiem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbbtnBoNhiem.Image = CType(resources.GetObject("tbbtnBoNhiem.Image"), System.Drawing.Image)
        Me.tbbtnBoNhiem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbbtnBoNhiem.Name = "tbbtnBoNhiem"
        Me.tbbtnBoNhiem.Size = New System.Drawing.Size(53, 22)
        Me.tbbtnBoNhiem.Text = "Sổ BH"
        Me.tbbtnBoNhiem.ToolTipText = ""
        '
        'tbbtnBiKyLuat
        '
        Me.tbbtnBiKyLuat.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbbtnBiKyLuat.Image = My.Resources.Resources.Prison
        Me.tbbtnBiKyLuat.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbbtnBiKyLuat.Name = "tbbtnBiKyLuat"
        Me.tbbtnBiKyLuat.Size = New System.Drawing.Size(73, 22)
        Me.tbbtnBiKyLuat.Text = "Kỷ luật"
        Me.tbbtnBiKyLuat.Visible = False
        '
        'tbbtnQuaTrinh
        '
        Me.tbbtnQuaTrinh.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbbtnQuaTrinh.Image = My.Resources.Resources.Timeline
        Me.tbbtnQuaTrinh.ImageTransparentColor = System.Drawing.Color.Black
        Me.tbbtnQuaTrinh.Name = "tbbtnQuaTrinh"
        Me.tbbtnQuaTrinh.Size = New System.Drawing.Size(71, 22)
        Me.tbbtnQuaTrinh.Text = "Quá trình"
        Me.tbbtnQuaTrinh.Visible = False
        '
        'tbbtnHopDong
        '
        Me.tbbtnHopDong.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbbtnHopDong.Image = My.Resources.Resources.NewContract
        Me.tbbtnHopDong.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbbtnHopDong.Name = "tbbtnHopDong"
        Me.tbbtnHopDong.Size = New System.Drawing.Size(90, 22)
        Me.tbbtnHopDong.Text = "Hợp đồng"
        '
        'tbbtnNghiOm
        '
        Me.tbbtnNghiOm.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbbtnNghiOm.Image = My.Resources.Resources.DoctorBag
        Me.tbbtnNghiOm.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbbtnNghiOm.Name = "tbbtnNghiOm"
        Me.tbbtnNghiOm.Size = New System.Drawing.Size(66, 22)
        Me.tbbtnNghiOm.Text = "Nghỉ ốm"
        '
        'tbbtnPhieuHoSo
        '
        Me.tbbtnPhieuHoSo.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbbtnPhieuHoSo.Image = My.Resources.Resources.Books
        Me.tbbtnPhieuHoSo.ImageTransparentColor = System.Drawing.Color.Black
        Me.tbbtnPhieuHoSo.Name = "tbbtnPhieuHoSo"
        Me.tbbtnPhieuHoSo.Size = New System.Drawing.Size(73, 22)
        Me.tbbtnPhieuHoSo.Text = "Hồ Sơ"
        Me.tbbtnPhieuHoSo.Visible = False
        '
        'tbbtnNhatKyCongTac
        '
        Me.tbbtnNhatKyCongTac.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbbtnNhatKyCongTac.Image = My.Resources.Resources.Calendar
        Me.tbbtnNhatKyCongTac.ImageTransparentColor = System.Drawing.Color.Black
        Me.tbbtnNhatKyCongTac.Name = "tbbtnNhatKyCongTac"
        Me.tbbtnNhatKyCongTac.Size = New System.Drawing.Size(57, 22)
        Me.tbbtnNhatKyCongTac.Text = "Nhật ký"
        '
        'tbbtnAnHangThangCaNhan
        '
        Me.tbbtnAnHangThangCaNhan.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbtnAnHangThangCaNhan.Image = My.Resources.Resources.Attendance
        Me.tbbtnAnHangThangCaNhan.ImageTransparentColor = System.Drawing.Color.Black
        Me.tbbtnAnHangThangCaNhan.Name = "tbbtnAnHangThangCaNhan"
        Me.tbbtnAnHangThangCaNhan.Size = New System.Drawing.Size(23, 22)
        Me.tbbtnAnHangThangCaNhan.Text = ""
        '
        'tbbtn2
        '
        Me.tbbtn2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbtn2.Image = My.Resources.Resources.Star2
        Me.tbbtn2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbbtn2.Name = "tbbtn2"
        Me.tbbtn2.Size = New System.Drawing.Size(23, 22)
        Me.tbbtn2.Text = ""
        '
        'tbbtnPhieuAnh
        '
        Me.tbbtnPhieuAnh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbtnPhieuAnh.Image = My.Resources.Resources.Camera
        Me.tbbtnPhieuAnh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbbtnPhieuAnh.Name = "tbbtnPhieuAnh"
        Me.tbbtnPhieuAnh.Size = New System.Drawing.Size(23, 22)
        Me.tbbtnPhieuAnh.Text = "Ảnh đại"
        '
        'lblTitle1
        '
        Me.lblTitle1.Name = "lblTitle1"
        Me.lblTitle1.Size = New System.Drawing.Size(13, 22)
        Me.lblTitle1.Text = "0"
        '
        'QuaTrinhDaoTaoForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(787, 543)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.tbddlTinhTrangNB)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.richTextBox1)
        Me.Controls.Add(Me.GridData)
        Me.Controls.Add(Me.tbtxtNhom)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblTitle5)
        Me.KeyPreview = True
        Me.Name = "QuaTrinhDaoTaoForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Quá trình biến động"
        CType(Me.GridData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbtxtNhom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tip1, System.ComponentModel.ISupportInitialize).EndInit()
        InitLayoutNames()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public WithEvents GridData As TELDARA.Controls.GridControl
    Friend WithEvents tbtxtNhom As TELDARA.Controls.GridControl
    Friend WithEvents lblTitle5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents richTextBox1 As TELDARA.Controls.TreeViewControl
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents tbddlTinhTrangNB As TELDARA.Controls.BitsComboBox
    Friend WithEvents tip1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Public WithEvents tbbtnBoNhiem As System.Windows.Forms.ToolStripButton
    Public WithEvents tbbtnBiKyLuat As System.Windows.Forms.ToolStripButton
    Public WithEvents tbbtnQuaTrinh As System.Windows.Forms.ToolStripButton
    Public WithEvents tbbtnHopDong As System.Windows.Forms.ToolStripButton
    Public WithEvents tbbtnNghiOm As System.Windows.Forms.ToolStripButton
    Public WithEvents tbbtnPhieuHoSo As System.Windows.Forms.ToolStripButton
    Public WithEvents tbbtnNhatKyCongTac As System.Windows.Forms.ToolStripButton
    Public WithEvents tbbtnAnHangThangCaNhan As System.Windows.Forms.ToolStripButton
    Public WithEvents tbbtn2 As System.Windows.Forms.ToolStripButton
    Public WithEvents tbbtnPhieuAnh As System.Windows.Forms.ToolStripButton
    Public WithEvents lblTitle1 As System.Windows.Forms.ToolStripLabel
End Class
