Partial Class BangLuongConfigForm
    Inherits TELDARA.CoreLib.DetailFormBase

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BangLuongConfigForm))
        Dim C1TreeColumn1 As C1.Win.TreeView.C1TreeColumn = New C1.Win.TreeView.C1TreeColumn()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtHeSoBaoHiem = New C1.Win.C1Input.C1NumericEdit()
        Me.lblSoQuyetDinh = New System.Windows.Forms.Label()
        Me.cbbBoPhan = New TELDARA.Dictionary.BoPhanComboList()
        Me.txtSoQuyetDinh = New System.Windows.Forms.TextBox()
        Me.cbbDonVi = New TELDARA.Dictionary.DonViComboList()
        Me.lblTrangThai = New System.Windows.Forms.Label()
        Me.lblTienTe = New System.Windows.Forms.Label()
        Me.txtTrangThai = New System.Windows.Forms.TextBox()
        Me.lblDonGia = New System.Windows.Forms.Label()
        Me.lblThangNam = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cbbNguoiPheDuyet = New TELDARA.Dictionary.NguonLucDropDown()
        Me.cbbKhoanMuc = New TELDARA.Dictionary.KhoanMucDropDown()
        Me.cbbVuViec = New TELDARA.Dictionary.VuViecDropDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.dtThangNam = New C1.Win.C1Input.C1DateEdit()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.dtNgayApDung = New C1.Win.C1Input.C1DateEdit()
        Me.lblBoPhan = New System.Windows.Forms.Label()
        Me.dtNgayKetThuc = New C1.Win.C1Input.C1DateEdit()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbbTienTe = New TELDARA.Dictionary.TienTeComboList()
        Me.lblNgayKhoaSo = New System.Windows.Forms.Label()
        Me.txtDonGia = New C1.Win.C1Input.C1NumericEdit()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtThamSoTang05 = New C1.Win.C1Input.C1NumericEdit()
        Me.lblNguoiPheDuyet = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chkPheDuyet = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbbYeuToXet = New TELDARA.Dictionary.YeuToPhiDropDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtGhiChu = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.C1TreeView1 = New C1.Win.TreeView.C1TreeView()
        Me.g1 = New TELDARA.Controls.GridControl()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.ButtonControl1 = New TELDARA.Controls.ButtonControl()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.g2 = New TELDARA.Controls.GridControl()
        CType(Me.errorPro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.txtThamSoTang05, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbbBoPhan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbbDonVi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbbNguoiPheDuyet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbbKhoanMuc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbbVuViec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtThangNam, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtNgayApDung, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtNgayKetThuc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbbTienTe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDonGia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHeSoBaoHiem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbbYeuToXet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.C1TreeView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.g2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.g1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 8
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtThamSoTang05, 7, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 6, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cbbBoPhan, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSoQuyetDinh, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cbbDonVi, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSoQuyetDinh, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTrangThai, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTrangThai, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblNguoiPheDuyet, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label34, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 4, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.cbbNguoiPheDuyet, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.cbbKhoanMuc, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.cbbVuViec, 5, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblThangNam, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.dtThangNam, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label15, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.dtNgayApDung, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.dtNgayKetThuc, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTienTe, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cbbTienTe, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDonGia, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtDonGia, 7, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label32, 6, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtHeSoBaoHiem, 7, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblBoPhan, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblNgayKhoaSo, 4, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.chkPheDuyet, 5, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 6, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.cbbYeuToXet, 7, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtGhiChu, 1, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1272, 148)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'txtThamSoTang05
        '
        Me.txtThamSoTang05.BorderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.txtThamSoTang05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtThamSoTang05.Calculator.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtThamSoTang05.Calculator.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.txtThamSoTang05.Calculator.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.txtThamSoTang05.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtThamSoTang05.FormatType = C1.Win.C1Input.FormatTypeEnum.FixedPoint
        Me.txtThamSoTang05.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.txtThamSoTang05.Location = New System.Drawing.Point(1045, 62)
        Me.txtThamSoTang05.Name = "txtThamSoTang05"
        Me.txtThamSoTang05.Size = New System.Drawing.Size(224, 22)
        Me.txtThamSoTang05.TabIndex = 23
        Me.txtThamSoTang05.Tag = Nothing
        Me.txtThamSoTang05.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtThamSoTang05.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Location = New System.Drawing.Point(951, 59)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 31)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "Thông số 05"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbbBoPhan
        '
        Me.cbbBoPhan.Caption = ""
        Me.cbbBoPhan.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cbbBoPhan.ColumnHeaders = False
        Me.cbbBoPhan.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cbbBoPhan.DisplayColumn = ""
        CType(Me.cbbBoPhan, TELDARA.Controls.ComboListControl).DisplayFields = Nothing
        Me.cbbBoPhan.DisplayFormat = ""
        Me.cbbBoPhan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbbBoPhan.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cbbBoPhan.FilterString = ""
        Me.cbbBoPhan.Images.Add(CType(resources.GetObject("cbbBoPhan.Images"), System.Drawing.Image))
        Me.cbbBoPhan.LimitToList = True
        Me.cbbBoPhan.LinkControl1 = Nothing
        Me.cbbBoPhan.LinkControl2 = Nothing
        Me.cbbBoPhan.LinkControl3 = Nothing
        Me.cbbBoPhan.LinkControl4 = Nothing
        Me.cbbBoPhan.ListField = ""
        Me.cbbBoPhan.ListSource = Nothing
        Me.cbbBoPhan.Location = New System.Drawing.Point(424, 62)
        Me.cbbBoPhan.MatchEntryTimeout = CType(2000, Long)
        Me.cbbBoPhan.MaxDropDownItems = CType(5, Short)
        Me.cbbBoPhan.MaxLength = 32767
        Me.cbbBoPhan.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cbbBoPhan.Name = "cbbBoPhan"
        Me.cbbBoPhan.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cbbBoPhan.SelectedIndex = 0
        Me.cbbBoPhan.Size = New System.Drawing.Size(223, 25)
        Me.cbbBoPhan.TabIndex = 19
        Me.cbbBoPhan.TableName = ""
        Me.cbbBoPhan.UseFilter = False
        Me.cbbBoPhan.ValueMember = ""
        Me.cbbBoPhan.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cbbBoPhan.PropBag = resources.GetString("cbbBoPhan.PropBag")
        '
        'txtSoQuyetDinh
        '
        Me.txtSoQuyetDinh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSoQuyetDinh.Location = New System.Drawing.Point(116, 3)
        Me.txtSoQuyetDinh.Name = "txtSoQuyetDinh"
        Me.txtSoQuyetDinh.Size = New System.Drawing.Size(223, 24)
        Me.txtSoQuyetDinh.TabIndex = 1
        '
        'cbbDonVi
        '
        Me.cbbDonVi.Caption = ""
        Me.cbbDonVi.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cbbDonVi.DataLoading = TELDARA.Dictionary.DonViClass.LoadingEnum.All
        Me.cbbDonVi.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cbbDonVi.DisplayColumn = ""
        CType(Me.cbbDonVi, TELDARA.Controls.ComboListControl).DisplayFields = Nothing
        Me.cbbDonVi.DisplayFormat = ""
        Me.cbbDonVi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbbDonVi.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cbbDonVi.FilterString = ""
        Me.cbbDonVi.Images.Add(CType(resources.GetObject("cbbDonVi.Images"), System.Drawing.Image))
        Me.cbbDonVi.LimitToList = True
        Me.cbbDonVi.LinkControl1 = Nothing
        Me.cbbDonVi.LinkControl2 = Nothing
        Me.cbbDonVi.LinkControl3 = Nothing
        Me.cbbDonVi.LinkControl4 = Nothing
        Me.cbbDonVi.ListField = ""
        Me.cbbDonVi.ListSource = Nothing
        Me.cbbDonVi.Location = New System.Drawing.Point(116, 62)
        Me.cbbDonVi.MatchEntryTimeout = CType(2000, Long)
        Me.cbbDonVi.MaxDropDownItems = CType(5, Short)
        Me.cbbDonVi.MaxLength = 32767
        Me.cbbDonVi.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cbbDonVi.Name = "cbbDonVi"
        Me.cbbDonVi.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cbbDonVi.SelectedIndex = 0
        Me.cbbDonVi.Size = New System.Drawing.Size(223, 25)
        Me.cbbDonVi.TabIndex = 17
        Me.cbbDonVi.TableName = ""
        Me.cbbDonVi.UseFilter = False
        Me.cbbDonVi.ValueMember = ""
        Me.cbbDonVi.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cbbDonVi.PropBag = resources.GetString("cbbDonVi.PropBag")
        '
        'lblSoQuyetDinh
        '
        Me.lblSoQuyetDinh.AutoSize = True
        Me.lblSoQuyetDinh.BackColor = System.Drawing.Color.Transparent
        Me.lblSoQuyetDinh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSoQuyetDinh.Location = New System.Drawing.Point(3, 0)
        Me.lblSoQuyetDinh.Name = "lblSoQuyetDinh"
        Me.lblSoQuyetDinh.Size = New System.Drawing.Size(107, 31)
        Me.lblSoQuyetDinh.TabIndex = 0
        Me.lblSoQuyetDinh.Text = "Số quyết định"
        Me.lblSoQuyetDinh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTrangThai
        '
        Me.lblTrangThai.AutoSize = True
        Me.lblTrangThai.BackColor = System.Drawing.Color.Transparent
        Me.lblTrangThai.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTrangThai.Location = New System.Drawing.Point(345, 0)
        Me.lblTrangThai.Name = "lblTrangThai"
        Me.lblTrangThai.Size = New System.Drawing.Size(73, 31)
        Me.lblTrangThai.TabIndex = 2
        Me.lblTrangThai.Text = "Trạng thái"
        Me.lblTrangThai.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTrangThai
        '
        Me.txtTrangThai.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTrangThai.Location = New System.Drawing.Point(424, 3)
        Me.txtTrangThai.Name = "txtTrangThai"
        Me.txtTrangThai.Size = New System.Drawing.Size(223, 24)
        Me.txtTrangThai.TabIndex = 3
        '
        'lblNguoiPheDuyet
        '
        Me.lblNguoiPheDuyet.AutoSize = True
        Me.lblNguoiPheDuyet.BackColor = System.Drawing.Color.Transparent
        Me.lblNguoiPheDuyet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNguoiPheDuyet.Location = New System.Drawing.Point(3, 90)
        Me.lblNguoiPheDuyet.Name = "lblNguoiPheDuyet"
        Me.lblNguoiPheDuyet.Size = New System.Drawing.Size(107, 28)
        Me.lblNguoiPheDuyet.TabIndex = 24
        Me.lblNguoiPheDuyet.Text = "Người duyệt"
        Me.lblNguoiPheDuyet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label34.Location = New System.Drawing.Point(345, 90)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(73, 28)
        Me.Label34.TabIndex = 26
        Me.Label34.Text = "Nhóm chi phí"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.Location = New System.Drawing.Point(653, 90)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(63, 28)
        Me.Label11.TabIndex = 28
        Me.Label11.Text = "Mã công thức"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbbNguoiPheDuyet
        '
        Me.cbbNguoiPheDuyet.BranchId = 0
        Me.cbbNguoiPheDuyet.DataSource = Nothing
        Me.cbbNguoiPheDuyet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbbNguoiPheDuyet.FilterMode = 0
        Me.cbbNguoiPheDuyet.FormCaption = ""
        Me.cbbNguoiPheDuyet.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cbbNguoiPheDuyet.KeyField = ""
        Me.cbbNguoiPheDuyet.KeyValue = ""
        Me.cbbNguoiPheDuyet.LinkedControl = Nothing
        Me.cbbNguoiPheDuyet.LinkedLabel = Nothing
        Me.cbbNguoiPheDuyet.ListField = ""
        Me.cbbNguoiPheDuyet.Location = New System.Drawing.Point(116, 93)
        Me.cbbNguoiPheDuyet.Name = "cbbNguoiPheDuyet"
        Me.cbbNguoiPheDuyet.ParentControl = Nothing
        Me.cbbNguoiPheDuyet.Size = New System.Drawing.Size(223, 22)
        Me.cbbNguoiPheDuyet.TabIndex = 25
        Me.cbbNguoiPheDuyet.TableName = ""
        Me.cbbNguoiPheDuyet.Tag = Nothing
        Me.cbbNguoiPheDuyet.ValueField = ""
        Me.cbbNguoiPheDuyet.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.Modal
        '
        'cbbKhoanMuc
        '
        Me.cbbKhoanMuc.DataSource = Nothing
        Me.cbbKhoanMuc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbbKhoanMuc.FilterMode = 0
        Me.cbbKhoanMuc.FormCaption = ""
        Me.cbbKhoanMuc.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cbbKhoanMuc.KeyField = ""
        Me.cbbKhoanMuc.KeyValue = ""
        Me.cbbKhoanMuc.LinkedControl = Nothing
        Me.cbbKhoanMuc.LinkedLabel = Nothing
        Me.cbbKhoanMuc.ListField = ""
        Me.cbbKhoanMuc.Location = New System.Drawing.Point(424, 93)
        Me.cbbKhoanMuc.Name = "cbbKhoanMuc"
        Me.cbbKhoanMuc.ParentControl = Nothing
        Me.cbbKhoanMuc.Size = New System.Drawing.Size(223, 22)
        Me.cbbKhoanMuc.TabIndex = 27
        Me.cbbKhoanMuc.TableName = ""
        Me.cbbKhoanMuc.Tag = Nothing
        Me.cbbKhoanMuc.ValueField = ""
        Me.cbbKhoanMuc.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.Modal
        '
        'cbbVuViec
        '
        Me.cbbVuViec.DataSource = Nothing
        Me.cbbVuViec.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbbVuViec.FilterMode = 0
        Me.cbbVuViec.FormCaption = ""
        Me.cbbVuViec.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cbbVuViec.KeyField = ""
        Me.cbbVuViec.KeyValue = ""
        Me.cbbVuViec.LinkedControl = Nothing
        Me.cbbVuViec.LinkedLabel = Nothing
        Me.cbbVuViec.ListField = ""
        Me.cbbVuViec.Location = New System.Drawing.Point(722, 93)
        Me.cbbVuViec.Name = "cbbVuViec"
        Me.cbbVuViec.ParentControl = Nothing
        Me.cbbVuViec.Size = New System.Drawing.Size(223, 22)
        Me.cbbVuViec.TabIndex = 29
        Me.cbbVuViec.TableName = ""
        Me.cbbVuViec.Tag = Nothing
        Me.cbbVuViec.ValueField = ""
        Me.cbbVuViec.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.Modal
        '
        'lblThangNam
        '
        Me.lblThangNam.AutoSize = True
        Me.lblThangNam.BackColor = System.Drawing.Color.Transparent
        Me.lblThangNam.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblThangNam.Location = New System.Drawing.Point(3, 31)
        Me.lblThangNam.Name = "lblThangNam"
        Me.lblThangNam.Size = New System.Drawing.Size(107, 28)
        Me.lblThangNam.TabIndex = 8
        Me.lblThangNam.Text = "Tháng/Năm"
        Me.lblThangNam.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtThangNam
        '
        Me.dtThangNam.BorderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.dtThangNam.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtThangNam.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtThangNam.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.dtThangNam.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.dtThangNam.CustomFormat = ""
        Me.dtThangNam.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtThangNam.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtThangNam.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtThangNam.Location = New System.Drawing.Point(116, 34)
        Me.dtThangNam.Name = "dtThangNam"
        Me.dtThangNam.Size = New System.Drawing.Size(223, 22)
        Me.dtThangNam.TabIndex = 9
        Me.dtThangNam.Tag = Nothing
        Me.dtThangNam.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label15.Location = New System.Drawing.Point(345, 31)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(73, 28)
        Me.Label15.TabIndex = 10
        Me.Label15.Text = "Ngày bắt đầu"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtNgayApDung
        '
        Me.dtNgayApDung.BorderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.dtNgayApDung.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtNgayApDung.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtNgayApDung.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.dtNgayApDung.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.dtNgayApDung.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtNgayApDung.FormatType = C1.Win.C1Input.FormatTypeEnum.ShortDate
        Me.dtNgayApDung.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtNgayApDung.Location = New System.Drawing.Point(424, 34)
        Me.dtNgayApDung.Name = "dtNgayApDung"
        Me.dtNgayApDung.Size = New System.Drawing.Size(223, 22)
        Me.dtNgayApDung.TabIndex = 11
        Me.dtNgayApDung.Tag = Nothing
        Me.dtNgayApDung.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Location = New System.Drawing.Point(653, 31)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(63, 28)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Ngày kết thúc"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtNgayKetThuc
        '
        Me.dtNgayKetThuc.BorderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.dtNgayKetThuc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtNgayKetThuc.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtNgayKetThuc.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.dtNgayKetThuc.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.dtNgayKetThuc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtNgayKetThuc.FormatType = C1.Win.C1Input.FormatTypeEnum.ShortDate
        Me.dtNgayKetThuc.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtNgayKetThuc.Location = New System.Drawing.Point(722, 34)
        Me.dtNgayKetThuc.Name = "dtNgayKetThuc"
        Me.dtNgayKetThuc.Size = New System.Drawing.Size(223, 22)
        Me.dtNgayKetThuc.TabIndex = 13
        Me.dtNgayKetThuc.Tag = Nothing
        Me.dtNgayKetThuc.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'lblTienTe
        '
        Me.lblTienTe.AutoSize = True
        Me.lblTienTe.BackColor = System.Drawing.Color.Transparent
        Me.lblTienTe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTienTe.Location = New System.Drawing.Point(653, 0)
        Me.lblTienTe.Name = "lblTienTe"
        Me.lblTienTe.Size = New System.Drawing.Size(63, 31)
        Me.lblTienTe.TabIndex = 4
        Me.lblTienTe.Text = "Tiền tệ"
        Me.lblTienTe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTienTe.Visible = False
        '
        'cbbTienTe
        '
        Me.cbbTienTe.Caption = ""
        Me.cbbTienTe.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cbbTienTe.ColumnHeaders = False
        Me.cbbTienTe.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cbbTienTe.DisplayColumn = ""
        CType(Me.cbbTienTe, TELDARA.Controls.ComboListControl).DisplayFields = Nothing
        Me.cbbTienTe.DisplayFormat = ""
        Me.cbbTienTe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbbTienTe.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cbbTienTe.FilterString = ""
        Me.cbbTienTe.Images.Add(CType(resources.GetObject("cbbTienTe.Images"), System.Drawing.Image))
        Me.cbbTienTe.LimitToList = True
        Me.cbbTienTe.LinkControl1 = Nothing
        Me.cbbTienTe.LinkControl2 = Nothing
        Me.cbbTienTe.LinkControl3 = Nothing
        Me.cbbTienTe.LinkControl4 = Nothing
        Me.cbbTienTe.ListField = ""
        Me.cbbTienTe.ListSource = Nothing
        Me.cbbTienTe.Location = New System.Drawing.Point(722, 3)
        Me.cbbTienTe.MatchEntryTimeout = CType(2000, Long)
        Me.cbbTienTe.MaxDropDownItems = CType(5, Short)
        Me.cbbTienTe.MaxLength = 32767
        Me.cbbTienTe.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cbbTienTe.Name = "cbbTienTe"
        Me.cbbTienTe.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cbbTienTe.SelectedIndex = 0
        Me.cbbTienTe.Size = New System.Drawing.Size(223, 25)
        Me.cbbTienTe.TabIndex = 5
        Me.cbbTienTe.TableName = ""
        Me.cbbTienTe.Text = ""
        Me.cbbTienTe.UseFilter = False
        Me.cbbTienTe.ValueMember = ""
        Me.cbbTienTe.Visible = False
        Me.cbbTienTe.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cbbTienTe.PropBag = resources.GetString("cbbTienTe.PropBag")
        '
        'lblDonGia
        '
        Me.lblDonGia.AutoSize = True
        Me.lblDonGia.BackColor = System.Drawing.Color.Transparent
        Me.lblDonGia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDonGia.Location = New System.Drawing.Point(951, 0)
        Me.lblDonGia.Name = "lblDonGia"
        Me.lblDonGia.Size = New System.Drawing.Size(88, 31)
        Me.lblDonGia.TabIndex = 6
        Me.lblDonGia.Text = "Đơn giá"
        Me.lblDonGia.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDonGia.Visible = False
        '
        'txtDonGia
        '
        Me.txtDonGia.BorderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.txtDonGia.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDonGia.Calculator.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtDonGia.Calculator.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.txtDonGia.Calculator.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.txtDonGia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDonGia.FormatType = C1.Win.C1Input.FormatTypeEnum.Currency
        Me.txtDonGia.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.txtDonGia.Location = New System.Drawing.Point(1045, 3)
        Me.txtDonGia.Name = "txtDonGia"
        Me.txtDonGia.Size = New System.Drawing.Size(224, 22)
        Me.txtDonGia.TabIndex = 7
        Me.txtDonGia.Tag = Nothing
        Me.txtDonGia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDonGia.Visible = False
        Me.txtDonGia.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label32.Location = New System.Drawing.Point(951, 31)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(88, 28)
        Me.Label32.TabIndex = 14
        Me.Label32.Text = "Hệ số bảo hiểm"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtHeSoBaoHiem
        '
        Me.txtHeSoBaoHiem.BorderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.txtHeSoBaoHiem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHeSoBaoHiem.Calculator.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtHeSoBaoHiem.Calculator.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.txtHeSoBaoHiem.Calculator.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.txtHeSoBaoHiem.CustomFormat = ""
        Me.txtHeSoBaoHiem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtHeSoBaoHiem.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.txtHeSoBaoHiem.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.txtHeSoBaoHiem.Location = New System.Drawing.Point(1045, 34)
        Me.txtHeSoBaoHiem.Name = "txtHeSoBaoHiem"
        Me.txtHeSoBaoHiem.Size = New System.Drawing.Size(224, 22)
        Me.txtHeSoBaoHiem.TabIndex = 15
        Me.txtHeSoBaoHiem.Tag = Nothing
        Me.txtHeSoBaoHiem.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHeSoBaoHiem.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
        '
        'lblBoPhan
        '
        Me.lblBoPhan.AutoSize = True
        Me.lblBoPhan.BackColor = System.Drawing.Color.Transparent
        Me.lblBoPhan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBoPhan.Location = New System.Drawing.Point(3, 59)
        Me.lblBoPhan.Name = "lblBoPhan"
        Me.lblBoPhan.Size = New System.Drawing.Size(107, 31)
        Me.lblBoPhan.TabIndex = 16
        Me.lblBoPhan.Text = "Đơn vị"
        Me.lblBoPhan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(345, 59)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 31)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Thông số 01"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNgayKhoaSo
        '
        Me.lblNgayKhoaSo.AutoSize = True
        Me.lblNgayKhoaSo.BackColor = System.Drawing.Color.Transparent
        Me.lblNgayKhoaSo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNgayKhoaSo.Location = New System.Drawing.Point(653, 59)
        Me.lblNgayKhoaSo.Name = "lblNgayKhoaSo"
        Me.lblNgayKhoaSo.Size = New System.Drawing.Size(63, 31)
        Me.lblNgayKhoaSo.TabIndex = 20
        Me.lblNgayKhoaSo.Text = "Ngày khóa sổ"
        Me.lblNgayKhoaSo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblNgayKhoaSo.Visible = False
        '
        'chkPheDuyet
        '
        Me.chkPheDuyet.AutoSize = True
        Me.chkPheDuyet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkPheDuyet.Location = New System.Drawing.Point(722, 62)
        Me.chkPheDuyet.Name = "chkPheDuyet"
        Me.chkPheDuyet.Size = New System.Drawing.Size(223, 25)
        Me.chkPheDuyet.TabIndex = 21
        Me.chkPheDuyet.Text = "Phê duyệt"
        Me.chkPheDuyet.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(951, 90)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 28)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "Yếu tố xét"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbbYeuToXet
        '
        Me.cbbYeuToXet.DataSource = Nothing
        Me.cbbYeuToXet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbbYeuToXet.FilterMode = 0
        Me.cbbYeuToXet.FormCaption = ""
        Me.cbbYeuToXet.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cbbYeuToXet.KeyField = ""
        Me.cbbYeuToXet.KeyValue = ""
        Me.cbbYeuToXet.LinkedControl = Nothing
        Me.cbbYeuToXet.LinkedLabel = Nothing
        Me.cbbYeuToXet.ListField = ""
        Me.cbbYeuToXet.Location = New System.Drawing.Point(1045, 93)
        Me.cbbYeuToXet.Name = "cbbYeuToXet"
        Me.cbbYeuToXet.ParentControl = Nothing
        Me.cbbYeuToXet.Size = New System.Drawing.Size(224, 22)
        Me.cbbYeuToXet.TabIndex = 31
        Me.cbbYeuToXet.TableName = ""
        Me.cbbYeuToXet.Tag = Nothing
        Me.cbbYeuToXet.ValueField = ""
        Me.cbbYeuToXet.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.Modal
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Location = New System.Drawing.Point(3, 118)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(107, 30)
        Me.Label6.TabIndex = 32
        Me.Label6.Text = "Ghi chú"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtGhiChu
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtGhiChu, 7)
        Me.txtGhiChu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtGhiChu.Location = New System.Drawing.Point(116, 121)
        Me.txtGhiChu.Name = "txtGhiChu"
        Me.txtGhiChu.Size = New System.Drawing.Size(1153, 24)
        Me.txtGhiChu.TabIndex = 33
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(353, 505)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Thông số 01"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.C1TreeView1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.g2, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.CheckBox1, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.ButtonControl1, 1, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 20)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(347, 482)
        Me.TableLayoutPanel2.TabIndex = 23
        '
        'C1TreeView1
        '
        Me.C1TreeView1.CheckImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.C1TreeView1.CheckImageList.ImageSize = New System.Drawing.Size(16, 16)
        Me.C1TreeView1.ImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.C1TreeView1.ImageList.ImageSize = New System.Drawing.Size(16, 16)
        C1TreeColumn1.DisplayFieldName = Nothing
        C1TreeColumn1.HeaderText = ""
        C1TreeColumn1.Name = ""
        Me.C1TreeView1.Columns.Add(C1TreeColumn1)
        Me.TableLayoutPanel2.SetColumnSpan(Me.C1TreeView1, 2)
        Me.C1TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1TreeView1.Location = New System.Drawing.Point(3, 3)
        Me.C1TreeView1.Name = "C1TreeView1"
        Me.C1TreeView1.Size = New System.Drawing.Size(341, 170)
        Me.C1TreeView1.TabIndex = 0
        '
        'g2
        '
        Me.g2.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.g2.AutoResize = False
        Me.g2.CellButtonImage = Nothing
        Me.g2.ColumnInfo = resources.GetString("g2.ColumnInfo")
        Me.TableLayoutPanel2.SetColumnSpan(Me.g2, 2)
        Me.g2.ContextMenuEnabled = False
        Me.g2.CultureType = TELDARA.Controls.GridControl.enmCultureType.Vietnamese
        Me.g2.DecimalSeparator = ""
        Me.g2.DefaultFormat = ""
        Me.g2.DisplayMemo = True
        Me.g2.DisplayNumberDecimals = 2
        Me.g2.DisplaySeparator = ""
        Me.g2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.g2.EnableFilter = True
        Me.g2.EnableSort = True
        Me.g2.EnumColumnName = ""
        Me.g2.ExtendLastCol = False
        Me.g2.Location = New System.Drawing.Point(3, 179)
        Me.g2.Name = "g2"
        Me.g2.NumberFormat = ""
        Me.g2.RowHeaderVisible = True
        Me.g2.Rows.DefaultSize = 24
        Me.g2.SaveLayout = True
        Me.g2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.g2.ScrollBarsFocused = System.Windows.Forms.ScrollBars.Both
        Me.g2.ScrollBarsUnfocused = System.Windows.Forms.ScrollBars.None
        Me.g2.ShowHeaderMenu = True
        Me.g2.Size = New System.Drawing.Size(341, 258)
        Me.g2.TabIndex = 1
        Me.g2.UseDefaultStyle = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBox1.Location = New System.Drawing.Point(3, 443)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(57, 36)
        Me.CheckBox1.TabIndex = 2
        Me.CheckBox1.Text = ""
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'ButtonControl1
        '
        Me.ButtonControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonControl1.Location = New System.Drawing.Point(66, 443)
        Me.ButtonControl1.Name = "ButtonControl1"
        Me.ButtonControl1.Size = New System.Drawing.Size(278, 36)
        Me.ButtonControl1.TabIndex = 3
        Me.ButtonControl1.Text = ""
        Me.ButtonControl1.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 148)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.g1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1272, 505)
        Me.SplitContainer1.SplitterDistance = 353
        Me.SplitContainer1.TabIndex = 34
        '
        'g1
        '
        Me.g1.AllowEditing = False
        Me.g1.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.g1.AutoResize = False
        Me.g1.CellButtonImage = Nothing
        Me.g1.ColumnInfo = resources.GetString("g1.ColumnInfo")
        Me.g1.ContextMenuEnabled = False
        Me.g1.CultureType = TELDARA.Controls.GridControl.enmCultureType.Vietnamese
        Me.g1.DecimalSeparator = ""
        Me.g1.DefaultFormat = ""
        Me.g1.DisplayMemo = True
        Me.g1.DisplayNumberDecimals = 2
        Me.g1.DisplaySeparator = ""
        Me.g1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.g1.EnableFilter = True
        Me.g1.EnableSort = True
        Me.g1.EnumColumnName = ""
        Me.g1.ExtendLastCol = False
        Me.g1.Location = New System.Drawing.Point(0, 0)
        Me.g1.Name = "g1"
        Me.g1.NumberFormat = ""
        Me.g1.RowHeaderVisible = True
        Me.g1.Rows.DefaultSize = 24
        Me.g1.SaveLayout = True
        Me.g1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.g1.ScrollBarsFocused = System.Windows.Forms.ScrollBars.Both
        Me.g1.ScrollBarsUnfocused = System.Windows.Forms.ScrollBars.None
        Me.g1.ShowHeaderMenu = True
        Me.g1.Size = New System.Drawing.Size(915, 505)
        Me.g1.TabIndex = 0
        Me.g1.UseDefaultStyle = True
        '
        'BangLuongConfigForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1272, 678)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Name = "BangLuongConfigForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        Me.Controls.SetChildIndex(Me.TableLayoutPanel1, 0)
        Me.Controls.SetChildIndex(Me.SplitContainer1, 0)
        CType(Me.errorPro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.txtThamSoTang05, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbbBoPhan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbbDonVi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbbNguoiPheDuyet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbbKhoanMuc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbbVuViec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtThangNam, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtNgayApDung, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtNgayKetThuc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbbTienTe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDonGia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHeSoBaoHiem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbbYeuToXet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.C1TreeView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.g2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.g1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtHeSoBaoHiem As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents lblSoQuyetDinh As System.Windows.Forms.Label
    Friend WithEvents cbbBoPhan As TELDARA.Dictionary.BoPhanComboList
    Friend WithEvents txtSoQuyetDinh As System.Windows.Forms.TextBox
    Friend WithEvents cbbDonVi As TELDARA.Dictionary.DonViComboList
    Friend WithEvents lblTrangThai As System.Windows.Forms.Label
    Friend WithEvents lblTienTe As System.Windows.Forms.Label
    Friend WithEvents txtTrangThai As System.Windows.Forms.TextBox
    Friend WithEvents lblDonGia As System.Windows.Forms.Label
    Friend WithEvents lblThangNam As System.Windows.Forms.Label
    Friend WithEvents cbbNguoiPheDuyet As TELDARA.Dictionary.NguonLucDropDown
    Friend WithEvents cbbKhoanMuc As TELDARA.Dictionary.KhoanMucDropDown
    Friend WithEvents cbbVuViec As TELDARA.Dictionary.VuViecDropDown
    Friend WithEvents dtThangNam As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents dtNgayApDung As C1.Win.C1Input.C1DateEdit
    Friend WithEvents lblBoPhan As System.Windows.Forms.Label
    Friend WithEvents dtNgayKetThuc As C1.Win.C1Input.C1DateEdit
    Friend WithEvents cbbTienTe As TELDARA.Dictionary.TienTeComboList
    Friend WithEvents lblNgayKhoaSo As System.Windows.Forms.Label
    Friend WithEvents txtDonGia As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtThamSoTang05 As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents lblNguoiPheDuyet As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents chkPheDuyet As System.Windows.Forms.CheckBox
    Friend WithEvents cbbYeuToXet As TELDARA.Dictionary.YeuToPhiDropDown
    Friend WithEvents txtGhiChu As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents C1TreeView1 As C1.Win.TreeView.C1TreeView
    Friend WithEvents g1 As TELDARA.Controls.GridControl
    Friend WithEvents ButtonControl1 As TELDARA.Controls.ButtonControl
    Friend WithEvents g2 As TELDARA.Controls.GridControl
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
End Class
