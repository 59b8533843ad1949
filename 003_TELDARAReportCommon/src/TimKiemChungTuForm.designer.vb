Partial Class TimKiemChungTuForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TimKiemChungTuForm))
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.btnShowHideConditional = New System.Windows.Forms.ToolStripButton()
        Me.btnFilter = New System.Windows.Forms.ToolStripButton()
        Me.lblRecNo = New System.Windows.Forms.ToolStripLabel()
        Me.btnOption = New System.Windows.Forms.ToolStripButton()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.btnSaveGrid = New System.Windows.Forms.ToolStripButton()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnView = New System.Windows.Forms.ToolStripButton()
        Me.chkNULL_YTP = New System.Windows.Forms.CheckBox()
        Me.chkNULL_DA = New System.Windows.Forms.CheckBox()
        Me.chkNULL_NL = New System.Windows.Forms.CheckBox()
        Me.c1nTIEN_MAX = New C1.Win.C1Input.C1NumericEdit()
        Me.chkNULL_CP = New System.Windows.Forms.CheckBox()
        Me.chkNULL_DT = New System.Windows.Forms.CheckBox()
        Me.c1nTIEN_MIN = New C1.Win.C1Input.C1NumericEdit()
        Me.chkLA_TKN = New System.Windows.Forms.CheckBox()
        Me.chkLA_TKC = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtONG_BA = New C1.Win.C1Input.C1TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSO_CT = New C1.Win.C1Input.C1TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtDIEN_GIAI = New C1.Win.C1Input.C1TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.c1dDEN_NGAY = New C1.Win.C1Input.C1DateEdit()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.c1dTU_NGAY = New C1.Win.C1Input.C1DateEdit()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TableLayoutPanelSearchConditional = New System.Windows.Forms.TableLayoutPanel()
        Me.drdSanPham = New TELDARA.Dictionary.NguonLucDropDown()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.cmbTienTe = New TELDARA.Dictionary.TienTeComboList()
        Me.LabelControl1 = New TELDARA.Controls.LabelControl()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.chkSubTotal = New System.Windows.Forms.CheckBox()
        Me.chkShowFull = New System.Windows.Forms.CheckBox()
        Me.chkNULL_KHO = New System.Windows.Forms.CheckBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.optSummaryView = New System.Windows.Forms.RadioButton()
        Me.optListingView = New System.Windows.Forms.RadioButton()
        Me.optDetailView = New System.Windows.Forms.RadioButton()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cmbYeuToPhi = New TELDARA.Dictionary.YeuToPhiComboList()
        Me.cmbVuViec = New TELDARA.Dictionary.VuViecComboList()
        Me.cmbKhoanMuc = New TELDARA.Dictionary.KhoanMucComboList()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmbNhomNguonLuc = New TELDARA.Dictionary.NhomNguonLucComboList()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.cmbNhomDoiTuong = New TELDARA.Dictionary.NhomDoiTuongComboList()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.drdLoHang = New C1.Win.C1Input.C1DropDownControl()
        Me.LabelControl2 = New TELDARA.Controls.LabelControl()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbKho = New TELDARA.Dictionary.KhoComboList()
        Me.cmbTaiKhoan = New TELDARA.Dictionary.TaiKhoanComboList()
        Me.cmbTaiKhoanDoiUng = New TELDARA.Dictionary.TaiKhoanComboList()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbDonVi = New TELDARA.Dictionary.DonViComboList()
        Me.cmbLoaiChungTu = New TELDARA.Dictionary.LoaiChungTuComboList()
        Me.drdDoiTuong = New TELDARA.Dictionary.DoiTuongDropDown()
        Me.drdNguonLuc = New TELDARA.Dictionary.NguonLucDropDown()
        Me.C1SuperTooltip1 = New C1.Win.C1SuperTooltip.C1SuperTooltip(Me.components)
        Me.chkBIT_VV = New System.Windows.Forms.CheckBox()
        Me.chkBIT_KM = New System.Windows.Forms.CheckBox()
        Me.chkBIT_CT = New System.Windows.Forms.CheckBox()
        Me.chkBIT_SP = New System.Windows.Forms.CheckBox()
        Me.chkBIT_DT = New System.Windows.Forms.CheckBox()
        Me.chkBIT_KHAC = New System.Windows.Forms.CheckBox()
        Me.chkBIT_TKDU = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanelErrorConditional = New System.Windows.Forms.TableLayoutPanel()
        Me.chkBIT_YTP = New System.Windows.Forms.CheckBox()
        Me.btnSearch2 = New System.Windows.Forms.Button()
        Me.FlexGroupData = New TELDARA.Controls.FlexGroupControl()
        Me.ToolStrip.SuspendLayout()
        CType(Me.c1nTIEN_MAX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1nTIEN_MIN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtONG_BA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSO_CT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDIEN_GIAI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1dDEN_NGAY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1dTU_NGAY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanelSearchConditional.SuspendLayout()
        CType(Me.drdSanPham, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTienTe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.cmbYeuToPhi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbVuViec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbKhoanMuc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbNhomNguonLuc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbNhomDoiTuong, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.drdLoHang, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbKho, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTaiKhoan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTaiKhoanDoiUng, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDonVi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbLoaiChungTu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.drdDoiTuong, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.drdNguonLuc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanelErrorConditional.SuspendLayout()
        CType(Me.FlexGroupData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FlexGroupData.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnShowHideConditional, Me.btnFilter, Me.lblRecNo, Me.btnOption, Me.btnHelp, Me.btnDelete, Me.btnClose, Me.btnSaveGrid, Me.btnSave, Me.btnPrint, Me.ToolStripSeparator1, Me.btnView})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 518)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.ShowItemToolTips = False
        Me.ToolStrip.Size = New System.Drawing.Size(1043, 25)
        Me.ToolStrip.TabIndex = 0
        Me.ToolStrip.Text = "ToolStrip"
        '
        'btnShowHideConditional
        '
        Me.btnShowHideConditional.CheckOnClick = True
        Me.btnShowHideConditional.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnShowHideConditional.Image = CType(resources.GetObject("btnShowHideConditional.Image"), System.Drawing.Image)
        Me.btnShowHideConditional.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnShowHideConditional.Name = "btnShowHideConditional"
        Me.btnShowHideConditional.Size = New System.Drawing.Size(79, 22)
        Me.btnShowHideConditional.Text = "Kiểm tra lỗi"
        Me.btnShowHideConditional.Visible = False
        '
        'btnFilter
        '
        Me.btnFilter.Image = CType(resources.GetObject("btnFilter.Image"), System.Drawing.Image)
        Me.btnFilter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(83, 22)
        Me.btnFilter.Text = "Lọc nhanh"
        '
        'lblRecNo
        '
        Me.lblRecNo.Name = "lblRecNo"
        Me.lblRecNo.Size = New System.Drawing.Size(113, 22)
        Me.lblRecNo.Tag = "Tìm thấy {0} bản ghi"
        Me.lblRecNo.Text = "Tìm thấy {0} bản ghi"
        Me.lblRecNo.Visible = False
        '
        'btnOption
        '
        Me.btnOption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOption.Image = CType(resources.GetObject("btnOption.Image"), System.Drawing.Image)
        Me.btnOption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOption.Name = "btnOption"
        Me.btnOption.Size = New System.Drawing.Size(91, 22)
        Me.btnOption.Text = "Tùy &chọn(F9)"
        Me.btnOption.Visible = False
        '
        'btnHelp
        '
        Me.btnHelp.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(86, 22)
        Me.btnHelp.Text = "T&rợ giúp(F1)"
        Me.btnHelp.Visible = False
        '
        'btnDelete
        '
        Me.btnDelete.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(79, 22)
        Me.btnDelete.Text = "&Xóa đk(F8)"
        Me.btnDelete.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(53, 22)
        Me.btnClose.Text = "Đón&g"
        Me.btnClose.ToolTipText = "Đóng(ESC)"
        '
        'btnSaveGrid
        '
        Me.btnSaveGrid.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSaveGrid.Image = My.Resources.Resources.Excel16x16
        Me.btnSaveGrid.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnSaveGrid.Name = "btnSaveGrid"
        Me.btnSaveGrid.Size = New System.Drawing.Size(107, 22)
        Me.btnSaveGrid.Text = "&Lưu bảng Excel"
        '
        'btnSave
        '
        Me.btnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(84, 22)
        Me.btnSave.Text = "&Bản in Excel"
        '
        'btnPrint
        '
        Me.btnPrint.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnPrint.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(98, 22)
        Me.btnPrint.Text = "&In bảng kê(F2)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnView
        '
        Me.btnView.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnView.Image = CType(resources.GetObject("btnView.Image"), System.Drawing.Image)
        Me.btnView.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(86, 22)
        Me.btnView.Text = "X&em(Enter)"
        '
        'chkNULL_YTP
        '
        Me.chkNULL_YTP.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkNULL_YTP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkNULL_YTP.Location = New System.Drawing.Point(546, 159)
        Me.chkNULL_YTP.Name = "chkNULL_YTP"
        Me.chkNULL_YTP.Size = New System.Drawing.Size(22, 25)
        Me.chkNULL_YTP.TabIndex = 39
        Me.chkNULL_YTP.TabStop = False
        Me.chkNULL_YTP.UseVisualStyleBackColor = True
        Me.chkNULL_YTP.Visible = False
        '
        'chkNULL_DA
        '
        Me.chkNULL_DA.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkNULL_DA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkNULL_DA.Location = New System.Drawing.Point(546, 127)
        Me.chkNULL_DA.Name = "chkNULL_DA"
        Me.chkNULL_DA.Size = New System.Drawing.Size(22, 26)
        Me.chkNULL_DA.TabIndex = 38
        Me.chkNULL_DA.TabStop = False
        Me.chkNULL_DA.UseVisualStyleBackColor = True
        Me.chkNULL_DA.Visible = False
        '
        'chkNULL_NL
        '
        Me.chkNULL_NL.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkNULL_NL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkNULL_NL.Location = New System.Drawing.Point(546, 65)
        Me.chkNULL_NL.Name = "chkNULL_NL"
        Me.chkNULL_NL.Size = New System.Drawing.Size(22, 25)
        Me.chkNULL_NL.TabIndex = 36
        Me.chkNULL_NL.TabStop = False
        Me.chkNULL_NL.UseVisualStyleBackColor = True
        Me.chkNULL_NL.Visible = False
        '
        'c1nTIEN_MAX
        '
        Me.c1nTIEN_MAX.Calculator.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.c1nTIEN_MAX.Calculator.VisualStyle = CType(2, C1.Win.C1Input.VisualStyle)
        Me.c1nTIEN_MAX.Calculator.VisualStyleBaseStyle = CType(2, C1.Win.C1Input.VisualStyle)
        Me.c1nTIEN_MAX.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1nTIEN_MAX.FormatType = CType(6, C1.Win.C1Input.FormatTypeEnum)
        Me.c1nTIEN_MAX.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1nTIEN_MAX.Location = New System.Drawing.Point(838, 96)
        Me.c1nTIEN_MAX.Name = "c1nTIEN_MAX"
        Me.c1nTIEN_MAX.ParseInfo.EmptyAsNull = True
        Me.c1nTIEN_MAX.ParseInfo.Inherit = CType(239, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.c1nTIEN_MAX.Size = New System.Drawing.Size(202, 22)
        Me.c1nTIEN_MAX.TabIndex = 50
        Me.c1nTIEN_MAX.Tag = Nothing
        Me.c1nTIEN_MAX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.c1nTIEN_MAX.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
        '
        'chkNULL_CP
        '
        Me.chkNULL_CP.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkNULL_CP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkNULL_CP.Location = New System.Drawing.Point(546, 96)
        Me.chkNULL_CP.Name = "chkNULL_CP"
        Me.chkNULL_CP.Size = New System.Drawing.Size(22, 25)
        Me.chkNULL_CP.TabIndex = 37
        Me.chkNULL_CP.TabStop = False
        Me.chkNULL_CP.UseVisualStyleBackColor = True
        Me.chkNULL_CP.Visible = False
        '
        'chkNULL_DT
        '
        Me.chkNULL_DT.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkNULL_DT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkNULL_DT.Location = New System.Drawing.Point(546, 34)
        Me.chkNULL_DT.Name = "chkNULL_DT"
        Me.chkNULL_DT.Size = New System.Drawing.Size(22, 25)
        Me.chkNULL_DT.TabIndex = 15
        Me.chkNULL_DT.TabStop = False
        Me.chkNULL_DT.UseVisualStyleBackColor = True
        Me.chkNULL_DT.Visible = False
        '
        'c1nTIEN_MIN
        '
        Me.c1nTIEN_MIN.Calculator.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.c1nTIEN_MIN.Calculator.VisualStyle = CType(2, C1.Win.C1Input.VisualStyle)
        Me.c1nTIEN_MIN.Calculator.VisualStyleBaseStyle = CType(2, C1.Win.C1Input.VisualStyle)
        Me.c1nTIEN_MIN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1nTIEN_MIN.FormatType = CType(6, C1.Win.C1Input.FormatTypeEnum)
        Me.c1nTIEN_MIN.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1nTIEN_MIN.Location = New System.Drawing.Point(644, 96)
        Me.c1nTIEN_MIN.Name = "c1nTIEN_MIN"
        Me.c1nTIEN_MIN.ParseInfo.EmptyAsNull = True
        Me.c1nTIEN_MIN.ParseInfo.Inherit = CType(239, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.c1nTIEN_MIN.Size = New System.Drawing.Size(120, 22)
        Me.c1nTIEN_MIN.TabIndex = 48
        Me.c1nTIEN_MIN.Tag = Nothing
        Me.c1nTIEN_MIN.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.c1nTIEN_MIN.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
        '
        'chkLA_TKN
        '
        Me.chkLA_TKN.AutoSize = True
        Me.chkLA_TKN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkLA_TKN.Location = New System.Drawing.Point(208, 34)
        Me.chkLA_TKN.Name = "chkLA_TKN"
        Me.chkLA_TKN.Size = New System.Drawing.Size(45, 25)
        Me.chkLA_TKN.TabIndex = 11
        Me.chkLA_TKN.TabStop = False
        Me.chkLA_TKN.Text = "Nợ"
        Me.chkLA_TKN.UseVisualStyleBackColor = True
        '
        'chkLA_TKC
        '
        Me.chkLA_TKC.AutoSize = True
        Me.chkLA_TKC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkLA_TKC.Location = New System.Drawing.Point(259, 34)
        Me.chkLA_TKC.Name = "chkLA_TKC"
        Me.chkLA_TKC.Size = New System.Drawing.Size(43, 25)
        Me.chkLA_TKC.TabIndex = 12
        Me.chkLA_TKC.TabStop = False
        Me.chkLA_TKC.Text = "Có"
        Me.chkLA_TKC.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Location = New System.Drawing.Point(770, 93)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 31)
        Me.Label5.TabIndex = 49
        Me.Label5.Text = "đến"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(574, 93)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 31)
        Me.Label4.TabIndex = 47
        Me.Label4.Text = "Số tiền từ"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtONG_BA
        '
        Me.txtONG_BA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtONG_BA.Location = New System.Drawing.Point(838, 34)
        Me.txtONG_BA.Name = "txtONG_BA"
        Me.txtONG_BA.Size = New System.Drawing.Size(202, 22)
        Me.txtONG_BA.TabIndex = 44
        Me.txtONG_BA.Tag = Nothing
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(770, 31)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 31)
        Me.Label3.TabIndex = 43
        Me.Label3.Text = "Ông/Bà"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSO_CT
        '
        Me.txtSO_CT.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSO_CT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSO_CT.Location = New System.Drawing.Point(644, 34)
        Me.txtSO_CT.Name = "txtSO_CT"
        Me.txtSO_CT.Size = New System.Drawing.Size(120, 22)
        Me.txtSO_CT.TabIndex = 42
        Me.txtSO_CT.Tag = Nothing
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12.Location = New System.Drawing.Point(574, 62)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, 31)
        Me.Label12.TabIndex = 45
        Me.Label12.Text = "Diễn giải"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Location = New System.Drawing.Point(3, 156)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 31)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "Vụ việc"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDIEN_GIAI
        '
        Me.TableLayoutPanelSearchConditional.SetColumnSpan(Me.txtDIEN_GIAI, 3)
        Me.txtDIEN_GIAI.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDIEN_GIAI.Location = New System.Drawing.Point(644, 65)
        Me.txtDIEN_GIAI.Name = "txtDIEN_GIAI"
        Me.txtDIEN_GIAI.Size = New System.Drawing.Size(396, 22)
        Me.txtDIEN_GIAI.TabIndex = 46
        Me.txtDIEN_GIAI.Tag = Nothing
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label19.Location = New System.Drawing.Point(3, 124)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(73, 32)
        Me.Label19.TabIndex = 24
        Me.Label19.Text = "Khoản mục"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(574, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 31)
        Me.Label2.TabIndex = 41
        Me.Label2.Text = "Số CT"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label18.Location = New System.Drawing.Point(3, 93)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(73, 31)
        Me.Label18.TabIndex = 20
        Me.Label18.Text = "Sản phẩm"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label27.Location = New System.Drawing.Point(3, 62)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(73, 31)
        Me.Label27.TabIndex = 16
        Me.Label27.Text = "Đối tượng"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label22.Location = New System.Drawing.Point(3, 187)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(73, 31)
        Me.Label22.TabIndex = 28
        Me.Label22.Text = "Yếu tố"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'c1dDEN_NGAY
        '
        Me.c1dDEN_NGAY.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.c1dDEN_NGAY.Calendar.VisualStyle = CType(2, C1.Win.C1Input.VisualStyle)
        Me.c1dDEN_NGAY.Calendar.VisualStyleBaseStyle = CType(2, C1.Win.C1Input.VisualStyle)
        Me.c1dDEN_NGAY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1dDEN_NGAY.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.c1dDEN_NGAY.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1dDEN_NGAY.Location = New System.Drawing.Point(420, 3)
        Me.c1dDEN_NGAY.Name = "c1dDEN_NGAY"
        Me.c1dDEN_NGAY.Size = New System.Drawing.Size(120, 22)
        Me.c1dDEN_NGAY.TabIndex = 3
        Me.c1dDEN_NGAY.Tag = Nothing
        Me.c1dDEN_NGAY.VisibleButtons = CType(2, C1.Win.C1Input.DropDownControlButtonFlags)
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Location = New System.Drawing.Point(308, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(106, 31)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "đến ngày"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Location = New System.Drawing.Point(3, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(73, 31)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Từ ngày"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'c1dTU_NGAY
        '
        Me.c1dTU_NGAY.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.c1dTU_NGAY.Calendar.VisualStyle = CType(2, C1.Win.C1Input.VisualStyle)
        Me.c1dTU_NGAY.Calendar.VisualStyleBaseStyle = CType(2, C1.Win.C1Input.VisualStyle)
        Me.c1dTU_NGAY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1dTU_NGAY.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.c1dTU_NGAY.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1dTU_NGAY.Location = New System.Drawing.Point(82, 3)
        Me.c1dTU_NGAY.Name = "c1dTU_NGAY"
        Me.c1dTU_NGAY.Size = New System.Drawing.Size(120, 22)
        Me.c1dTU_NGAY.TabIndex = 1
        Me.c1dTU_NGAY.Tag = Nothing
        Me.c1dTU_NGAY.VisibleButtons = CType(2, C1.Win.C1Input.DropDownControlButtonFlags)
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Location = New System.Drawing.Point(770, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(62, 31)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Chứng từ"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableLayoutPanelSearchConditional
        '
        Me.TableLayoutPanelSearchConditional.AutoSize = True
        Me.TableLayoutPanelSearchConditional.ColumnCount = 11
        Me.TableLayoutPanelSearchConditional.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelSearchConditional.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanelSearchConditional.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelSearchConditional.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelSearchConditional.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelSearchConditional.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanelSearchConditional.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelSearchConditional.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelSearchConditional.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanelSearchConditional.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelSearchConditional.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.drdSanPham, 1, 3)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.Label25, 7, 5)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.c1dTU_NGAY, 1, 0)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.Label8, 4, 0)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.txtSO_CT, 8, 1)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.btnSearch, 10, 5)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.Label2, 7, 1)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.c1dDEN_NGAY, 5, 0)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.cmbTienTe, 8, 6)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.Label9, 0, 0)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.LabelControl1, 7, 6)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.Panel3, 8, 5)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.chkNULL_KHO, 6, 6)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.chkNULL_DA, 6, 4)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.chkNULL_NL, 6, 2)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.chkNULL_YTP, 6, 5)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.chkNULL_CP, 6, 3)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.chkNULL_DT, 6, 1)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.Label26, 6, 0)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.Label12, 7, 2)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.txtDIEN_GIAI, 8, 2)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.c1nTIEN_MAX, 10, 3)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.Label5, 9, 3)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.c1nTIEN_MIN, 8, 3)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.Label4, 7, 3)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.Panel1, 8, 4)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.Label24, 7, 4)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.cmbYeuToPhi, 1, 6)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.Label22, 0, 6)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.Label6, 0, 5)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.cmbVuViec, 1, 5)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.cmbKhoanMuc, 1, 4)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.Label19, 0, 4)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.Label18, 0, 3)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.Label27, 0, 2)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.Label16, 0, 1)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.chkLA_TKN, 2, 1)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.chkLA_TKC, 3, 1)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.cmbNhomNguonLuc, 5, 3)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.Label30, 4, 3)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.Label29, 4, 2)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.cmbNhomDoiTuong, 5, 2)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.Label23, 4, 1)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.txtONG_BA, 10, 1)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.Label3, 9, 1)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.Label28, 4, 6)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.drdLoHang, 5, 6)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.LabelControl2, 4, 4)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.Label10, 4, 5)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.cmbKho, 5, 5)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.cmbTaiKhoan, 1, 1)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.cmbTaiKhoanDoiUng, 5, 1)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.Label1, 7, 0)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.cmbDonVi, 8, 0)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.Label7, 9, 0)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.cmbLoaiChungTu, 10, 0)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.drdDoiTuong, 1, 2)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.drdNguonLuc, 5, 4)
        Me.TableLayoutPanelSearchConditional.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanelSearchConditional.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanelSearchConditional.Name = "TableLayoutPanelSearchConditional"
        Me.TableLayoutPanelSearchConditional.RowCount = 9
        Me.TableLayoutPanelSearchConditional.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelSearchConditional.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelSearchConditional.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelSearchConditional.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelSearchConditional.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelSearchConditional.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelSearchConditional.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelSearchConditional.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelSearchConditional.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanelSearchConditional.Size = New System.Drawing.Size(1043, 228)
        Me.TableLayoutPanelSearchConditional.TabIndex = 0
        '
        'drdSanPham
        '
        Me.drdSanPham.BIT_LOAI_NL = 0
        Me.TableLayoutPanelSearchConditional.SetColumnSpan(Me.drdSanPham, 3)
        Me.drdSanPham.DataSourceSet = Nothing
        Me.drdSanPham.Dock = System.Windows.Forms.DockStyle.Fill
        Me.drdSanPham.GapHeight = 0
        Me.drdSanPham.ID = 0
        Me.drdSanPham.IdField = "ID_NL"
        Me.drdSanPham.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.drdSanPham.KeyField = "MA_NL"
        Me.drdSanPham.KeyValue = ""
        Me.drdSanPham.LinkControl = Nothing
        Me.drdSanPham.LinkControlValue = Nothing
        Me.drdSanPham.LinkField = "TEN_NL"
        Me.drdSanPham.Location = New System.Drawing.Point(82, 96)
        Me.drdSanPham.Name = "drdSanPham"
        Me.drdSanPham.RowInfo = Nothing
        Me.drdSanPham.Size = New System.Drawing.Size(220, 22)
        Me.drdSanPham.TabIndex = 21
        Me.drdSanPham.TableName = "bit1NguonLuc"
        Me.drdSanPham.Tag = Nothing
        Me.drdSanPham.Value = ""
        Me.drdSanPham.VisibleButtons = CType(4, C1.Win.C1Input.DropDownControlButtonFlags)
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label25.Location = New System.Drawing.Point(574, 156)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(64, 31)
        Me.Label25.TabIndex = 53
        Me.Label25.Text = "Hiển thị"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSearch
        '
        Me.btnSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSearch.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
        Me.btnSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSearch.Location = New System.Drawing.Point(838, 159)
        Me.btnSearch.Name = "btnSearch"
        Me.TableLayoutPanelSearchConditional.SetRowSpan(Me.btnSearch, 2)
        Me.btnSearch.Size = New System.Drawing.Size(202, 56)
        Me.btnSearch.TabIndex = 57
        Me.btnSearch.Text = "Tổng hợp (F7)"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'cmbTienTe
        '
        Me.cmbTienTe.AutoCompletion = True
        Me.cmbTienTe.AutoDropDown = True
        Me.cmbTienTe.Caption = ""
        Me.cmbTienTe.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.TableLayoutPanelSearchConditional.SetColumnSpan(Me.cmbTienTe, 2)
        Me.cmbTienTe.DataSourceWithExtraValue = False
        Me.cmbTienTe.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbTienTe.DisplayColumns = "MA_TT:Mã;TEN_TT:Tên"
        Me.cmbTienTe.DisplayFields = Nothing
        Me.cmbTienTe.DisplayMember = "MA_TT"
        Me.cmbTienTe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbTienTe.EditorBackColor = System.Drawing.Color.White
        Me.cmbTienTe.FilterString = ""
        Me.cmbTienTe.Images.Add(CType(resources.GetObject("cmbTienTe.Images"), System.Drawing.Image))
        Me.cmbTienTe.IsBusy = True
        Me.cmbTienTe.LinkControl = Nothing
        Me.cmbTienTe.LinkControl2 = Nothing
        Me.cmbTienTe.LinkControl2Value = Nothing
        Me.cmbTienTe.LinkControlValue = Nothing
        Me.cmbTienTe.LinkField = "TEN_TT"
        Me.cmbTienTe.LinkField2 = Nothing
        Me.cmbTienTe.Location = New System.Drawing.Point(644, 190)
        Me.cmbTienTe.MatchEntryTimeout = CType(2000, Long)
        Me.cmbTienTe.MaxDropDownItems = CType(5, Short)
        Me.cmbTienTe.MaxLength = 32767
        Me.cmbTienTe.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbTienTe.Name = "cmbTienTe"
        Me.cmbTienTe.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbTienTe.SelectListMode = 1
        Me.cmbTienTe.Size = New System.Drawing.Size(188, 25)
        Me.cmbTienTe.TabIndex = 56
        Me.cmbTienTe.TableName = "bit1TienTe"
        Me.cmbTienTe.UsingBindingSource = False
        Me.cmbTienTe.ValueMember = "ID_TT"
        Me.cmbTienTe.VisualStyle = CType(5, C1.Win.C1List.VisualStyle)
        Me.cmbTienTe.PropBag = resources.GetString("cmbTienTe.PropBag")
        '
        'LabelControl1
        '
        Me.LabelControl1.AutoSize = True
        Me.LabelControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelControl1.Location = New System.Drawing.Point(574, 187)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(64, 31)
        Me.LabelControl1.TabIndex = 55
        Me.LabelControl1.Text = "Loại tiền"
        Me.LabelControl1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel3
        '
        Me.Panel3.AutoSize = True
        Me.TableLayoutPanelSearchConditional.SetColumnSpan(Me.Panel3, 2)
        Me.Panel3.Controls.Add(Me.chkSubTotal)
        Me.Panel3.Controls.Add(Me.chkShowFull)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(644, 159)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(188, 25)
        Me.Panel3.TabIndex = 54
        '
        'chkSubTotal
        '
        Me.chkSubTotal.AutoSize = True
        Me.chkSubTotal.BackColor = System.Drawing.Color.Transparent
        Me.chkSubTotal.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkSubTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkSubTotal.Location = New System.Drawing.Point(77, 0)
        Me.chkSubTotal.Name = "chkSubTotal"
        Me.chkSubTotal.Size = New System.Drawing.Size(111, 25)
        Me.chkSubTotal.TabIndex = 55
        Me.chkSubTotal.Text = "Hiện tổng cộng"
        Me.chkSubTotal.UseVisualStyleBackColor = False
        '
        'chkShowFull
        '
        Me.chkShowFull.AutoSize = True
        Me.chkShowFull.Checked = True
        Me.chkShowFull.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowFull.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkShowFull.Location = New System.Drawing.Point(0, 0)
        Me.chkShowFull.Name = "chkShowFull"
        Me.chkShowFull.Size = New System.Drawing.Size(77, 25)
        Me.chkShowFull.TabIndex = 54
        Me.chkShowFull.Text = "Hiện Tên"
        Me.chkShowFull.UseVisualStyleBackColor = True
        '
        'chkNULL_KHO
        '
        Me.chkNULL_KHO.AutoSize = True
        Me.chkNULL_KHO.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkNULL_KHO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkNULL_KHO.Location = New System.Drawing.Point(546, 190)
        Me.chkNULL_KHO.Name = "chkNULL_KHO"
        Me.chkNULL_KHO.Size = New System.Drawing.Size(22, 25)
        Me.chkNULL_KHO.TabIndex = 40
        Me.chkNULL_KHO.TabStop = False
        Me.chkNULL_KHO.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label26.Location = New System.Drawing.Point(546, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(22, 31)
        Me.Label26.TabIndex = 4
        Me.Label26.Text = "G"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label26.Visible = False
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.TableLayoutPanelSearchConditional.SetColumnSpan(Me.Panel1, 3)
        Me.Panel1.Controls.Add(Me.optSummaryView)
        Me.Panel1.Controls.Add(Me.optListingView)
        Me.Panel1.Controls.Add(Me.optDetailView)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(644, 127)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(396, 26)
        Me.Panel1.TabIndex = 52
        '
        'optSummaryView
        '
        Me.optSummaryView.AutoSize = True
        Me.optSummaryView.Dock = System.Windows.Forms.DockStyle.Left
        Me.optSummaryView.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.optSummaryView.Location = New System.Drawing.Point(197, 0)
        Me.optSummaryView.Name = "optSummaryView"
        Me.optSummaryView.Size = New System.Drawing.Size(130, 26)
        Me.optSummaryView.TabIndex = 0
        Me.optSummaryView.Text = "Bảng kê tổng hợp"
        Me.C1SuperTooltip1.SetToolTip(Me.optSummaryView, resources.GetString("optSummaryView.ToolTip"))
        Me.optSummaryView.UseVisualStyleBackColor = True
        '
        'optListingView
        '
        Me.optListingView.AutoSize = True
        Me.optListingView.Dock = System.Windows.Forms.DockStyle.Left
        Me.optListingView.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.optListingView.Location = New System.Drawing.Point(83, 0)
        Me.optListingView.Name = "optListingView"
        Me.optListingView.Size = New System.Drawing.Size(114, 26)
        Me.optListingView.TabIndex = 1
        Me.optListingView.Text = "Bảng kê chi tiết"
        Me.C1SuperTooltip1.SetToolTip(Me.optListingView, resources.GetString("optListingView.ToolTip"))
        Me.optListingView.UseVisualStyleBackColor = True
        '
        'optDetailView
        '
        Me.optDetailView.AutoSize = True
        Me.optDetailView.Checked = True
        Me.optDetailView.Dock = System.Windows.Forms.DockStyle.Left
        Me.optDetailView.Location = New System.Drawing.Point(0, 0)
        Me.optDetailView.Name = "optDetailView"
        Me.optDetailView.Size = New System.Drawing.Size(83, 26)
        Me.optDetailView.TabIndex = 2
        Me.optDetailView.TabStop = True
        Me.optDetailView.Text = "Sổ chi tiết"
        Me.C1SuperTooltip1.SetToolTip(Me.optDetailView, resources.GetString("optDetailView.ToolTip"))
        Me.optDetailView.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label24.Image = My.Resources.Resources.message_support
        Me.Label24.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label24.Location = New System.Drawing.Point(574, 124)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(64, 32)
        Me.Label24.TabIndex = 51
        Me.Label24.Text = "Hình thức"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbYeuToPhi
        '
        Me.cmbYeuToPhi.AutoCompletion = True
        Me.cmbYeuToPhi.AutoDropDown = True
        Me.cmbYeuToPhi.Caption = ""
        Me.cmbYeuToPhi.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.TableLayoutPanelSearchConditional.SetColumnSpan(Me.cmbYeuToPhi, 3)
        Me.cmbYeuToPhi.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbYeuToPhi.DisplayColumns = "MA_YTP:Mã;TEN_YTP:Tên"
        Me.cmbYeuToPhi.DisplayFields = Nothing
        Me.cmbYeuToPhi.DisplayMember = "MA_YTP"
        Me.cmbYeuToPhi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbYeuToPhi.EditorBackColor = System.Drawing.Color.White
        Me.cmbYeuToPhi.FilterString = ""
        Me.cmbYeuToPhi.Images.Add(CType(resources.GetObject("cmbYeuToPhi.Images"), System.Drawing.Image))
        Me.cmbYeuToPhi.IsBusy = True
        Me.cmbYeuToPhi.LinkControl = Nothing
        Me.cmbYeuToPhi.LinkControl2 = Nothing
        Me.cmbYeuToPhi.LinkControl2Value = Nothing
        Me.cmbYeuToPhi.LinkControlValue = Nothing
        Me.cmbYeuToPhi.LinkField = "TEN_YTP"
        Me.cmbYeuToPhi.LinkField2 = Nothing
        Me.cmbYeuToPhi.Location = New System.Drawing.Point(82, 190)
        Me.cmbYeuToPhi.MatchEntryTimeout = CType(2000, Long)
        Me.cmbYeuToPhi.MaxDropDownItems = CType(5, Short)
        Me.cmbYeuToPhi.MaxLength = 32767
        Me.cmbYeuToPhi.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbYeuToPhi.Name = "cmbYeuToPhi"
        Me.cmbYeuToPhi.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbYeuToPhi.SelectListMode = 1
        Me.cmbYeuToPhi.Size = New System.Drawing.Size(220, 25)
        Me.cmbYeuToPhi.TabIndex = 29
        Me.cmbYeuToPhi.TableName = "bit1YeuToPhi"
        Me.cmbYeuToPhi.UsingBindingSource = False
        Me.cmbYeuToPhi.ValueMember = "ID_YTP"
        Me.cmbYeuToPhi.VisualStyle = CType(5, C1.Win.C1List.VisualStyle)
        Me.cmbYeuToPhi.PropBag = resources.GetString("cmbYeuToPhi.PropBag")
        '
        'cmbVuViec
        '
        Me.cmbVuViec.AutoCompletion = True
        Me.cmbVuViec.AutoDropDown = True
        Me.cmbVuViec.Caption = ""
        Me.cmbVuViec.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.TableLayoutPanelSearchConditional.SetColumnSpan(Me.cmbVuViec, 3)
        Me.cmbVuViec.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbVuViec.DisplayColumns = "MA_VV:Mã;TEN_VV:Tên"
        Me.cmbVuViec.DisplayFields = Nothing
        Me.cmbVuViec.DisplayMember = "MA_VV"
        Me.cmbVuViec.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbVuViec.EditorBackColor = System.Drawing.Color.White
        Me.cmbVuViec.FilterString = ""
        Me.cmbVuViec.Images.Add(CType(resources.GetObject("cmbVuViec.Images"), System.Drawing.Image))
        Me.cmbVuViec.IsBusy = True
        Me.cmbVuViec.LinkControl = Nothing
        Me.cmbVuViec.LinkControl2 = Nothing
        Me.cmbVuViec.LinkControl2Value = Nothing
        Me.cmbVuViec.LinkControlValue = Nothing
        Me.cmbVuViec.LinkField = "TEN_VV"
        Me.cmbVuViec.LinkField2 = Nothing
        Me.cmbVuViec.Location = New System.Drawing.Point(82, 159)
        Me.cmbVuViec.MatchEntryTimeout = CType(2000, Long)
        Me.cmbVuViec.MaxDropDownItems = CType(5, Short)
        Me.cmbVuViec.MaxLength = 32767
        Me.cmbVuViec.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbVuViec.Name = "cmbVuViec"
        Me.cmbVuViec.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbVuViec.SelectListMode = 1
        Me.cmbVuViec.Size = New System.Drawing.Size(220, 25)
        Me.cmbVuViec.TabIndex = 27
        Me.cmbVuViec.TableName = "bit1VuViec"
        Me.cmbVuViec.UsingBindingSource = False
        Me.cmbVuViec.ValueMember = "ID_VV"
        Me.cmbVuViec.VisualStyle = CType(5, C1.Win.C1List.VisualStyle)
        Me.cmbVuViec.PropBag = resources.GetString("cmbVuViec.PropBag")
        '
        'cmbKhoanMuc
        '
        Me.cmbKhoanMuc.AutoCompletion = True
        Me.cmbKhoanMuc.AutoDropDown = True
        Me.cmbKhoanMuc.Caption = ""
        Me.cmbKhoanMuc.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.TableLayoutPanelSearchConditional.SetColumnSpan(Me.cmbKhoanMuc, 3)
        Me.cmbKhoanMuc.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbKhoanMuc.DisplayColumns = "MA_KM:Mã;TEN_KM:Tên"
        Me.cmbKhoanMuc.DisplayFields = Nothing
        Me.cmbKhoanMuc.DisplayMember = "MA_KM"
        Me.cmbKhoanMuc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbKhoanMuc.EditorBackColor = System.Drawing.Color.White
        Me.cmbKhoanMuc.FilterString = ""
        Me.cmbKhoanMuc.Images.Add(CType(resources.GetObject("cmbKhoanMuc.Images"), System.Drawing.Image))
        Me.cmbKhoanMuc.IsBusy = True
        Me.cmbKhoanMuc.LinkControl = Nothing
        Me.cmbKhoanMuc.LinkControl2 = Nothing
        Me.cmbKhoanMuc.LinkControl2Value = Nothing
        Me.cmbKhoanMuc.LinkControlValue = Nothing
        Me.cmbKhoanMuc.LinkField = "TEN_KM"
        Me.cmbKhoanMuc.LinkField2 = Nothing
        Me.cmbKhoanMuc.Location = New System.Drawing.Point(82, 127)
        Me.cmbKhoanMuc.MatchEntryTimeout = CType(2000, Long)
        Me.cmbKhoanMuc.MaxDropDownItems = CType(5, Short)
        Me.cmbKhoanMuc.MaxLength = 32767
        Me.cmbKhoanMuc.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbKhoanMuc.Name = "cmbKhoanMuc"
        Me.cmbKhoanMuc.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbKhoanMuc.SelectListMode = 1
        Me.cmbKhoanMuc.Size = New System.Drawing.Size(220, 25)
        Me.cmbKhoanMuc.TabIndex = 25
        Me.cmbKhoanMuc.TableName = "bit1KhoanMuc"
        Me.cmbKhoanMuc.UsingBindingSource = False
        Me.cmbKhoanMuc.ValueMember = "ID_KM"
        Me.cmbKhoanMuc.VisualStyle = CType(5, C1.Win.C1List.VisualStyle)
        Me.cmbKhoanMuc.PropBag = resources.GetString("cmbKhoanMuc.PropBag")
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label16.Image = My.Resources.Resources.message_support
        Me.Label16.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label16.Location = New System.Drawing.Point(3, 31)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(73, 31)
        Me.Label16.TabIndex = 9
        Me.Label16.Text = "Tài khoản"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbNhomNguonLuc
        '
        Me.cmbNhomNguonLuc.AutoCompletion = True
        Me.cmbNhomNguonLuc.AutoDropDown = True
        Me.cmbNhomNguonLuc.Caption = ""
        Me.cmbNhomNguonLuc.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbNhomNguonLuc.DataSourceType = CType(0, TELDARA.CoreLib.eLoaiNguonLuc)
        Me.cmbNhomNguonLuc.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbNhomNguonLuc.DisplayColumns = "MA_NHOM_NL:Mã;TEN_NHOM_NL:Tên"
        Me.cmbNhomNguonLuc.DisplayFields = Nothing
        Me.cmbNhomNguonLuc.DisplayMember = "MA_NHOM_NL"
        Me.cmbNhomNguonLuc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbNhomNguonLuc.EditorBackColor = System.Drawing.Color.White
        Me.cmbNhomNguonLuc.ExtendRightColumn = True
        Me.cmbNhomNguonLuc.FilterString = ""
        Me.cmbNhomNguonLuc.Images.Add(CType(resources.GetObject("cmbNhomNguonLuc.Images"), System.Drawing.Image))
        Me.cmbNhomNguonLuc.IsBusy = True
        Me.cmbNhomNguonLuc.LinkControl = Nothing
        Me.cmbNhomNguonLuc.LinkControl2 = Nothing
        Me.cmbNhomNguonLuc.LinkControl2Value = Nothing
        Me.cmbNhomNguonLuc.LinkControlValue = Nothing
        Me.cmbNhomNguonLuc.LinkField = "TEN_NHOM_NL"
        Me.cmbNhomNguonLuc.LinkField2 = Nothing
        Me.cmbNhomNguonLuc.Location = New System.Drawing.Point(420, 96)
        Me.cmbNhomNguonLuc.MatchEntryTimeout = CType(2000, Long)
        Me.cmbNhomNguonLuc.MaxDropDownItems = CType(15, Short)
        Me.cmbNhomNguonLuc.MaxLength = 32767
        Me.cmbNhomNguonLuc.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbNhomNguonLuc.Name = "cmbNhomNguonLuc"
        Me.cmbNhomNguonLuc.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbNhomNguonLuc.SelectListMode = 1
        Me.cmbNhomNguonLuc.Size = New System.Drawing.Size(120, 25)
        Me.cmbNhomNguonLuc.TabIndex = 23
        Me.cmbNhomNguonLuc.TableName = "bit1DonVi"
        Me.cmbNhomNguonLuc.UsingBindingSource = False
        Me.cmbNhomNguonLuc.ValueMember = "ID_NHOM_NL"
        Me.cmbNhomNguonLuc.VisualStyle = CType(5, C1.Win.C1List.VisualStyle)
        Me.cmbNhomNguonLuc.PropBag = resources.GetString("cmbNhomNguonLuc.PropBag")
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label30.Location = New System.Drawing.Point(308, 93)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(106, 31)
        Me.Label30.TabIndex = 22
        Me.Label30.Text = "Nhóm nguồn lực"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label29.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(308, 62)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(106, 31)
        Me.Label29.TabIndex = 18
        Me.Label29.Text = "Nhóm đối tượng"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbNhomDoiTuong
        '
        Me.cmbNhomDoiTuong.AutoCompletion = True
        Me.cmbNhomDoiTuong.AutoDropDown = True
        Me.cmbNhomDoiTuong.Caption = ""
        Me.cmbNhomDoiTuong.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbNhomDoiTuong.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbNhomDoiTuong.DisplayColumns = "MA_NHOM_DT:Mã;TEN_NHOM_DT:Tên"
        Me.cmbNhomDoiTuong.DisplayFields = Nothing
        Me.cmbNhomDoiTuong.DisplayMember = "MA_NHOM_DT"
        Me.cmbNhomDoiTuong.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbNhomDoiTuong.EditorBackColor = System.Drawing.Color.White
        Me.cmbNhomDoiTuong.ExtendRightColumn = True
        Me.cmbNhomDoiTuong.FilterString = ""
        Me.cmbNhomDoiTuong.Images.Add(CType(resources.GetObject("cmbNhomDoiTuong.Images"), System.Drawing.Image))
        Me.cmbNhomDoiTuong.IsBusy = True
        Me.cmbNhomDoiTuong.LinkControl = Nothing
        Me.cmbNhomDoiTuong.LinkControl2 = Nothing
        Me.cmbNhomDoiTuong.LinkControl2Value = Nothing
        Me.cmbNhomDoiTuong.LinkControlValue = Nothing
        Me.cmbNhomDoiTuong.LinkField = "TEN_NHOM_DT"
        Me.cmbNhomDoiTuong.LinkField2 = Nothing
        Me.cmbNhomDoiTuong.Location = New System.Drawing.Point(420, 65)
        Me.cmbNhomDoiTuong.MatchEntryTimeout = CType(2000, Long)
        Me.cmbNhomDoiTuong.MaxDropDownItems = CType(15, Short)
        Me.cmbNhomDoiTuong.MaxLength = 32767
        Me.cmbNhomDoiTuong.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbNhomDoiTuong.Name = "cmbNhomDoiTuong"
        Me.cmbNhomDoiTuong.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbNhomDoiTuong.SelectListMode = 1
        Me.cmbNhomDoiTuong.Size = New System.Drawing.Size(120, 25)
        Me.cmbNhomDoiTuong.TabIndex = 19
        Me.cmbNhomDoiTuong.TableName = "bit1NhomDoiTuong"
        Me.cmbNhomDoiTuong.UsingBindingSource = False
        Me.cmbNhomDoiTuong.ValueMember = "ID_NHOM_DT"
        Me.cmbNhomDoiTuong.VisualStyle = CType(5, C1.Win.C1List.VisualStyle)
        Me.cmbNhomDoiTuong.PropBag = resources.GetString("cmbNhomDoiTuong.PropBag")
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label23.Image = My.Resources.Resources.message_support
        Me.Label23.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label23.Location = New System.Drawing.Point(308, 31)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(106, 31)
        Me.Label23.TabIndex = 13
        Me.Label23.Text = "TK đối ứng"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label28.Location = New System.Drawing.Point(308, 187)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(106, 31)
        Me.Label28.TabIndex = 34
        Me.Label28.Text = "Lô hàng"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'drdLoHang
        '
        Me.drdLoHang.Dock = System.Windows.Forms.DockStyle.Fill
        Me.drdLoHang.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.drdLoHang.Location = New System.Drawing.Point(420, 190)
        Me.drdLoHang.Name = "drdLoHang"
        Me.drdLoHang.Size = New System.Drawing.Size(120, 22)
        Me.drdLoHang.TabIndex = 35
        Me.drdLoHang.Tag = Nothing
        Me.drdLoHang.VisibleButtons = CType(4, C1.Win.C1Input.DropDownControlButtonFlags)
        '
        'LabelControl2
        '
        Me.LabelControl2.AutoSize = True
        Me.LabelControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelControl2.Location = New System.Drawing.Point(308, 124)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(106, 32)
        Me.LabelControl2.TabIndex = 30
        Me.LabelControl2.Text = "Nguồn lực"
        Me.LabelControl2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Location = New System.Drawing.Point(308, 156)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(106, 31)
        Me.Label10.TabIndex = 32
        Me.Label10.Text = "Kho hàng"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbKho
        '
        Me.cmbKho.AutoCompletion = True
        Me.cmbKho.AutoDropDown = True
        Me.cmbKho.Caption = ""
        Me.cmbKho.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbKho.DataSourceByUserRight = False
        Me.cmbKho.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbKho.DisplayColumns = "MA_KHO:Mã;TEN_KHO:Tên;DIA_DIEM: Địa chỉ;GHI_CHU: Ghi chú"
        Me.cmbKho.DisplayFields = Nothing
        Me.cmbKho.DisplayMember = "MA_KHO"
        Me.cmbKho.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbKho.EditorBackColor = System.Drawing.Color.White
        Me.cmbKho.ExtendRightColumn = True
        Me.cmbKho.FilterString = ""
        Me.cmbKho.Images.Add(CType(resources.GetObject("cmbKho.Images"), System.Drawing.Image))
        Me.cmbKho.IsBusy = True
        Me.cmbKho.LinkControl = Nothing
        Me.cmbKho.LinkControl2 = Nothing
        Me.cmbKho.LinkControl2Value = Nothing
        Me.cmbKho.LinkControlValue = Nothing
        Me.cmbKho.LinkField = "TEN_KHO"
        Me.cmbKho.LinkField2 = Nothing
        Me.cmbKho.Location = New System.Drawing.Point(420, 159)
        Me.cmbKho.MatchEntryTimeout = CType(2000, Long)
        Me.cmbKho.MaxDropDownItems = CType(15, Short)
        Me.cmbKho.MaxLength = 32767
        Me.cmbKho.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbKho.Name = "cmbKho"
        Me.cmbKho.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbKho.SelectListMode = 1
        Me.cmbKho.Size = New System.Drawing.Size(120, 25)
        Me.cmbKho.TabIndex = 33
        Me.cmbKho.TableName = "bit1Kho"
        Me.cmbKho.UsingBindingSource = False
        Me.cmbKho.ValueMember = "ID_KHO"
        Me.cmbKho.VisualStyle = CType(5, C1.Win.C1List.VisualStyle)
        Me.cmbKho.PropBag = resources.GetString("cmbKho.PropBag")
        '
        'cmbTaiKhoan
        '
        Me.cmbTaiKhoan.AutoCompletion = True
        Me.cmbTaiKhoan.AutoDropDown = True
        Me.cmbTaiKhoan.Caption = ""
        Me.cmbTaiKhoan.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbTaiKhoan.DataSourceWithDetailOnly = False
        Me.cmbTaiKhoan.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbTaiKhoan.DisplayColumns = "MA_TK:Mã tài khoản;TEN_TK:Tên tài khoản"
        Me.cmbTaiKhoan.DisplayFields = Nothing
        Me.cmbTaiKhoan.DisplayMember = "MA_TK"
        Me.cmbTaiKhoan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbTaiKhoan.EditorBackColor = System.Drawing.Color.White
        Me.cmbTaiKhoan.ExtendRightColumn = True
        Me.cmbTaiKhoan.FilterString = ""
        Me.cmbTaiKhoan.Images.Add(CType(resources.GetObject("cmbTaiKhoan.Images"), System.Drawing.Image))
        Me.cmbTaiKhoan.IsBusy = True
        Me.cmbTaiKhoan.LinkControl = Nothing
        Me.cmbTaiKhoan.LinkControl2 = Nothing
        Me.cmbTaiKhoan.LinkControl2Value = Nothing
        Me.cmbTaiKhoan.LinkControlValue = Nothing
        Me.cmbTaiKhoan.LinkField = "TEN_TK"
        Me.cmbTaiKhoan.LinkField2 = Nothing
        Me.cmbTaiKhoan.Location = New System.Drawing.Point(82, 34)
        Me.cmbTaiKhoan.MatchEntryTimeout = CType(2000, Long)
        Me.cmbTaiKhoan.MaxDropDownItems = CType(15, Short)
        Me.cmbTaiKhoan.MaxLength = 32767
        Me.cmbTaiKhoan.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbTaiKhoan.Name = "cmbTaiKhoan"
        Me.cmbTaiKhoan.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbTaiKhoan.SelectListMode = 0
        Me.cmbTaiKhoan.Size = New System.Drawing.Size(120, 25)
        Me.cmbTaiKhoan.TabIndex = 10
        Me.cmbTaiKhoan.TableName = "bit1TaiKhoan"
        Me.C1SuperTooltip1.SetToolTip(Me.cmbTaiKhoan, resources.GetString("cmbTaiKhoan.ToolTip"))
        Me.cmbTaiKhoan.UsingBindingSource = False
        Me.cmbTaiKhoan.ValueMember = "ID_TK"
        Me.cmbTaiKhoan.VisualStyle = CType(5, C1.Win.C1List.VisualStyle)
        Me.cmbTaiKhoan.PropBag = resources.GetString("cmbTaiKhoan.PropBag")
        '
        'cmbTaiKhoanDoiUng
        '
        Me.cmbTaiKhoanDoiUng.AutoCompletion = True
        Me.cmbTaiKhoanDoiUng.AutoDropDown = True
        Me.cmbTaiKhoanDoiUng.Caption = ""
        Me.cmbTaiKhoanDoiUng.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbTaiKhoanDoiUng.DataSourceWithDetailOnly = False
        Me.cmbTaiKhoanDoiUng.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbTaiKhoanDoiUng.DisplayColumns = "MA_TK:Mã tài khoản;TEN_TK:Tên tài khoản"
        Me.cmbTaiKhoanDoiUng.DisplayFields = Nothing
        Me.cmbTaiKhoanDoiUng.DisplayMember = "MA_TK"
        Me.cmbTaiKhoanDoiUng.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbTaiKhoanDoiUng.EditorBackColor = System.Drawing.Color.White
        Me.cmbTaiKhoanDoiUng.ExtendRightColumn = True
        Me.cmbTaiKhoanDoiUng.FilterString = ""
        Me.cmbTaiKhoanDoiUng.Images.Add(CType(resources.GetObject("cmbTaiKhoanDoiUng.Images"), System.Drawing.Image))
        Me.cmbTaiKhoanDoiUng.IsBusy = True
        Me.cmbTaiKhoanDoiUng.LinkControl = Nothing
        Me.cmbTaiKhoanDoiUng.LinkControl2 = Nothing
        Me.cmbTaiKhoanDoiUng.LinkControl2Value = Nothing
        Me.cmbTaiKhoanDoiUng.LinkControlValue = Nothing
        Me.cmbTaiKhoanDoiUng.LinkField = "TEN_TK"
        Me.cmbTaiKhoanDoiUng.LinkField2 = Nothing
        Me.cmbTaiKhoanDoiUng.Location = New System.Drawing.Point(420, 34)
        Me.cmbTaiKhoanDoiUng.MatchEntryTimeout = CType(2000, Long)
        Me.cmbTaiKhoanDoiUng.MaxDropDownItems = CType(15, Short)
        Me.cmbTaiKhoanDoiUng.MaxLength = 32767
        Me.cmbTaiKhoanDoiUng.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbTaiKhoanDoiUng.Name = "cmbTaiKhoanDoiUng"
        Me.cmbTaiKhoanDoiUng.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbTaiKhoanDoiUng.SelectListMode = 0
        Me.cmbTaiKhoanDoiUng.Size = New System.Drawing.Size(120, 25)
        Me.cmbTaiKhoanDoiUng.TabIndex = 14
        Me.cmbTaiKhoanDoiUng.TableName = "bit1TaiKhoan"
        Me.C1SuperTooltip1.SetToolTip(Me.cmbTaiKhoanDoiUng, resources.GetString("cmbTaiKhoanDoiUng.ToolTip"))
        Me.cmbTaiKhoanDoiUng.UsingBindingSource = False
        Me.cmbTaiKhoanDoiUng.ValueMember = "ID_TK"
        Me.cmbTaiKhoanDoiUng.VisualStyle = CType(5, C1.Win.C1List.VisualStyle)
        Me.cmbTaiKhoanDoiUng.PropBag = resources.GetString("cmbTaiKhoanDoiUng.PropBag")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(574, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 31)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Đơn vị"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbDonVi
        '
        Me.cmbDonVi.AutoCompletion = True
        Me.cmbDonVi.AutoDropDown = True
        Me.cmbDonVi.AutoSelect = True
        Me.cmbDonVi.Caption = ""
        Me.cmbDonVi.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbDonVi.DataSourceType = CType(0, TELDARA.Dictionary.DonViClass.LoadingEnum)
        Me.cmbDonVi.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbDonVi.DisplayColumns = "TEN_DV:Tên đơn vị;MA_DV:Mã"
        Me.cmbDonVi.DisplayFields = Nothing
        Me.cmbDonVi.DisplayMember = "MA_DV"
        Me.cmbDonVi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbDonVi.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbDonVi.FilterString = ""
        Me.cmbDonVi.Images.Add(CType(resources.GetObject("cmbDonVi.Images"), System.Drawing.Image))
        Me.cmbDonVi.IsBusy = True
        Me.cmbDonVi.LinkControl = Nothing
        Me.cmbDonVi.LinkControl2 = Nothing
        Me.cmbDonVi.LinkControl2Value = Nothing
        Me.cmbDonVi.LinkControlValue = Nothing
        Me.cmbDonVi.LinkField = "TEN_DV"
        Me.cmbDonVi.LinkField2 = Nothing
        Me.cmbDonVi.Location = New System.Drawing.Point(644, 3)
        Me.cmbDonVi.MatchEntryTimeout = CType(2000, Long)
        Me.cmbDonVi.MaxDropDownItems = CType(5, Short)
        Me.cmbDonVi.MaxLength = 32767
        Me.cmbDonVi.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbDonVi.Name = "cmbDonVi"
        Me.cmbDonVi.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbDonVi.SelectListMode = 1
        Me.cmbDonVi.Size = New System.Drawing.Size(120, 25)
        Me.cmbDonVi.TabIndex = 6
        Me.cmbDonVi.TableName = "bit1DonVi"
        Me.cmbDonVi.Text = "Chọn đơn vị"
        Me.cmbDonVi.UsingBindingSource = False
        Me.cmbDonVi.ValueMember = "ID_DV"
        Me.cmbDonVi.VisualStyle = CType(5, C1.Win.C1List.VisualStyle)
        Me.cmbDonVi.PropBag = resources.GetString("cmbDonVi.PropBag")
        '
        'cmbLoaiChungTu
        '
        Me.cmbLoaiChungTu.AutoCompletion = True
        Me.cmbLoaiChungTu.AutoDropDown = True
        Me.cmbLoaiChungTu.Caption = ""
        Me.cmbLoaiChungTu.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbLoaiChungTu.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbLoaiChungTu.DisplayColumns = "MA_LOAI_CT:Mã;TEN_LOAI_CT:Tên"
        Me.cmbLoaiChungTu.DisplayFields = Nothing
        Me.cmbLoaiChungTu.DisplayMember = "MA_LOAI_CT"
        Me.cmbLoaiChungTu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbLoaiChungTu.EditorBackColor = System.Drawing.Color.White
        Me.cmbLoaiChungTu.ExtendRightColumn = True
        Me.cmbLoaiChungTu.FilterString = ""
        Me.cmbLoaiChungTu.Images.Add(CType(resources.GetObject("cmbLoaiChungTu.Images"), System.Drawing.Image))
        Me.cmbLoaiChungTu.IsBusy = True
        Me.cmbLoaiChungTu.LinkControl = Nothing
        Me.cmbLoaiChungTu.LinkControl2 = Nothing
        Me.cmbLoaiChungTu.LinkControl2Value = Nothing
        Me.cmbLoaiChungTu.LinkControlValue = Nothing
        Me.cmbLoaiChungTu.LinkField = "TEN_LOAI_CT"
        Me.cmbLoaiChungTu.LinkField2 = Nothing
        Me.cmbLoaiChungTu.Location = New System.Drawing.Point(838, 3)
        Me.cmbLoaiChungTu.MatchEntryTimeout = CType(2000, Long)
        Me.cmbLoaiChungTu.MaxDropDownItems = CType(15, Short)
        Me.cmbLoaiChungTu.MaxLength = 32767
        Me.cmbLoaiChungTu.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbLoaiChungTu.Name = "cmbLoaiChungTu"
        Me.cmbLoaiChungTu.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbLoaiChungTu.SelectListMode = 1
        Me.cmbLoaiChungTu.Size = New System.Drawing.Size(202, 25)
        Me.cmbLoaiChungTu.TabIndex = 8
        Me.cmbLoaiChungTu.TableName = "bit1ChungTu"
        Me.cmbLoaiChungTu.UsingBindingSource = False
        Me.cmbLoaiChungTu.ValueMember = "ID_LOAI_CT"
        Me.cmbLoaiChungTu.VisualStyle = CType(5, C1.Win.C1List.VisualStyle)
        Me.cmbLoaiChungTu.PropBag = resources.GetString("cmbLoaiChungTu.PropBag")
        '
        'drdDoiTuong
        '
        Me.TableLayoutPanelSearchConditional.SetColumnSpan(Me.drdDoiTuong, 3)
        Me.drdDoiTuong.DataSourceSet = Nothing
        Me.drdDoiTuong.Dock = System.Windows.Forms.DockStyle.Fill
        Me.drdDoiTuong.FilterString = ""
        Me.drdDoiTuong.GapHeight = 0
        Me.drdDoiTuong.ID = 0
        Me.drdDoiTuong.IdField = "ID_DT"
        Me.drdDoiTuong.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.drdDoiTuong.KeyField = "MA_DT"
        Me.drdDoiTuong.KeyValue = ""
        Me.drdDoiTuong.LinkControl = Nothing
        Me.drdDoiTuong.LinkControlValue = Nothing
        Me.drdDoiTuong.LinkField = "TEN_DT"
        Me.drdDoiTuong.Location = New System.Drawing.Point(82, 65)
        Me.drdDoiTuong.Name = "drdDoiTuong"
        Me.drdDoiTuong.RowInfo = Nothing
        Me.drdDoiTuong.Size = New System.Drawing.Size(220, 22)
        Me.drdDoiTuong.TabIndex = 17
        Me.drdDoiTuong.TableName = "bit1DoiTuong"
        Me.drdDoiTuong.Tag = Nothing
        Me.drdDoiTuong.Value = ""
        Me.drdDoiTuong.VisibleButtons = CType(4, C1.Win.C1Input.DropDownControlButtonFlags)
        '
        'drdNguonLuc
        '
        Me.drdNguonLuc.BIT_LOAI_NL = 0
        Me.drdNguonLuc.DataSourceSet = Nothing
        Me.drdNguonLuc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.drdNguonLuc.GapHeight = 0
        Me.drdNguonLuc.ID = 0
        Me.drdNguonLuc.IdField = "ID_NL"
        Me.drdNguonLuc.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.drdNguonLuc.KeyField = "MA_NL"
        Me.drdNguonLuc.KeyValue = ""
        Me.drdNguonLuc.LinkControl = Nothing
        Me.drdNguonLuc.LinkControlValue = Nothing
        Me.drdNguonLuc.LinkField = "TEN_NL"
        Me.drdNguonLuc.Location = New System.Drawing.Point(420, 127)
        Me.drdNguonLuc.Name = "drdNguonLuc"
        Me.drdNguonLuc.RowInfo = Nothing
        Me.drdNguonLuc.Size = New System.Drawing.Size(120, 22)
        Me.drdNguonLuc.TabIndex = 31
        Me.drdNguonLuc.TableName = "bit1NguonLuc"
        Me.drdNguonLuc.Tag = Nothing
        Me.drdNguonLuc.Value = ""
        Me.drdNguonLuc.VisibleButtons = CType(4, C1.Win.C1Input.DropDownControlButtonFlags)
        '
        'C1SuperTooltip1
        '
        Me.C1SuperTooltip1.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.C1SuperTooltip1.RightToLeft = System.Windows.Forms.RightToLeft.Inherit
        '
        'chkBIT_VV
        '
        Me.chkBIT_VV.AutoSize = True
        Me.chkBIT_VV.Checked = True
        Me.chkBIT_VV.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBIT_VV.Location = New System.Drawing.Point(347, 30)
        Me.chkBIT_VV.Name = "chkBIT_VV"
        Me.chkBIT_VV.Size = New System.Drawing.Size(101, 21)
        Me.chkBIT_VV.TabIndex = 5
        Me.chkBIT_VV.Tag = "8"
        Me.chkBIT_VV.Text = "Thiếu vụ việc"
        Me.chkBIT_VV.UseVisualStyleBackColor = True
        '
        'chkBIT_KM
        '
        Me.chkBIT_KM.AutoSize = True
        Me.chkBIT_KM.Checked = True
        Me.chkBIT_KM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBIT_KM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkBIT_KM.Location = New System.Drawing.Point(347, 3)
        Me.chkBIT_KM.Name = "chkBIT_KM"
        Me.chkBIT_KM.Size = New System.Drawing.Size(125, 21)
        Me.chkBIT_KM.TabIndex = 4
        Me.chkBIT_KM.Tag = "4"
        Me.chkBIT_KM.Text = "Thiếu khoản mục"
        Me.chkBIT_KM.UseVisualStyleBackColor = True
        '
        'chkBIT_CT
        '
        Me.chkBIT_CT.AutoSize = True
        Me.chkBIT_CT.Checked = True
        Me.chkBIT_CT.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBIT_CT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkBIT_CT.Location = New System.Drawing.Point(3, 30)
        Me.chkBIT_CT.Name = "chkBIT_CT"
        Me.chkBIT_CT.Size = New System.Drawing.Size(212, 23)
        Me.chkBIT_CT.TabIndex = 1
        Me.chkBIT_CT.Tag = "0"
        Me.chkBIT_CT.Text = "Tài khoản không phải TK chi tiết"
        Me.chkBIT_CT.UseVisualStyleBackColor = True
        '
        'chkBIT_SP
        '
        Me.chkBIT_SP.AutoSize = True
        Me.chkBIT_SP.Checked = True
        Me.chkBIT_SP.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBIT_SP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkBIT_SP.Location = New System.Drawing.Point(221, 30)
        Me.chkBIT_SP.Name = "chkBIT_SP"
        Me.chkBIT_SP.Size = New System.Drawing.Size(120, 23)
        Me.chkBIT_SP.TabIndex = 3
        Me.chkBIT_SP.Tag = "2"
        Me.chkBIT_SP.Text = "Thiếu sản phẩm"
        Me.chkBIT_SP.UseVisualStyleBackColor = True
        '
        'chkBIT_DT
        '
        Me.chkBIT_DT.AutoSize = True
        Me.chkBIT_DT.Checked = True
        Me.chkBIT_DT.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBIT_DT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkBIT_DT.Location = New System.Drawing.Point(221, 3)
        Me.chkBIT_DT.Name = "chkBIT_DT"
        Me.chkBIT_DT.Size = New System.Drawing.Size(120, 21)
        Me.chkBIT_DT.TabIndex = 2
        Me.chkBIT_DT.Tag = "1"
        Me.chkBIT_DT.Text = "Thiếu đối tượng"
        Me.chkBIT_DT.UseVisualStyleBackColor = True
        '
        'chkBIT_KHAC
        '
        Me.chkBIT_KHAC.AutoSize = True
        Me.chkBIT_KHAC.Checked = True
        Me.chkBIT_KHAC.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBIT_KHAC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkBIT_KHAC.Location = New System.Drawing.Point(478, 30)
        Me.chkBIT_KHAC.Name = "chkBIT_KHAC"
        Me.chkBIT_KHAC.Size = New System.Drawing.Size(148, 23)
        Me.chkBIT_KHAC.TabIndex = 7
        Me.chkBIT_KHAC.Tag = "0"
        Me.chkBIT_KHAC.Text = "Các lỗi khác"
        Me.chkBIT_KHAC.UseVisualStyleBackColor = True
        '
        'chkBIT_TKDU
        '
        Me.chkBIT_TKDU.AutoSize = True
        Me.chkBIT_TKDU.Checked = True
        Me.chkBIT_TKDU.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBIT_TKDU.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkBIT_TKDU.Enabled = False
        Me.chkBIT_TKDU.Location = New System.Drawing.Point(3, 3)
        Me.chkBIT_TKDU.Name = "chkBIT_TKDU"
        Me.chkBIT_TKDU.Size = New System.Drawing.Size(212, 21)
        Me.chkBIT_TKDU.TabIndex = 0
        Me.chkBIT_TKDU.Tag = "0"
        Me.chkBIT_TKDU.Text = "Thiếu tài khoản đối ứng"
        Me.chkBIT_TKDU.UseVisualStyleBackColor = True
        '
        'TableLayoutPanelErrorConditional
        '
        Me.TableLayoutPanelErrorConditional.AutoSize = True
        Me.TableLayoutPanelErrorConditional.ColumnCount = 7
        Me.TableLayoutPanelErrorConditional.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelErrorConditional.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelErrorConditional.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelErrorConditional.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelErrorConditional.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanelErrorConditional.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelErrorConditional.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelErrorConditional.Controls.Add(Me.chkBIT_YTP, 3, 0)
        Me.TableLayoutPanelErrorConditional.Controls.Add(Me.btnSearch2, 6, 0)
        Me.TableLayoutPanelErrorConditional.Controls.Add(Me.chkBIT_TKDU, 0, 0)
        Me.TableLayoutPanelErrorConditional.Controls.Add(Me.chkBIT_KHAC, 3, 1)
        Me.TableLayoutPanelErrorConditional.Controls.Add(Me.chkBIT_SP, 1, 1)
        Me.TableLayoutPanelErrorConditional.Controls.Add(Me.chkBIT_CT, 0, 1)
        Me.TableLayoutPanelErrorConditional.Controls.Add(Me.chkBIT_KM, 2, 0)
        Me.TableLayoutPanelErrorConditional.Controls.Add(Me.chkBIT_DT, 1, 0)
        Me.TableLayoutPanelErrorConditional.Controls.Add(Me.chkBIT_VV, 2, 1)
        Me.TableLayoutPanelErrorConditional.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanelErrorConditional.Location = New System.Drawing.Point(0, 228)
        Me.TableLayoutPanelErrorConditional.Name = "TableLayoutPanelErrorConditional"
        Me.TableLayoutPanelErrorConditional.RowCount = 2
        Me.TableLayoutPanelErrorConditional.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelErrorConditional.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelErrorConditional.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanelErrorConditional.Size = New System.Drawing.Size(1043, 56)
        Me.TableLayoutPanelErrorConditional.TabIndex = 1
        Me.TableLayoutPanelErrorConditional.Visible = False
        '
        'chkBIT_YTP
        '
        Me.chkBIT_YTP.AutoSize = True
        Me.chkBIT_YTP.Checked = True
        Me.chkBIT_YTP.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBIT_YTP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkBIT_YTP.Location = New System.Drawing.Point(478, 3)
        Me.chkBIT_YTP.Name = "chkBIT_YTP"
        Me.chkBIT_YTP.Size = New System.Drawing.Size(148, 21)
        Me.chkBIT_YTP.TabIndex = 6
        Me.chkBIT_YTP.Tag = "16"
        Me.chkBIT_YTP.Text = "Thiếu Yếu tố quản trị"
        Me.chkBIT_YTP.UseVisualStyleBackColor = True
        '
        'btnSearch2
        '
        Me.btnSearch2.Image = My.Resources.Resources.Search32x32
        Me.btnSearch2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSearch2.Location = New System.Drawing.Point(909, 3)
        Me.btnSearch2.Name = "btnSearch2"
        Me.TableLayoutPanelErrorConditional.SetRowSpan(Me.btnSearch2, 2)
        Me.btnSearch2.Size = New System.Drawing.Size(131, 50)
        Me.btnSearch2.TabIndex = 8
        Me.btnSearch2.Text = "Kiểm tra"
        Me.btnSearch2.UseVisualStyleBackColor = True
        '
        'FlexGroupData
        '
        Me.FlexGroupData.BackColor = System.Drawing.SystemColors.ControlDark
        Me.FlexGroupData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FlexGroupData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlexGroupData.ForeColor = System.Drawing.SystemColors.ControlLightLight
        '
        'FlexGroupData.Grid
        '
        Me.FlexGroupData.Grid.AllowMerging = CType(7, C1.Win.C1FlexGrid.AllowMergingEnum)
        Me.FlexGroupData.Grid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.FlexGroupData.Grid.BorderStyle = CType(0, C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum)
        Me.FlexGroupData.Grid.ColumnInfo = "10,1,0,0,0,100,Columns:0{Width:19;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.FlexGroupData.Grid.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FlexGroupData.Grid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.FlexGroupData.Grid.Location = New System.Drawing.Point(0, 36)
        Me.FlexGroupData.Grid.Name = ""
        Me.FlexGroupData.Grid.Rows.Count = 51
        Me.FlexGroupData.Grid.Rows.DefaultSize = 20
        Me.FlexGroupData.Grid.ShowCursor = True
        Me.FlexGroupData.Grid.Size = New System.Drawing.Size(1039, 194)
        Me.FlexGroupData.Grid.StyleInfo = resources.GetString("FlexGroupData.Grid.StyleInfo")
        Me.FlexGroupData.Grid.TabIndex = 1
        Me.FlexGroupData.Grid.Tree.Style = CType(2, C1.Win.C1FlexGrid.TreeStyleFlags)
        Me.FlexGroupData.GroupMessage = "Kéo thả cột trên bảng vào khu vực này để xem theo nhóm"
        Me.FlexGroupData.Image = Nothing
        Me.FlexGroupData.Location = New System.Drawing.Point(0, 284)
        Me.FlexGroupData.Name = "FlexGroupData"
        Me.FlexGroupData.ShowGroups = True
        Me.FlexGroupData.Size = New System.Drawing.Size(1043, 234)
        Me.FlexGroupData.TabIndex = 3
        Me.FlexGroupData.TabStop = False
        '
        'TimKiemChungTuForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1043, 543)
        Me.Controls.Add(Me.FlexGroupData)
        Me.Controls.Add(Me.TableLayoutPanelErrorConditional)
        Me.Controls.Add(Me.TableLayoutPanelSearchConditional)
        Me.Controls.Add(Me.ToolStrip)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "TimKiemChungTuForm"
        Me.Text = "Báo cáo tùy biến"
        Me.Title = "Tìm kiếm và tổng hợp dữ liệu"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        CType(Me.c1nTIEN_MAX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1nTIEN_MIN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtONG_BA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSO_CT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDIEN_GIAI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1dDEN_NGAY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1dTU_NGAY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanelSearchConditional.ResumeLayout(False)
        Me.TableLayoutPanelSearchConditional.PerformLayout()
        CType(Me.drdSanPham, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTienTe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.cmbYeuToPhi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbVuViec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbKhoanMuc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbNhomNguonLuc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbNhomDoiTuong, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drdLoHang, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbKho, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTaiKhoan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTaiKhoanDoiUng, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDonVi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbLoaiChungTu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drdDoiTuong, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drdNguonLuc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanelErrorConditional.ResumeLayout(False)
        Me.TableLayoutPanelErrorConditional.PerformLayout()
        CType(Me.FlexGroupData.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FlexGroupData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
