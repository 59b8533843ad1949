Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input
Imports C1.Win.C1List
Imports TELDARA.Controls
Imports TELDARA.Dictionary

Partial Public Class BangTinhThueThuNhapForm
    Inherits CoreLib.DetailFormBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BangTinhThueThuNhapForm))
    Me.toolStripItem1 = New System.Windows.Forms.ToolStripButton()
    Me.toolStripItem2 = New System.Windows.Forms.ToolStripButton()
    Me.toolStripItem3 = New System.Windows.Forms.ToolStripButton()
    Me.toolStripItem4 = New System.Windows.Forms.ToolStripButton()
    Me.toolStripItem5 = New System.Windows.Forms.ToolStripButton()
    Me.toolStripItem6 = New System.Windows.Forms.ToolStripButton()
    Me.toolStripItem7 = New System.Windows.Forms.ToolStripButton()
    Me.toolStripItem8 = New System.Windows.Forms.ToolStripButton()
    Me.toolStripItem9 = New System.Windows.Forms.ToolStripButton()
    Me.toolStripItem10 = New System.Windows.Forms.ToolStripButton()
    Me.toolStripItem11 = New System.Windows.Forms.ToolStripButton()
    Me.layout = New System.Windows.Forms.TableLayoutPanel()
    Me.ntxNam = New System.Windows.Forms.TextBox()
    Me.lkeCaLamViec = New TELDARA.Dictionary.BoPhanComboList()
    Me.ttxThang = New System.Windows.Forms.TextBox()
    Me.txtThongTin1 = New System.Windows.Forms.TextBox()
    Me.txtThongTin2 = New System.Windows.Forms.TextBox()
    Me.lkeDonVi = New TELDARA.Dictionary.DonViComboList()
    Me.lblNam = New System.Windows.Forms.Label()
    Me.lbThang = New System.Windows.Forms.Label()
    Me.ntxSapXep = New System.Windows.Forms.TextBox()
    Me.lblThongTin1 = New System.Windows.Forms.Label()
    Me.lblDonVi = New System.Windows.Forms.Label()
    Me.lblGhiChu = New System.Windows.Forms.Label()
    Me.lblThongTin2 = New System.Windows.Forms.Label()
    Me.bkCreatedDate = New C1.Win.C1Input.C1DateEdit()
    Me.lblCaLamViec = New System.Windows.Forms.Label()
    Me.bkNgay1 = New C1.Win.C1Input.C1DateEdit()
    Me.lblThongTin3 = New System.Windows.Forms.Label()
    Me.lblCreatedDate = New System.Windows.Forms.Label()
    Me.lblSapXep = New System.Windows.Forms.Label()
    Me.bkNgay2 = New C1.Win.C1Input.C1DateEdit()
    Me.lblThongTin4 = New System.Windows.Forms.Label()
    Me.txtThongTin3 = New System.Windows.Forms.TextBox()
    Me.grpDanhSach = New System.Windows.Forms.GroupBox()
    Me.gctGrid = New TELDARA.Controls.GridControl()
    CType(Me.errorPro, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.layout.SuspendLayout()
    CType(Me.lkeDonVi, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lkeCaLamViec, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.bkNgay1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.bkNgay2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.bkCreatedDate, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.grpDanhSach.SuspendLayout()
    CType(Me.gctGrid, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'toolStripItem1
    '
    Me.toolStripItem1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
    Me.toolStripItem1.Image = CType(resources.GetObject("toolStripItem1.Image"), System.Drawing.Image)
    Me.toolStripItem1.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.toolStripItem1.Name = "toolStripItem1"
    Me.toolStripItem1.Size = New System.Drawing.Size(56, 22)
    Me.toolStripItem1.Text = "&Xóa"
    Me.toolStripItem1.ToolTipText = ""
    '
    'toolStripItem6
    '
    Me.toolStripItem6.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
    Me.toolStripItem6.Image = CType(resources.GetObject("toolStripItem6.Image"), System.Drawing.Image)
    Me.toolStripItem6.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.toolStripItem6.Name = "toolStripItem6"
    Me.toolStripItem6.Size = New System.Drawing.Size(77, 31)
    Me.toolStripItem6.Text = "EXP BH Bộ Phận Đơn Vị Có Phụ Cấp Trừ BHXH"
    Me.toolStripItem6.Visible = False
    '
    'toolStripItem9
    '
    Me.toolStripItem9.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
    Me.toolStripItem9.Image = CType(resources.GetObject("toolStripItem9.Image"), System.Drawing.Image)
    Me.toolStripItem9.ImageTransparentColor = System.Drawing.Color.Black
    Me.toolStripItem9.Name = "toolStripItem9"
    Me.toolStripItem9.Size = New System.Drawing.Size(73, 31)
    Me.toolStripItem9.Text = "Exp BH Toàn Nhà"
    Me.toolStripItem9.Visible = False
    '
    'toolStripItem5
    '
    Me.toolStripItem5.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
    Me.toolStripItem5.Image = CType(resources.GetObject("toolStripItem5.Image"), System.Drawing.Image)
    Me.toolStripItem5.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.toolStripItem5.Name = "toolStripItem5"
    Me.toolStripItem5.Size = New System.Drawing.Size(94, 22)
    Me.toolStripItem5.Text = "Exp thuế TNCN"
    '
    'toolStripItem8
    '
    Me.toolStripItem8.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
    Me.toolStripItem8.Image = CType(resources.GetObject("toolStripItem8.Image"), System.Drawing.Image)
    Me.toolStripItem8.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.toolStripItem8.Name = "toolStripItem8"
    Me.toolStripItem8.Size = New System.Drawing.Size(66, 22)
    Me.toolStripItem8.Text = "Thực chi"
    '
    'toolStripItem4
    '
    Me.toolStripItem4.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
    Me.toolStripItem4.Image = CType(resources.GetObject("toolStripItem4.Image"), System.Drawing.Image)
    Me.toolStripItem4.ImageTransparentColor = System.Drawing.Color.Black
    Me.toolStripItem4.Name = "toolStripItem4"
    Me.toolStripItem4.Size = New System.Drawing.Size(77, 22)
    Me.toolStripItem4.Text = "In DS PC"
    '
    'toolStripItem3
    '
    Me.toolStripItem3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.toolStripItem3.Image = CType(resources.GetObject("toolStripItem3.Image"), System.Drawing.Image)
    Me.toolStripItem3.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.toolStripItem3.Name = "toolStripItem3"
    Me.toolStripItem3.Size = New System.Drawing.Size(23, 22)
    Me.toolStripItem3.Text = ""
    '
    'toolStripItem10
    '
    Me.toolStripItem10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.toolStripItem10.Image = CType(resources.GetObject("toolStripItem10.Image"), System.Drawing.Image)
    Me.toolStripItem10.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.toolStripItem10.Name = "toolStripItem10"
    Me.toolStripItem10.Size = New System.Drawing.Size(23, 22)
    Me.toolStripItem10.Text = "Xem Bảng Giá"
    '
    'toolStripItem2
    '
    Me.toolStripItem2.Image = CType(resources.GetObject("toolStripItem2.Image"), System.Drawing.Image)
    Me.toolStripItem2.ImageTransparentColor = System.Drawing.Color.Black
    Me.toolStripItem2.Name = "toolStripItem2"
    Me.toolStripItem2.Size = New System.Drawing.Size(90, 22)
    Me.toolStripItem2.Text = "Làm &mới"
    Me.toolStripItem2.Visible = False
    '
    'toolStripItem7
    '
    Me.toolStripItem7.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
    Me.toolStripItem7.Image = CType(resources.GetObject("toolStripItem7.Image"), System.Drawing.Image)
    Me.toolStripItem7.ImageTransparentColor = System.Drawing.Color.Black
    Me.toolStripItem7.Name = "toolStripItem7"
    Me.toolStripItem7.Size = New System.Drawing.Size(102, 22)
    Me.toolStripItem7.Text = "Exp Phụ cấp"
    '
    'toolStripItem11
    '
    Me.toolStripItem11.Image = CType(resources.GetObject("toolStripItem11.Image"), System.Drawing.Image)
    Me.toolStripItem11.ImageTransparentColor = System.Drawing.Color.Black
    Me.toolStripItem11.Name = "toolStripItem11"
    Me.toolStripItem11.Size = New System.Drawing.Size(57, 22)
    Me.toolStripItem11.Text = "Tạo mới"
    '
    'layout
    '
    Me.layout.AutoSize = True
    Me.layout.ColumnCount = 6
    Me.layout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.layout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
    Me.layout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.layout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
    Me.layout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.layout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
    Me.layout.Controls.Add(Me.txtThongTin3, 5, 3)
    Me.layout.Controls.Add(Me.lkeDonVi, 5, 2)
    Me.layout.Controls.Add(Me.ntxSapXep, 3, 3)
    Me.layout.Controls.Add(Me.ntxNam, 1, 0)
    Me.layout.Controls.Add(Me.txtThongTin2, 1, 3)
    Me.layout.Controls.Add(Me.lkeCaLamViec, 1, 2)
    Me.layout.Controls.Add(Me.lblNam, 0, 0)
    Me.layout.Controls.Add(Me.lbThang, 2, 0)
    Me.layout.Controls.Add(Me.ttxThang, 3, 0)
    Me.layout.Controls.Add(Me.lblCreatedDate, 0, 3)
    Me.layout.Controls.Add(Me.lblSapXep, 2, 3)
    Me.layout.Controls.Add(Me.lblThongTin4, 4, 3)
    Me.layout.Controls.Add(Me.lblGhiChu, 2, 1)
    Me.layout.Controls.Add(Me.bkNgay1, 3, 1)
    Me.layout.Controls.Add(Me.lblThongTin2, 4, 1)
    Me.layout.Controls.Add(Me.bkNgay2, 5, 1)
    Me.layout.Controls.Add(Me.lblCaLamViec, 0, 2)
    Me.layout.Controls.Add(Me.lblThongTin3, 4, 2)
    Me.layout.Controls.Add(Me.lblDonVi, 0, 1)
    Me.layout.Controls.Add(Me.bkCreatedDate, 1, 1)
    Me.layout.Controls.Add(Me.lblThongTin1, 4, 0)
    Me.layout.Controls.Add(Me.txtThongTin1, 5, 0)
    Me.layout.Dock = System.Windows.Forms.DockStyle.Top
    Me.layout.Location = New System.Drawing.Point(0, 0)
    Me.layout.Name = "layout"
    Me.layout.RowCount = 5
    Me.layout.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.layout.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.layout.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.layout.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.layout.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.layout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
    Me.layout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
    Me.layout.Size = New System.Drawing.Size(1272, 119)
    Me.layout.TabIndex = 0
    '
    'txtThongTin3
    '
    Me.txtThongTin3.Dock = System.Windows.Forms.DockStyle.Fill
    Me.txtThongTin3.Location = New System.Drawing.Point(943, 92)
    Me.txtThongTin3.Name = "txtThongTin3"
    Me.txtThongTin3.Size = New System.Drawing.Size(326, 24)
    Me.txtThongTin3.TabIndex = 37
    '
    'lkeDonVi
    '
    Me.lkeDonVi.Caption = ""
    Me.lkeDonVi.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
    Me.lkeDonVi.ColumnHeaders = False
    Me.lkeDonVi.DeadAreaBackColor = System.Drawing.Color.Empty
    Me.lkeDonVi.DefaultValue = ""
    Me.lkeDonVi.DisplayFields = Nothing
    Me.lkeDonVi.DisplayMember = ""
    Me.lkeDonVi.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lkeDonVi.EditorBackColor = System.Drawing.SystemColors.Window
    Me.lkeDonVi.FilterText = ""
    Me.lkeDonVi.Images.Add(CType(resources.GetObject("lkeDonVi.Images"), System.Drawing.Image))
    Me.lkeDonVi.LimitToList = True
    Me.lkeDonVi.LinkedControl = Nothing
    Me.lkeDonVi.ListCondition = Nothing
    Me.lkeDonVi.ListParameters = Nothing
    Me.lkeDonVi.ListSource = Nothing
    Me.lkeDonVi.ListTableName = ""
    Me.lkeDonVi.LookupControl = Nothing
    Me.lkeDonVi.Location = New System.Drawing.Point(943, 61)
    Me.lkeDonVi.MatchEntryTimeout = CType(2000, Long)
    Me.lkeDonVi.MaxDropDownItems = CType(5, Short)
    Me.lkeDonVi.MaxLength = 32767
    Me.lkeDonVi.MouseCursor = System.Windows.Forms.Cursors.Default
    Me.lkeDonVi.Name = "lkeDonVi"
    Me.lkeDonVi.RowSubDividerColor = System.Drawing.Color.DarkGray
    Me.lkeDonVi.SearchColumn = 1
    Me.lkeDonVi.Size = New System.Drawing.Size(326, 25)
    Me.lkeDonVi.TabIndex = 19
    Me.lkeDonVi.Text = ""
    Me.lkeDonVi.UseAutoFilter = False
    Me.lkeDonVi.ValueMember = ""
    Me.lkeDonVi.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
    Me.lkeDonVi.PropBag = resources.GetString("lkeDonVi.PropBag")
    '
    'ntxSapXep
    '
    Me.ntxSapXep.Dock = System.Windows.Forms.DockStyle.Fill
    Me.ntxSapXep.Location = New System.Drawing.Point(505, 92)
    Me.ntxSapXep.Name = "ntxSapXep"
    Me.ntxSapXep.Size = New System.Drawing.Size(325, 24)
    Me.ntxSapXep.TabIndex = 36
    '
    'ntxNam
    '
    Me.ntxNam.Dock = System.Windows.Forms.DockStyle.Fill
    Me.ntxNam.Location = New System.Drawing.Point(94, 3)
    Me.ntxNam.Name = "ntxNam"
    Me.ntxNam.Size = New System.Drawing.Size(325, 24)
    Me.ntxNam.TabIndex = 1
    '
    'txtThongTin2
    '
    Me.txtThongTin2.Dock = System.Windows.Forms.DockStyle.Fill
    Me.txtThongTin2.Location = New System.Drawing.Point(94, 92)
    Me.txtThongTin2.Name = "txtThongTin2"
    Me.txtThongTin2.Size = New System.Drawing.Size(325, 24)
    Me.txtThongTin2.TabIndex = 35
    '
    'lkeCaLamViec
    '
    Me.lkeCaLamViec.Caption = ""
    Me.lkeCaLamViec.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
    Me.layout.SetColumnSpan(Me.lkeCaLamViec, 3)
    Me.lkeCaLamViec.DataLoading = TELDARA.Dictionary.DonViClass.LoadingEnum.All
    Me.lkeCaLamViec.DeadAreaBackColor = System.Drawing.Color.Empty
    Me.lkeCaLamViec.DefaultValue = ""
    Me.lkeCaLamViec.DisplayFields = Nothing
    Me.lkeCaLamViec.DisplayMember = ""
    Me.lkeCaLamViec.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lkeCaLamViec.EditorBackColor = System.Drawing.SystemColors.Window
    Me.lkeCaLamViec.FilterText = ""
    Me.lkeCaLamViec.Images.Add(CType(resources.GetObject("lkeCaLamViec.Images"), System.Drawing.Image))
    Me.lkeCaLamViec.LimitToList = True
    Me.lkeCaLamViec.LinkedControl = Nothing
    Me.lkeCaLamViec.ListCondition = Nothing
    Me.lkeCaLamViec.ListParameters = Nothing
    Me.lkeCaLamViec.ListSource = Nothing
    Me.lkeCaLamViec.ListTableName = ""
    Me.lkeCaLamViec.LookupControl = Nothing
    Me.lkeCaLamViec.Location = New System.Drawing.Point(94, 61)
    Me.lkeCaLamViec.MatchEntryTimeout = CType(2000, Long)
    Me.lkeCaLamViec.MaxDropDownItems = CType(5, Short)
    Me.lkeCaLamViec.MaxLength = 32767
    Me.lkeCaLamViec.MouseCursor = System.Windows.Forms.Cursors.Default
    Me.lkeCaLamViec.Name = "lkeCaLamViec"
    Me.lkeCaLamViec.RowSubDividerColor = System.Drawing.Color.DarkGray
    Me.lkeCaLamViec.SearchColumn = 1
    Me.lkeCaLamViec.Size = New System.Drawing.Size(736, 25)
    Me.lkeCaLamViec.TabIndex = 17
    Me.lkeCaLamViec.Text = ""
    Me.lkeCaLamViec.UseAutoFilter = False
    Me.lkeCaLamViec.ValueMember = ""
    Me.lkeCaLamViec.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
    Me.lkeCaLamViec.PropBag = resources.GetString("lkeCaLamViec.PropBag")
    '
    'lblNam
    '
    Me.lblNam.AutoSize = True
    Me.lblNam.BackColor = System.Drawing.Color.Transparent
    Me.lblNam.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblNam.Location = New System.Drawing.Point(3, 0)
    Me.lblNam.Name = "lblNam"
    Me.lblNam.Size = New System.Drawing.Size(85, 30)
    Me.lblNam.TabIndex = 0
    Me.lblNam.Text = "Năm"
    Me.lblNam.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'lbThang
    '
    Me.lbThang.AutoSize = True
    Me.lbThang.BackColor = System.Drawing.Color.Transparent
    Me.lbThang.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lbThang.Location = New System.Drawing.Point(425, 0)
    Me.lbThang.Name = "lbThang"
    Me.lbThang.Size = New System.Drawing.Size(74, 30)
    Me.lbThang.TabIndex = 2
    Me.lbThang.Text = "Tháng"
    Me.lbThang.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'ttxThang
    '
    Me.ttxThang.Dock = System.Windows.Forms.DockStyle.Fill
    Me.ttxThang.Location = New System.Drawing.Point(505, 3)
    Me.ttxThang.Name = "ttxThang"
    Me.ttxThang.Size = New System.Drawing.Size(325, 24)
    Me.ttxThang.TabIndex = 3
    '
    'lblCreatedDate
    '
    Me.lblCreatedDate.AutoSize = True
    Me.lblCreatedDate.BackColor = System.Drawing.Color.Transparent
    Me.lblCreatedDate.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblCreatedDate.Location = New System.Drawing.Point(3, 89)
    Me.lblCreatedDate.Name = "lblCreatedDate"
    Me.lblCreatedDate.Size = New System.Drawing.Size(85, 30)
    Me.lblCreatedDate.TabIndex = 24
    Me.lblCreatedDate.Text = "Sắp xếp"
    Me.lblCreatedDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'lblSapXep
    '
    Me.lblSapXep.AutoSize = True
    Me.lblSapXep.BackColor = System.Drawing.Color.Transparent
    Me.lblSapXep.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblSapXep.Location = New System.Drawing.Point(425, 89)
    Me.lblSapXep.Name = "lblSapXep"
    Me.lblSapXep.Size = New System.Drawing.Size(74, 30)
    Me.lblSapXep.TabIndex = 26
    Me.lblSapXep.Text = "Sắp xếp"
    Me.lblSapXep.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'lblThongTin4
    '
    Me.lblThongTin4.AutoSize = True
    Me.lblThongTin4.BackColor = System.Drawing.Color.Transparent
    Me.lblThongTin4.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblThongTin4.Location = New System.Drawing.Point(836, 89)
    Me.lblThongTin4.Name = "lblThongTin4"
    Me.lblThongTin4.Size = New System.Drawing.Size(101, 30)
    Me.lblThongTin4.TabIndex = 28
    Me.lblThongTin4.Text = ""
    Me.lblThongTin4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'lblGhiChu
    '
    Me.lblGhiChu.AutoSize = True
    Me.lblGhiChu.BackColor = System.Drawing.Color.Transparent
    Me.lblGhiChu.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblGhiChu.Location = New System.Drawing.Point(425, 30)
    Me.lblGhiChu.Name = "lblGhiChu"
    Me.lblGhiChu.Size = New System.Drawing.Size(74, 28)
    Me.lblGhiChu.TabIndex = 10
    Me.lblGhiChu.Text = "Ghi chú"
    Me.lblGhiChu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'bkNgay1
    '
    Me.bkNgay1.BorderColor = System.Drawing.Color.FromArgb(177, 187, 198)
    Me.bkNgay1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.bkNgay1.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
    Me.bkNgay1.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
    Me.bkNgay1.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
    Me.bkNgay1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.bkNgay1.FormatType = C1.Win.C1Input.FormatTypeEnum.ShortDate
    Me.bkNgay1.ImagePadding = New System.Windows.Forms.Padding(0)
    Me.bkNgay1.Location = New System.Drawing.Point(505, 33)
    Me.bkNgay1.Name = "bkNgay1"
    Me.bkNgay1.Size = New System.Drawing.Size(325, 22)
    Me.bkNgay1.TabIndex = 11
    Me.bkNgay1.Tag = Nothing
    Me.bkNgay1.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
    '
    'lblThongTin2
    '
    Me.lblThongTin2.AutoSize = True
    Me.lblThongTin2.BackColor = System.Drawing.Color.Transparent
    Me.lblThongTin2.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblThongTin2.Location = New System.Drawing.Point(836, 30)
    Me.lblThongTin2.Name = "lblThongTin2"
    Me.lblThongTin2.Size = New System.Drawing.Size(101, 28)
    Me.lblThongTin2.TabIndex = 12
    Me.lblThongTin2.Text = ""
    Me.lblThongTin2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'bkNgay2
    '
    Me.bkNgay2.BorderColor = System.Drawing.Color.FromArgb(177, 187, 198)
    Me.bkNgay2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.bkNgay2.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
    Me.bkNgay2.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
    Me.bkNgay2.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
    Me.bkNgay2.Dock = System.Windows.Forms.DockStyle.Fill
    Me.bkNgay2.FormatType = C1.Win.C1Input.FormatTypeEnum.ShortDate
    Me.bkNgay2.ImagePadding = New System.Windows.Forms.Padding(0)
    Me.bkNgay2.Location = New System.Drawing.Point(943, 33)
    Me.bkNgay2.Name = "bkNgay2"
    Me.bkNgay2.Size = New System.Drawing.Size(326, 22)
    Me.bkNgay2.TabIndex = 13
    Me.bkNgay2.Tag = Nothing
    Me.bkNgay2.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
    '
    'lblCaLamViec
    '
    Me.lblCaLamViec.AutoSize = True
    Me.lblCaLamViec.BackColor = System.Drawing.Color.Transparent
    Me.lblCaLamViec.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblCaLamViec.Location = New System.Drawing.Point(3, 58)
    Me.lblCaLamViec.Name = "lblCaLamViec"
    Me.lblCaLamViec.Size = New System.Drawing.Size(85, 31)
    Me.lblCaLamViec.TabIndex = 16
    Me.lblCaLamViec.Text = "Bộ phận"
    Me.lblCaLamViec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'lblThongTin3
    '
    Me.lblThongTin3.AutoSize = True
    Me.lblThongTin3.BackColor = System.Drawing.Color.Transparent
    Me.lblThongTin3.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblThongTin3.Location = New System.Drawing.Point(836, 58)
    Me.lblThongTin3.Name = "lblThongTin3"
    Me.lblThongTin3.Size = New System.Drawing.Size(101, 31)
    Me.lblThongTin3.TabIndex = 18
    Me.lblThongTin3.Text = ""
    Me.lblThongTin3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'lblDonVi
    '
    Me.lblDonVi.AutoSize = True
    Me.lblDonVi.BackColor = System.Drawing.Color.Transparent
    Me.lblDonVi.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblDonVi.Location = New System.Drawing.Point(3, 30)
    Me.lblDonVi.Name = "lblDonVi"
    Me.lblDonVi.Size = New System.Drawing.Size(85, 28)
    Me.lblDonVi.TabIndex = 8
    Me.lblDonVi.Text = "Đơn vị"
    Me.lblDonVi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'bkCreatedDate
    '
    Me.bkCreatedDate.BorderColor = System.Drawing.Color.FromArgb(177, 187, 198)
    Me.bkCreatedDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.bkCreatedDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
    Me.bkCreatedDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
    Me.bkCreatedDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
    Me.bkCreatedDate.Dock = System.Windows.Forms.DockStyle.Fill
    Me.bkCreatedDate.FormatType = C1.Win.C1Input.FormatTypeEnum.ShortDate
    Me.bkCreatedDate.ImagePadding = New System.Windows.Forms.Padding(0)
    Me.bkCreatedDate.Location = New System.Drawing.Point(94, 33)
    Me.bkCreatedDate.Name = "bkCreatedDate"
    Me.bkCreatedDate.Size = New System.Drawing.Size(325, 22)
    Me.bkCreatedDate.TabIndex = 9
    Me.bkCreatedDate.Tag = Nothing
    Me.bkCreatedDate.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
    '
    'lblThongTin1
    '
    Me.lblThongTin1.AutoSize = True
    Me.lblThongTin1.BackColor = System.Drawing.Color.Transparent
    Me.lblThongTin1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblThongTin1.Location = New System.Drawing.Point(836, 0)
    Me.lblThongTin1.Name = "lblThongTin1"
    Me.lblThongTin1.Size = New System.Drawing.Size(101, 30)
    Me.lblThongTin1.TabIndex = 32
    Me.lblThongTin1.Text = ""
    Me.lblThongTin1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'txtThongTin1
    '
    Me.txtThongTin1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.txtThongTin1.Location = New System.Drawing.Point(943, 3)
    Me.txtThongTin1.Name = "txtThongTin1"
    Me.txtThongTin1.Size = New System.Drawing.Size(326, 24)
    Me.txtThongTin1.TabIndex = 33
    '
    'grpDanhSach
    '
    Me.grpDanhSach.Controls.Add(Me.gctGrid)
    Me.grpDanhSach.Dock = System.Windows.Forms.DockStyle.Fill
    Me.grpDanhSach.Location = New System.Drawing.Point(0, 119)
    Me.grpDanhSach.Name = "grpDanhSach"
    Me.grpDanhSach.Size = New System.Drawing.Size(1272, 534)
    Me.grpDanhSach.TabIndex = 1
    Me.grpDanhSach.TabStop = False
    Me.grpDanhSach.Text = ""
    '
    'gctGrid
    '
    Me.gctGrid.AllowEditing = False
    Me.gctGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
    Me.gctGrid.AutoResize = False
    Me.gctGrid.BackgroundImage = Nothing
    Me.gctGrid.ColumnInfo = ""
    Me.gctGrid.EnableContextMenu = False
    Me.gctGrid.CultureType = TELDARA.Controls.GridControl.enmCultureType.Vietnamese
    Me.gctGrid.DataMember = ""
    Me.gctGrid.DefaultSort = ""
    Me.gctGrid.EnableGroupBox = True
    Me.gctGrid.DecimalPlaces = 2
    Me.gctGrid.DateFormat = ""
    Me.gctGrid.Dock = System.Windows.Forms.DockStyle.Fill
    Me.gctGrid.EnableCopyByExcel = True
    Me.gctGrid.EnableFilter = True
    Me.gctGrid.ExportFileName = ""
    Me.gctGrid.ExtendLastCol = False
    Me.gctGrid.Location = New System.Drawing.Point(3, 20)
    Me.gctGrid.Name = "gctGrid"
    Me.gctGrid.NewRowWatermark = ""
    Me.gctGrid.EnablePrint = True
    Me.gctGrid.Rows.DefaultSize = 24
    Me.gctGrid.EnableExportToExcel = True
    Me.gctGrid.FilterScrollBars = System.Windows.Forms.ScrollBars.None
    Me.gctGrid.ScrollBars = System.Windows.Forms.ScrollBars.Both
    Me.gctGrid.SummaryScrollBars = System.Windows.Forms.ScrollBars.None
    Me.gctGrid.EnableExportToPdf = True
    Me.gctGrid.Size = New System.Drawing.Size(1266, 511)
    Me.gctGrid.TabIndex = 0
    Me.gctGrid.EnableExportToXml = True
    '
    'BangTinhThueThuNhapForm
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(1272, 678)
    Me.Controls.Add(Me.grpDanhSach)
    Me.Controls.Add(Me.layout)
    Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
    Me.Name = "BangTinhThueThuNhapForm"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Bảng tính thuế thu nhập"
    Me.Controls.SetChildIndex(Me.layout, 0)
    Me.Controls.SetChildIndex(Me.grpDanhSach, 0)
    CType(Me.errorPro, System.ComponentModel.ISupportInitialize).EndInit()
    Me.layout.ResumeLayout(False)
    Me.layout.PerformLayout()
    CType(Me.lkeDonVi, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lkeCaLamViec, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.bkNgay1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.bkNgay2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.bkCreatedDate, System.ComponentModel.ISupportInitialize).EndInit()
    Me.grpDanhSach.ResumeLayout(False)
    CType(Me.gctGrid, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents layout As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents grpDanhSach As System.Windows.Forms.GroupBox
  Friend WithEvents gctGrid As TELDARA.Controls.GridControl
  Friend WithEvents lbThang As System.Windows.Forms.Label
  Friend WithEvents toolStripItem1 As System.Windows.Forms.ToolStripButton
  Friend WithEvents lkeCaLamViec As TELDARA.Dictionary.BoPhanComboList
  Friend WithEvents lblCaLamViec As System.Windows.Forms.Label
  Friend WithEvents lkeDonVi As TELDARA.Dictionary.DonViComboList
  Friend WithEvents lblDonVi As System.Windows.Forms.Label
  Friend WithEvents ttxThang As System.Windows.Forms.TextBox
  Friend WithEvents ntxNam As System.Windows.Forms.TextBox
  Friend WithEvents lblNam As System.Windows.Forms.Label
  Friend WithEvents toolStripItem2 As System.Windows.Forms.ToolStripButton
  Friend WithEvents toolStripItem3 As System.Windows.Forms.ToolStripButton
  Friend WithEvents toolStripItem4 As System.Windows.Forms.ToolStripButton
  Friend WithEvents toolStripItem5 As System.Windows.Forms.ToolStripButton
  Friend WithEvents toolStripItem6 As System.Windows.Forms.ToolStripButton
  Friend WithEvents toolStripItem7 As System.Windows.Forms.ToolStripButton
  Friend WithEvents toolStripItem8 As System.Windows.Forms.ToolStripButton
  Friend WithEvents toolStripItem9 As System.Windows.Forms.ToolStripButton
  Friend WithEvents toolStripItem10 As System.Windows.Forms.ToolStripButton
  Friend WithEvents toolStripItem11 As System.Windows.Forms.ToolStripButton
  Friend WithEvents lblGhiChu As System.Windows.Forms.Label
  Friend WithEvents bkCreatedDate As C1.Win.C1Input.C1DateEdit
  Friend WithEvents bkNgay1 As C1.Win.C1Input.C1DateEdit
  Friend WithEvents bkNgay2 As C1.Win.C1Input.C1DateEdit
  Friend WithEvents lblCreatedDate As System.Windows.Forms.Label
  Friend WithEvents ntxSapXep As System.Windows.Forms.TextBox
  Friend WithEvents lblSapXep As System.Windows.Forms.Label
  Friend WithEvents lblThongTin1 As System.Windows.Forms.Label
  Friend WithEvents lblThongTin2 As System.Windows.Forms.Label
  Friend WithEvents lblThongTin3 As System.Windows.Forms.Label
  Friend WithEvents lblThongTin4 As System.Windows.Forms.Label
  Friend WithEvents txtThongTin1 As System.Windows.Forms.TextBox
  Friend WithEvents txtThongTin2 As System.Windows.Forms.TextBox
  Friend WithEvents txtThongTin3 As System.Windows.Forms.TextBox

End Class
