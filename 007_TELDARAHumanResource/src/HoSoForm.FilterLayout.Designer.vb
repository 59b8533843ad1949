Partial Class HoSoForm
    Inherits TELDARA.CoreLib.FormBase16

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HoSoForm))
        Me.components = New System.ComponentModel.Container()
        Me.imgList = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.DockingTab1 = New C1.Win.C1Command.C1DockingTab()
        Me.DockingTabPage1 = New C1.Win.C1Command.C1DockingTabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnHuy = New System.Windows.Forms.Button()
        Me.btnNhan = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbBP = New TELDARA.Controls.BitsComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cmbFQuoc_tich = New TELDARA.Controls.BitsComboBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.cmbFNoi_sinh = New TELDARA.Controls.BitsComboBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.cmbFDan_toc = New TELDARA.Controls.BitsComboBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtFMa_dt = New C1.Win.C1Input.C1TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.grpDefaultSetting = New System.Windows.Forms.GroupBox()
        Me.pnlDefaultSetting = New System.Windows.Forms.Panel()
        Me.C1Date_BD_BHXH = New C1.Win.C1Input.C1DateEdit()
        Me.GrpHDLD = New System.Windows.Forms.GroupBox()
        Me.C1Date_HD_BD = New C1.Win.C1Input.C1DateEdit()
        Me.C1Date_HD_KT = New C1.Win.C1Input.C1DateEdit()
        Me.optFTatca = New C1.Win.C1Input.RadioButton()
        Me.optFNu = New C1.Win.C1Input.RadioButton()
        Me.optFNam = New C1.Win.C1Input.RadioButton()
        Me.cmbFchinh_tri = New TELDARA.Controls.BitsComboBox()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DockingTab1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockingTab1.SuspendLayout()
        Me.DockingTabPage1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.txtFMa_dt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDefaultSetting.SuspendLayout()
        Me.pnlDefaultSetting.SuspendLayout()
        CType(Me.C1Date_BD_BHXH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpHDLD.SuspendLayout()
        CType(Me.C1Date_HD_BD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Date_HD_KT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optFTatca, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optFNu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optFNam, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imgList
        '
        Me.imgList.ImageStream = CType(resources.GetObject("imgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgList.TransparentColor = System.Drawing.Color.Transparent
        If Me.imgList.Images.Count = 0 Then Me.imgList.Images.AddStrip(New System.Drawing.Bitmap(80, 16)) ' its five icons, blank
        Me.imgList.Images.SetKeyName(0, "ONemployee_ico.GIF")
        Me.imgList.Images.SetKeyName(1, "Allemployee_ico.GIF")
        Me.imgList.Images.SetKeyName(2, "ReadPrimary_but_16x16.GIF")
        Me.imgList.Images.SetKeyName(3, "Apply_but_16x16.GIF")
        Me.imgList.Images.SetKeyName(4, "Report_but_16x16.GIF")
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'DockingTab1
        '
        Me.DockingTab1.Controls.Add(Me.DockingTabPage1)
        Me.DockingTab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DockingTab1.ImageList = Me.imgList
        Me.DockingTab1.Location = New System.Drawing.Point(0, 0)
        Me.DockingTab1.Name = "DockingTab1"
        Me.DockingTab1.Size = New System.Drawing.Size(536, 96)
        Me.DockingTab1.TabIndex = 46
        Me.DockingTab1.TabsSpacing = 4
        Me.DockingTab1.TabStyle = C1.Win.C1Command.TabStyleEnum.Bitmap
        Me.DockingTab1.VisualStyle = C1.Win.C1Command.VisualStyle.Office2013White
        Me.DockingTab1.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2016Colorful
        '
        'DockingTabPage1
        '
        Me.DockingTabPage1.Controls.Add(Me.Panel1)
        Me.DockingTabPage1.ImageIndex = 1
        Me.DockingTabPage1.Location = New System.Drawing.Point(1, 26)
        Me.DockingTabPage1.Name = "DockingTabPage1"
        Me.DockingTabPage1.Size = New System.Drawing.Size(534, 69)
        Me.DockingTabPage1.Tag = "00010000"
        Me.DockingTabPage1.Text = "Tìm kiếm theo điều kiện"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnRefresh)
        Me.Panel1.Controls.Add(Me.btnHuy)
        Me.Panel1.Controls.Add(Me.btnNhan)
        Me.Panel1.Location = New System.Drawing.Point(49, 13)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(438, 32)
        Me.Panel1.TabIndex = 3
        '
        'btnRefresh
        '
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRefresh.ImageIndex = 2
        Me.btnRefresh.ImageList = Me.imgList
        Me.btnRefresh.Location = New System.Drawing.Point(12, 4)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(96, 25)
        Me.btnRefresh.TabIndex = 3
        Me.btnRefresh.Text = "  Nguyên mẫu"
        Me.btnRefresh.UseVisualStyleBackColor = False
        '
        'btnHuy
        '
        Me.btnHuy.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHuy.Location = New System.Drawing.Point(233, 4)
        Me.btnHuy.Name = "btnHuy"
        Me.btnHuy.Size = New System.Drawing.Size(96, 25)
        Me.btnHuy.TabIndex = 5
        Me.btnHuy.Text = "Bỏ lọc"
        Me.btnHuy.UseVisualStyleBackColor = False
        '
        'btnNhan
        '
        Me.btnNhan.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNhan.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNhan.ImageIndex = 3
        Me.btnNhan.ImageList = Me.imgList
        Me.btnNhan.Location = New System.Drawing.Point(120, 4)
        Me.btnNhan.Name = "btnNhan"
        Me.btnNhan.Size = New System.Drawing.Size(100, 25)
        Me.btnNhan.TabIndex = 4
        Me.btnNhan.Text = " Lọc"
        Me.btnNhan.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbFchinh_tri)
        Me.GroupBox1.Controls.Add(Me.cmbBP)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.cmbFQuoc_tich)
        Me.GroupBox1.Controls.Add(Me.Label53)
        Me.GroupBox1.Controls.Add(Me.cmbFNoi_sinh)
        Me.GroupBox1.Controls.Add(Me.Label37)
        Me.GroupBox1.Controls.Add(Me.cmbFDan_toc)
        Me.GroupBox1.Controls.Add(Me.Label36)
        Me.GroupBox1.Controls.Add(Me.Label33)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.Label30)
        Me.GroupBox1.Controls.Add(Me.txtFMa_dt)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Location = New System.Drawing.Point(0, 96)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(536, 127)
        Me.GroupBox1.TabIndex = 602
        Me.GroupBox1.TabStop = False
        '
        'cmbBP
        '
        Me.cmbBP.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.None
        Me.cmbBP.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.FixedSingle
        Me.cmbBP.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbBP.ColumnNum = 2
        Me.cmbBP.DataColumns = Nothing
        Me.cmbBP.Datasource = Nothing
        Me.cmbBP.DisplayMember = Nothing
        Me.cmbBP.DrawMode = System.Windows.Forms.DrawMode.Normal
        Me.cmbBP.DropDownArrowBackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmbBP.DropDownBackColor = System.Drawing.Color.Empty
        Me.cmbBP.DropDownForeColor = System.Drawing.Color.Black
        Me.cmbBP.DropDownWidth = 220
        Me.cmbBP.GridLineColor = System.Drawing.Color.LightGray
        Me.cmbBP.GridLineHorizontal = True
        Me.cmbBP.GridLineVertical = True
        Me.cmbBP.HighlightBorderColor = System.Drawing.Color.Blue
        Me.cmbBP.HighlightBorderOnMouseEvents = True
        Me.cmbBP.IsBusy = False
        Me.cmbBP.ItemHeight = 24
        Me.cmbBP.Location = New System.Drawing.Point(398, 90)
        Me.cmbBP.LoadingType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        Me.cmbBP.LockItem = False
        Me.cmbBP.ManagingFastMouseMoving = True
        Me.cmbBP.ManagingFastMouseMovingInterval = 20
        Me.cmbBP.MaxDropDownItems = 10
        Me.cmbBP.Name = "cmbBP"
        Me.cmbBP.NormalBorderColor = System.Drawing.Color.FromArgb(CType(CType(164, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(186, Byte), Integer))
        Me.cmbBP.SelectedBits = Nothing
        Me.cmbBP.SelectedInfo = Nothing
        Me.cmbBP.Size = New System.Drawing.Size(126, 25)
        Me.cmbBP.TabIndex = 5
        Me.cmbBP.ValueMember = Nothing
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(241, 50)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(69, 17)
        Me.Label19.TabIndex = 303
        Me.Label19.Text = "Giới tính(F)"
        '
        'cmbFQuoc_tich
        '
        Me.cmbFQuoc_tich.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.None
        Me.cmbFQuoc_tich.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.FixedSingle
        Me.cmbFQuoc_tich.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbFQuoc_tich.ColumnNum = 2
        Me.cmbFQuoc_tich.DataColumns = Nothing
        Me.cmbFQuoc_tich.Datasource = Nothing
        Me.cmbFQuoc_tich.DisplayMember = Nothing
        Me.cmbFQuoc_tich.DrawMode = System.Windows.Forms.DrawMode.Normal
        Me.cmbFQuoc_tich.DropDownArrowBackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmbFQuoc_tich.DropDownBackColor = System.Drawing.Color.Empty
        Me.cmbFQuoc_tich.DropDownForeColor = System.Drawing.Color.Black
        Me.cmbFQuoc_tich.DropDownWidth = 220
        Me.cmbFQuoc_tich.GridLineColor = System.Drawing.Color.LightGray
        Me.cmbFQuoc_tich.GridLineHorizontal = True
        Me.cmbFQuoc_tich.GridLineVertical = True
        Me.cmbFQuoc_tich.HighlightBorderColor = System.Drawing.Color.Blue
        Me.cmbFQuoc_tich.HighlightBorderOnMouseEvents = True
        Me.cmbFQuoc_tich.IsBusy = False
        Me.cmbFQuoc_tich.ItemHeight = 24
        Me.cmbFQuoc_tich.Location = New System.Drawing.Point(95, 69)
        Me.cmbFQuoc_tich.LoadingType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        Me.cmbFQuoc_tich.LockItem = False
        Me.cmbFQuoc_tich.ManagingFastMouseMoving = True
        Me.cmbFQuoc_tich.ManagingFastMouseMovingInterval = 20
        Me.cmbFQuoc_tich.MaxDropDownItems = 10
        Me.cmbFQuoc_tich.Name = "cmbFQuoc_tich"
        Me.cmbFQuoc_tich.NormalBorderColor = System.Drawing.Color.FromArgb(CType(CType(164, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(186, Byte), Integer))
        Me.cmbFQuoc_tich.SelectedBits = Nothing
        Me.cmbFQuoc_tich.SelectedInfo = Nothing
        Me.cmbFQuoc_tich.Size = New System.Drawing.Size(141, 25)
        Me.cmbFQuoc_tich.TabIndex = 5
        Me.cmbFQuoc_tich.ValueMember = Nothing
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(10, 72)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(76, 17)
        Me.Label53.TabIndex = 298
        Me.Label53.Text = "Quốc tịch(F)"
        '
        'cmbFNoi_sinh
        '
        Me.cmbFNoi_sinh.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.None
        Me.cmbFNoi_sinh.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.FixedSingle
        Me.cmbFNoi_sinh.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbFNoi_sinh.ColumnNum = 2
        Me.cmbFNoi_sinh.DataColumns = Nothing
        Me.cmbFNoi_sinh.Datasource = Nothing
        Me.cmbFNoi_sinh.DisplayMember = Nothing
        Me.cmbFNoi_sinh.DrawMode = System.Windows.Forms.DrawMode.Normal
        Me.cmbFNoi_sinh.DropDownArrowBackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmbFNoi_sinh.DropDownBackColor = System.Drawing.Color.Empty
        Me.cmbFNoi_sinh.DropDownForeColor = System.Drawing.Color.Black
        Me.cmbFNoi_sinh.DropDownWidth = 220
        Me.cmbFNoi_sinh.GridLineColor = System.Drawing.Color.LightGray
        Me.cmbFNoi_sinh.GridLineHorizontal = True
        Me.cmbFNoi_sinh.GridLineVertical = True
        Me.cmbFNoi_sinh.HighlightBorderColor = System.Drawing.Color.Blue
        Me.cmbFNoi_sinh.HighlightBorderOnMouseEvents = True
        Me.cmbFNoi_sinh.IsBusy = False
        Me.cmbFNoi_sinh.ItemHeight = 24
        Me.cmbFNoi_sinh.Location = New System.Drawing.Point(399, 69)
        Me.cmbFNoi_sinh.LoadingType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        Me.cmbFNoi_sinh.LockItem = False
        Me.cmbFNoi_sinh.ManagingFastMouseMoving = True
        Me.cmbFNoi_sinh.ManagingFastMouseMovingInterval = 20
        Me.cmbFNoi_sinh.MaxDropDownItems = 10
        Me.cmbFNoi_sinh.Name = "cmbFNoi_sinh"
        Me.cmbFNoi_sinh.NormalBorderColor = System.Drawing.Color.FromArgb(CType(CType(164, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(186, Byte), Integer))
        Me.cmbFNoi_sinh.SelectedBits = Nothing
        Me.cmbFNoi_sinh.SelectedInfo = Nothing
        Me.cmbFNoi_sinh.Size = New System.Drawing.Size(125, 25)
        Me.cmbFNoi_sinh.TabIndex = 5
        Me.cmbFNoi_sinh.ValueMember = Nothing
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(295, 94)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(33, 17)
        Me.Label37.TabIndex = 296
        Me.Label37.Text = "BP(F)"
        '
        'cmbFDan_toc
        '
        Me.cmbFDan_toc.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.None
        Me.cmbFDan_toc.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.FixedSingle
        Me.cmbFDan_toc.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbFDan_toc.ColumnNum = 2
        Me.cmbFDan_toc.DataColumns = Nothing
        Me.cmbFDan_toc.Datasource = Nothing
        Me.cmbFDan_toc.DisplayMember = Nothing
        Me.cmbFDan_toc.DrawMode = System.Windows.Forms.DrawMode.Normal
        Me.cmbFDan_toc.DropDownArrowBackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmbFDan_toc.DropDownBackColor = System.Drawing.Color.Empty
        Me.cmbFDan_toc.DropDownForeColor = System.Drawing.Color.Black
        Me.cmbFDan_toc.DropDownWidth = 220
        Me.cmbFDan_toc.GridLineColor = System.Drawing.Color.LightGray
        Me.cmbFDan_toc.GridLineHorizontal = True
        Me.cmbFDan_toc.GridLineVertical = True
        Me.cmbFDan_toc.HighlightBorderColor = System.Drawing.Color.Blue
        Me.cmbFDan_toc.HighlightBorderOnMouseEvents = True
        Me.cmbFDan_toc.IsBusy = False
        Me.cmbFDan_toc.ItemHeight = 24
        Me.cmbFDan_toc.Location = New System.Drawing.Point(95, 90)
        Me.cmbFDan_toc.LoadingType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        Me.cmbFDan_toc.LockItem = False
        Me.cmbFDan_toc.ManagingFastMouseMoving = True
        Me.cmbFDan_toc.ManagingFastMouseMovingInterval = 20
        Me.cmbFDan_toc.MaxDropDownItems = 10
        Me.cmbFDan_toc.Name = "cmbFDan_toc"
        Me.cmbFDan_toc.NormalBorderColor = System.Drawing.Color.FromArgb(CType(CType(164, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(186, Byte), Integer))
        Me.cmbFDan_toc.SelectedBits = Nothing
        Me.cmbFDan_toc.SelectedInfo = Nothing
        Me.cmbFDan_toc.Size = New System.Drawing.Size(141, 25)
        Me.cmbFDan_toc.TabIndex = 5
        Me.cmbFDan_toc.ValueMember = Nothing
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(10, 94)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(81, 17)
        Me.Label36.TabIndex = 294
        Me.Label36.Text = "Dân tộc/Đạo(F)"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(295, 72)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(75, 17)
        Me.Label33.TabIndex = 290
        Me.Label33.Text = "Nơi sinh ..(F)"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(359, 20)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(73, 17)
        Me.Label32.TabIndex = 282
        Me.Label32.Text = "Chánh tri.(F)"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(302, 20)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(26, 17)
        Me.Label30.TabIndex = 278
        Me.Label30.Text = "Đ/T"
        '
        'txtFMa_dt
        '
        Me.txtFMa_dt.BorderColor = System.Drawing.Color.FromArgb(CType(CType(164, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(186, Byte), Integer))
        Me.txtFMa_dt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFMa_dt.Location = New System.Drawing.Point(95, 16)
        Me.txtFMa_dt.Name = "txtFMa_dt"
        Me.txtFMa_dt.Size = New System.Drawing.Size(141, 24)
        Me.txtFMa_dt.TabIndex = 0
        Me.txtFMa_dt.Text = " "
        Me.txtFMa_dt.Tag = Nothing
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(20, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 17)
        Me.Label6.TabIndex = 276
        Me.Label6.Text = "Mã nv(F)"
        '
        'grpDefaultSetting
        '
        Me.grpDefaultSetting.Controls.Add(Me.pnlDefaultSetting)
        Me.grpDefaultSetting.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grpDefaultSetting.Location = New System.Drawing.Point(0, 223)
        Me.grpDefaultSetting.Name = "grpDefaultSetting"
        Me.grpDefaultSetting.Size = New System.Drawing.Size(536, 66)
        Me.grpDefaultSetting.TabIndex = 603
        Me.grpDefaultSetting.TabStop = False
        Me.grpDefaultSetting.Text = "Điều kiện tìm kiếm"
        '
        'pnlDefaultSetting
        '
        Me.pnlDefaultSetting.Controls.Add(Me.optFTatca)
        Me.pnlDefaultSetting.Controls.Add(Me.optFNu)
        Me.pnlDefaultSetting.Controls.Add(Me.optFNam)
        Me.pnlDefaultSetting.Controls.Add(Me.C1Date_HD_KT)
        Me.pnlDefaultSetting.Controls.Add(Me.C1Date_HD_BD)
        Me.pnlDefaultSetting.Controls.Add(Me.C1Date_BD_BHXH)
        Me.pnlDefaultSetting.Controls.Add(Me.GrpHDLD)
        Me.pnlDefaultSetting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDefaultSetting.Location = New System.Drawing.Point(3, 18)
        Me.pnlDefaultSetting.Name = "pnlDefaultSetting"
        Me.pnlDefaultSetting.Size = New System.Drawing.Size(530, 45)
        Me.pnlDefaultSetting.TabIndex = 0
        '
        'C1Date_BD_BHXH
        '
        Me.C1Date_BD_BHXH.AllowSpinLoop = False
        Me.C1Date_BD_BHXH.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.C1Date_BD_BHXH.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.System
        Me.C1Date_BD_BHXH.Culture = 1033
        Me.C1Date_BD_BHXH.EmptyAsNull = True
        Me.C1Date_BD_BHXH.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.C1Date_BD_BHXH.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.C1Date_BD_BHXH.ImageTransparentColor = System.Drawing.Color.Empty
        Me.C1Date_BD_BHXH.Location = New System.Drawing.Point(510, 21)
        Me.C1Date_BD_BHXH.Name = "C1Date_BD_BHXH"
        Me.C1Date_BD_BHXH.Size = New System.Drawing.Size(394, 23)
        Me.C1Date_BD_BHXH.TabIndex = 26
        Me.C1Date_BD_BHXH.Tag = Nothing
        '
        'GrpHDLD
        '
        Me.GrpHDLD.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpHDLD.Location = New System.Drawing.Point(-167, -35)
        Me.GrpHDLD.Name = "GrpHDLD"
        Me.GrpHDLD.Size = New System.Drawing.Size(66, 152)
        Me.GrpHDLD.TabIndex = 14
        Me.GrpHDLD.TabStop = False
        Me.GrpHDLD.Text = "Ngày ký"
        '
        'C1Date_HD_BD
        '
        Me.C1Date_HD_BD.AllowSpinLoop = False
        Me.C1Date_HD_BD.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.C1Date_HD_BD.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.System
        Me.C1Date_HD_BD.Culture = 1033
        Me.C1Date_HD_BD.EmptyAsNull = True
        Me.C1Date_HD_BD.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.C1Date_HD_BD.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.C1Date_HD_BD.ImageTransparentColor = System.Drawing.Color.Empty
        Me.C1Date_HD_BD.Location = New System.Drawing.Point(510, 20)
        Me.C1Date_HD_BD.Name = "C1Date_HD_BD"
        Me.C1Date_HD_BD.Size = New System.Drawing.Size(108, 22)
        Me.C1Date_HD_BD.TabIndex = 7
        Me.C1Date_HD_BD.Tag = Nothing
        '
        'C1Date_HD_KT
        '
        Me.C1Date_HD_KT.AllowSpinLoop = False
        Me.C1Date_HD_KT.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.C1Date_HD_KT.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.System
        Me.C1Date_HD_KT.Culture = 1033
        Me.C1Date_HD_KT.EmptyAsNull = True
        Me.C1Date_HD_KT.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.C1Date_HD_KT.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.C1Date_HD_KT.ImageTransparentColor = System.Drawing.Color.Empty
        Me.C1Date_HD_KT.Location = New System.Drawing.Point(510, 21)
        Me.C1Date_HD_KT.Name = "C1Date_HD_KT"
        Me.C1Date_HD_KT.Size = New System.Drawing.Size(66, 22)
        Me.C1Date_HD_KT.TabIndex = 8
        Me.C1Date_HD_KT.Tag = Nothing
        '
        'optFTatca
        '
        Me.optFTatca.AutoSize = True
        Me.optFTatca.FillColor = System.Drawing.Color.Transparent
        Me.optFTatca.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFTatca.Location = New System.Drawing.Point(195, 16)
        Me.optFTatca.Margin = New System.Windows.Forms.Padding(0)
        Me.optFTatca.Name = "optFTatca"
        Me.optFTatca.ShowFocusRectangle = True
        Me.optFTatca.Size = New System.Drawing.Size(51, 21)
        Me.optFTatca.StateCycling = True
        Me.optFTatca.StyleEx = C1.Win.C1Input.RadioButtonStyle.Office2010Blue
        Me.optFTatca.TabIndex = 43
        Me.optFTatca.Text = "Tất cả"
        '
        'optFNu
        '
        Me.optFNu.AutoSize = True
        Me.optFNu.FillColor = System.Drawing.Color.Transparent
        Me.optFNu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFNu.Location = New System.Drawing.Point(149, 16)
        Me.optFNu.Margin = New System.Windows.Forms.Padding(0)
        Me.optFNu.Name = "optFNu"
        Me.optFNu.ShowFocusRectangle = True
        Me.optFNu.Size = New System.Drawing.Size(41, 21)
        Me.optFNu.StateCycling = True
        Me.optFNu.StyleEx = C1.Win.C1Input.RadioButtonStyle.Office2010Blue
        Me.optFNu.TabIndex = 42
        Me.optFNu.Text = "Nữ"
        '
        'optFNam
        '
        Me.optFNam.AutoSize = True
        Me.optFNam.FillColor = System.Drawing.Color.Transparent
        Me.optFNam.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFNam.Location = New System.Drawing.Point(102, 16)
        Me.optFNam.Margin = New System.Windows.Forms.Padding(0)
        Me.optFNam.Name = "optFNam"
        Me.optFNam.ShowFocusRectangle = True
        Me.optFNam.Size = New System.Drawing.Size(48, 21)
        Me.optFNam.StateCycling = True
        Me.optFNam.StyleEx = C1.Win.C1Input.RadioButtonStyle.Office2010Blue
        Me.optFNam.TabIndex = 41
        Me.optFNam.Text = "Nam"
        '
        'cmbFchinh_tri
        '
        Me.cmbFchinh_tri.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.None
        Me.cmbFchinh_tri.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.FixedSingle
        Me.cmbFchinh_tri.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbFchinh_tri.ColumnNum = 1
        Me.cmbFchinh_tri.DataColumns = Nothing
        Me.cmbFchinh_tri.Datasource = Nothing
        Me.cmbFchinh_tri.DisplayMember = Nothing
        Me.cmbFchinh_tri.DrawMode = System.Windows.Forms.DrawMode.Normal
        Me.cmbFchinh_tri.DropDownArrowBackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmbFchinh_tri.DropDownBackColor = System.Drawing.Color.Empty
        Me.cmbFchinh_tri.DropDownForeColor = System.Drawing.Color.Black
        Me.cmbFchinh_tri.DropDownWidth = 220
        Me.cmbFchinh_tri.GridLineColor = System.Drawing.Color.LightGray
        Me.cmbFchinh_tri.GridLineHorizontal = True
        Me.cmbFchinh_tri.GridLineVertical = True
        Me.cmbFchinh_tri.HighlightBorderColor = System.Drawing.Color.Blue
        Me.cmbFchinh_tri.HighlightBorderOnMouseEvents = True
        Me.cmbFchinh_tri.IsBusy = False
        Me.cmbFchinh_tri.ItemHeight = 24
        Me.cmbFchinh_tri.Location = New System.Drawing.Point(435, 16)
        Me.cmbFchinh_tri.LoadingType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        Me.cmbFchinh_tri.LockItem = False
        Me.cmbFchinh_tri.ManagingFastMouseMoving = True
        Me.cmbFchinh_tri.ManagingFastMouseMovingInterval = 20
        Me.cmbFchinh_tri.MaxDropDownItems = 10
        Me.cmbFchinh_tri.Name = "cmbFchinh_tri"
        Me.cmbFchinh_tri.NormalBorderColor = System.Drawing.Color.FromArgb(CType(CType(164, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(186, Byte), Integer))
        Me.cmbFchinh_tri.SelectedBits = Nothing
        Me.cmbFchinh_tri.SelectedInfo = Nothing
        Me.cmbFchinh_tri.Size = New System.Drawing.Size(89, 25)
        Me.cmbFchinh_tri.TabIndex = 5
        Me.cmbFchinh_tri.ValueMember = Nothing
        '
        'HoSoForm
        '
        Me.ClientSize = New System.Drawing.Size(536, 289)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpDefaultSetting)
        Me.Controls.Add(Me.DockingTab1)
        Me.Name = "HoSoForm"
        Me.Controls.SetChildIndex(Me.DockingTab1, 0)
        Me.Controls.SetChildIndex(Me.grpDefaultSetting, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DockingTab1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockingTab1.ResumeLayout(False)
        Me.DockingTabPage1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.txtFMa_dt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDefaultSetting.ResumeLayout(False)
        Me.pnlDefaultSetting.ResumeLayout(False)
        Me.pnlDefaultSetting.PerformLayout()
        CType(Me.C1Date_BD_BHXH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpHDLD.ResumeLayout(False)
        Me.GrpHDLD.PerformLayout()
        CType(Me.C1Date_HD_BD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Date_HD_KT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optFTatca, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optFNu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optFNam, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.InitializeRecordTabs()

    End Sub

    Public WithEvents imgList As System.Windows.Forms.ImageList
    Public WithEvents DockingTab1 As C1.Win.C1Command.C1DockingTab
    Public WithEvents DockingTabPage1 As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents Panel1 As Panel
    Public WithEvents btnRefresh As Button
    Public WithEvents btnHuy As Button
    Public WithEvents btnNhan As Button
    Public WithEvents cmbBP As TELDARA.Controls.BitsComboBox
    Public WithEvents cmbFQuoc_tich As TELDARA.Controls.BitsComboBox
    Public WithEvents cmbFNoi_sinh As TELDARA.Controls.BitsComboBox
    Public WithEvents cmbFDan_toc As TELDARA.Controls.BitsComboBox
    Public WithEvents txtFMa_dt As C1.Win.C1Input.C1TextBox
    Public WithEvents optFTatca As C1.Win.C1Input.RadioButton
    Public WithEvents optFNu As C1.Win.C1Input.RadioButton
    Public WithEvents optFNam As C1.Win.C1Input.RadioButton
    Public WithEvents cmbFchinh_tri As TELDARA.Controls.BitsComboBox
End Class
