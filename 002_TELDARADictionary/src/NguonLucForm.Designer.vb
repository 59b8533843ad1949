Partial Class NguonLucForm
    Inherits TELDARA.CoreLib.FormBase16

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NguonLucForm))
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Vật tư")
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Sản phẩm")
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Công trình")
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Hạng mục CT")
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Hàng hóa")
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Dịch vụ")
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Tài sản")
        Dim ListViewItem8 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Công cụ")
        Dim ListViewItem9 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Bán TP")
        Dim ListViewItem10 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Vật tư phụ")
        Dim ListViewItem11 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Tập hợp CP")
        Dim TreeNode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node1")
        Dim TreeNode15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node0", New System.Windows.Forms.TreeNode() {TreeNode14})
        Dim TreeNode16 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node3")
        Dim TreeNode17 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node2", New System.Windows.Forms.TreeNode() {TreeNode16})
        Dim TreeNode18 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node6")
        Dim TreeNode19 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node5", New System.Windows.Forms.TreeNode() {TreeNode18})
        Me.imlButtonFace1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTSKT = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.c1nHAN_MUC_TON_TOI_THIEU = New C1.Win.C1Input.C1NumericEdit()
        Me.cmbID_NHOM_NL = New TELDARA.Controls.ComboListControl()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.c1nHAN_MUC_TON_TOI_DA = New C1.Win.C1Input.C1NumericEdit()
        Me.txtMA_NL = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtMA_VACH = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtTEN_NL = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtTEN_NL_E = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtMA_SX = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cmbID_DVT = New TELDARA.Controls.ComboListControl()
        Me.txtNAM_SX = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtHANG_SX = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtGHI_CHU = New System.Windows.Forms.TextBox()
        Me.lsvLoaiNL = New TELDARA.Dictionary.LoaiNguonLucListView()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbID_QG = New TELDARA.Controls.ComboListControl()
        Me.txtMAU_SX = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.drdDoiTuong = New TELDARA.Dictionary.DoiTuongDropDown()
        Me.txtTEN_DT = New TELDARA.Controls.TextControl()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lnkGiaVon_HangBan = New System.Windows.Forms.LinkLabel()
        Me.imgTree = New System.Windows.Forms.ImageList(Me.components)
        Me.cmbID_NHOM_DVT = New TELDARA.Controls.ComboListControl()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtTEN_YTP = New System.Windows.Forms.TextBox()
        Me.c1ddID_YTP = New C1.Win.C1Input.C1DropDownControl()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbID_CACHTINH_CP = New TELDARA.Controls.ComboListControl()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.c1ddMA_TK_GV = New C1.Win.C1Input.C1DropDownControl()
        Me.c1ddMA_TK_VT = New C1.Win.C1Input.C1DropDownControl()
        Me.c1ddMA_TK_DTHU = New C1.Win.C1Input.C1DropDownControl()
        Me.c1ddMA_TK_CNO = New C1.Win.C1Input.C1DropDownControl()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.btnNLCP = New System.Windows.Forms.Button()
        Me.btngiaCD = New System.Windows.Forms.Button()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnUpdateGia = New System.Windows.Forms.Button()
        Me.lnkTaiKhoan_BanHang = New System.Windows.Forms.LinkLabel()
        Me.lnkGia_KhachHang = New System.Windows.Forms.LinkLabel()
        Me.c1nBANBUON_PTRLAI = New C1.Win.C1Input.C1NumericEdit()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.c1nGIA_THUCTE = New C1.Win.C1Input.C1NumericEdit()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.c1nPTR_TXK = New C1.Win.C1Input.C1NumericEdit()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.c1nPTR_CK = New C1.Win.C1Input.C1NumericEdit()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.c1nPTR_CP = New C1.Win.C1Input.C1NumericEdit()
        Me.lblPTR_CP = New System.Windows.Forms.Label()
        Me.c1nPTR_TDB = New C1.Win.C1Input.C1NumericEdit()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.c1nPTR_TNK = New C1.Win.C1Input.C1NumericEdit()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.c1nPTR_VAT = New C1.Win.C1Input.C1NumericEdit()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.c1nBANBUON_GIA = New C1.Win.C1Input.C1NumericEdit()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.c1nBANLE_GIA = New C1.Win.C1Input.C1NumericEdit()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.c1nBANLE_PTRLAI = New C1.Win.C1Input.C1NumericEdit()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.c1nGIA_NHAP = New C1.Win.C1Input.C1NumericEdit()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.btnCancel = New System.Windows.Forms.ToolStripButton()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnEdit = New System.Windows.Forms.ToolStripButton()
        Me.btnAdd = New System.Windows.Forms.ToolStripButton()
        Me.btnCopy = New System.Windows.Forms.ToolStripButton()
        Me.btnImport = New System.Windows.Forms.ToolStripButton()
        Me.btnOption = New System.Windows.Forms.ToolStripButton()
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.btnTree = New System.Windows.Forms.ToolStripButton()
        Me.btnSelect = New System.Windows.Forms.ToolStripButton()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.lblSoBanGhi = New System.Windows.Forms.ToolStripLabel()
        Me.btnSearch = New System.Windows.Forms.ToolStripButton()
        Me.c1tMain = New C1.Win.C1Command.C1DockingTab()
        Me.tpgDetail = New C1.Win.C1Command.C1DockingTabPage()
        Me.tpgThanhfPhanChiTiet = New C1.Win.C1Command.C1DockingTabPage()
        Me.tpgDonViTinhQuyDoi = New C1.Win.C1Command.C1DockingTabPage()
        Me.grdDonViTinhList = New TELDARA.Controls.GridControl()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnAddAllItem = New TELDARA.Controls.ButtonControl()
        Me.btnAddItem = New TELDARA.Controls.ButtonControl()
        Me.grdDonViTinhQuyDoi = New TELDARA.Controls.GridControl()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtFilterDVT = New TELDARA.Controls.TextControl()
        Me.lblFilterDVT = New TELDARA.Controls.LabelControl()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.btnSaveItem = New TELDARA.Controls.ButtonControl()
        Me.btnRemoveItem = New TELDARA.Controls.ButtonControl()
        Me.tpgGiaTriMacDinh = New C1.Win.C1Command.C1DockingTabPage()
        Me.tpgHinhAnh = New C1.Win.C1Command.C1DockingTabPage()
        Me.lblSize = New System.Windows.Forms.Label()
        Me.lblMA_NL = New System.Windows.Forms.Label()
        Me.picProductImage = New System.Windows.Forms.PictureBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnSelectImage = New System.Windows.Forms.Button()
        Me.btnSaveImage = New System.Windows.Forms.Button()
        Me.btnDeleteImage = New System.Windows.Forms.Button()
        Me.grdNguonLucList = New TELDARA.Controls.GridControl()
        Me.trvList = New TELDARA.Controls.TreeViewControl()
        Me.grpSelect = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkCheckAll = New System.Windows.Forms.CheckBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.btnChuyen = New System.Windows.Forms.Button()
        Me.drdID_NL_NEW = New C1.Win.C1Input.C1DropDownControl()
        Me.btnReplace = New System.Windows.Forms.Button()
        Me.SplitContainerLeft = New System.Windows.Forms.SplitContainer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SearchPanel1 = New C1.Win.C1FlexGrid.C1FlexGridSearchPanel()
        Me.SplitContainerMain = New System.Windows.Forms.SplitContainer()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.c1nHAN_MUC_TON_TOI_THIEU, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbID_NHOM_NL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1nHAN_MUC_TON_TOI_DA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbID_DVT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbID_QG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.drdDoiTuong, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTEN_DT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbID_NHOM_DVT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1ddID_YTP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbID_CACHTINH_CP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.c1ddMA_TK_GV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1ddMA_TK_VT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1ddMA_TK_DTHU, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1ddMA_TK_CNO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.c1nBANBUON_PTRLAI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1nGIA_THUCTE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1nPTR_TXK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1nPTR_CK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1nPTR_CP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1nPTR_TDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1nPTR_TNK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1nPTR_VAT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1nBANBUON_GIA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1nBANLE_GIA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1nBANLE_PTRLAI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1nGIA_NHAP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip.SuspendLayout()
        CType(Me.c1tMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.c1tMain.SuspendLayout()
        Me.tpgDetail.SuspendLayout()
        Me.tpgDonViTinhQuyDoi.SuspendLayout()
        CType(Me.grdDonViTinhList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.btnAddAllItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnAddItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDonViTinhQuyDoi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.txtFilterDVT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.btnSaveItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnRemoveItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgGiaTriMacDinh.SuspendLayout()
        Me.tpgHinhAnh.SuspendLayout()
        CType(Me.picProductImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdNguonLucList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSelect.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.drdID_NL_NEW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerLeft.Panel1.SuspendLayout()
        Me.SplitContainerLeft.Panel2.SuspendLayout()
        Me.SplitContainerLeft.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerMain.Panel1.SuspendLayout()
        Me.SplitContainerMain.Panel2.SuspendLayout()
        Me.SplitContainerMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'imlButtonFace1
        '
        Me.imlButtonFace1.ImageStream = CType(resources.GetObject("imlButtonFace1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlButtonFace1.TransparentColor = System.Drawing.Color.Transparent
        Me.imlButtonFace1.Images.SetKeyName(0, "edit07.ICO")
        Me.imlButtonFace1.Images.SetKeyName(1, "edit06.ICO")
        Me.imlButtonFace1.Images.SetKeyName(2, "delete02.ico")
        Me.imlButtonFace1.Images.SetKeyName(3, "check01.ico")
        Me.imlButtonFace1.Images.SetKeyName(4, "fiter01.ico")
        Me.imlButtonFace1.Images.SetKeyName(5, "detail02.ico")
        Me.imlButtonFace1.Images.SetKeyName(6, "save02.ico")
        Me.imlButtonFace1.Images.SetKeyName(7, "close01.ico")
        Me.imlButtonFace1.Images.SetKeyName(8, "NotValid.ico")
        Me.imlButtonFace1.Images.SetKeyName(9, "icon_print.gif")
        Me.imlButtonFace1.Images.SetKeyName(10, "search.ico")
        Me.imlButtonFace1.Images.SetKeyName(11, "nghiepvu06.ICO")
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoScroll = True
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTSKT, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.c1nHAN_MUC_TON_TOI_THIEU, 1, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbID_NHOM_NL, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label12, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.c1nHAN_MUC_TON_TOI_DA, 3, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMA_NL, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMA_VACH, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTEN_NL, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label24, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTEN_NL_E, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label20, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMA_SX, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label31, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbID_DVT, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtNAM_SX, 3, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label22, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label23, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.txtHANG_SX, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label30, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.Label26, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.txtGHI_CHU, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.lsvLoaiNL, 1, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbID_QG, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMAU_SX, 3, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label33, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.drdDoiTuong, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTEN_DT, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label19, 2, 11)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4, 1, 4, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 12
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(503, 466)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(4, 0)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 30)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Nhóm"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTSKT
        '
        Me.txtTSKT.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtTSKT, 3)
        Me.txtTSKT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTSKT.Location = New System.Drawing.Point(110, 251)
        Me.txtTSKT.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTSKT.Name = "txtTSKT"
        Me.txtTSKT.Size = New System.Drawing.Size(389, 24)
        Me.txtTSKT.TabIndex = 26
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(4, 247)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(98, 32)
        Me.Label7.TabIndex = 25
        Me.Label7.Text = "Thông số"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'c1nHAN_MUC_TON_TOI_THIEU
        '
        Me.c1nHAN_MUC_TON_TOI_THIEU.BackColor = System.Drawing.SystemColors.Window
        Me.c1nHAN_MUC_TON_TOI_THIEU.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.c1nHAN_MUC_TON_TOI_THIEU.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1nHAN_MUC_TON_TOI_THIEU.Calculator.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.c1nHAN_MUC_TON_TOI_THIEU.Calculator.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.c1nHAN_MUC_TON_TOI_THIEU.Calculator.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1nHAN_MUC_TON_TOI_THIEU.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1nHAN_MUC_TON_TOI_THIEU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.c1nHAN_MUC_TON_TOI_THIEU.FormatType = C1.Win.C1Input.FormatTypeEnum.StandardNumber
        Me.c1nHAN_MUC_TON_TOI_THIEU.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1nHAN_MUC_TON_TOI_THIEU.Location = New System.Drawing.Point(110, 445)
        Me.c1nHAN_MUC_TON_TOI_THIEU.Margin = New System.Windows.Forms.Padding(4)
        Me.c1nHAN_MUC_TON_TOI_THIEU.Name = "c1nHAN_MUC_TON_TOI_THIEU"
        Me.c1nHAN_MUC_TON_TOI_THIEU.Size = New System.Drawing.Size(152, 22)
        Me.c1nHAN_MUC_TON_TOI_THIEU.TabIndex = 32
        Me.c1nHAN_MUC_TON_TOI_THIEU.Tag = Nothing
        Me.c1nHAN_MUC_TON_TOI_THIEU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.c1nHAN_MUC_TON_TOI_THIEU.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
        Me.c1nHAN_MUC_TON_TOI_THIEU.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'cmbID_NHOM_NL
        '
        Me.cmbID_NHOM_NL.AutoCompletion = True
        Me.cmbID_NHOM_NL.AutoDropDown = True
        Me.cmbID_NHOM_NL.AutoSelect = True
        Me.cmbID_NHOM_NL.Caption = ""
        Me.cmbID_NHOM_NL.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbID_NHOM_NL, 3)
        Me.cmbID_NHOM_NL.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbID_NHOM_NL.DisplayColumns = Nothing
        Me.cmbID_NHOM_NL.DisplayFields = Nothing
        Me.cmbID_NHOM_NL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbID_NHOM_NL.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbID_NHOM_NL.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbID_NHOM_NL.EditorFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbID_NHOM_NL.Images.Add(CType(resources.GetObject("cmbID_NHOM_NL.Images"), System.Drawing.Image))
        Me.cmbID_NHOM_NL.IsBusy = False
        Me.cmbID_NHOM_NL.LinkControl = Nothing
        Me.cmbID_NHOM_NL.LinkControl2 = Nothing
        Me.cmbID_NHOM_NL.LinkControl2Value = Nothing
        Me.cmbID_NHOM_NL.LinkControlValue = Nothing
        Me.cmbID_NHOM_NL.LinkField = Nothing
        Me.cmbID_NHOM_NL.LinkField2 = Nothing
        Me.cmbID_NHOM_NL.Location = New System.Drawing.Point(110, 4)
        Me.cmbID_NHOM_NL.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbID_NHOM_NL.MatchEntryTimeout = CType(2000, Long)
        Me.cmbID_NHOM_NL.MaxDropDownItems = CType(5, Short)
        Me.cmbID_NHOM_NL.MaxLength = 32767
        Me.cmbID_NHOM_NL.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbID_NHOM_NL.Name = "cmbID_NHOM_NL"
        Me.cmbID_NHOM_NL.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbID_NHOM_NL.SelectListMode = TELDARA.CoreLib.SelectListMode.IDvalue
        Me.cmbID_NHOM_NL.Size = New System.Drawing.Size(389, 22)
        Me.cmbID_NHOM_NL.TabIndex = 1
        Me.cmbID_NHOM_NL.TableName = Nothing
        Me.cmbID_NHOM_NL.UsingBindingSource = False
        Me.cmbID_NHOM_NL.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbID_NHOM_NL.PropBag = resources.GetString("cmbID_NHOM_NL.PropBag")
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(4, 30)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(98, 32)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "Mã"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(4, 441)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(98, 25)
        Me.Label5.TabIndex = 31
        Me.Label5.Text = "Tồn tối thiểu"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'c1nHAN_MUC_TON_TOI_DA
        '
        Me.c1nHAN_MUC_TON_TOI_DA.BackColor = System.Drawing.SystemColors.Window
        Me.c1nHAN_MUC_TON_TOI_DA.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.c1nHAN_MUC_TON_TOI_DA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1nHAN_MUC_TON_TOI_DA.Calculator.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.c1nHAN_MUC_TON_TOI_DA.Calculator.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.c1nHAN_MUC_TON_TOI_DA.Calculator.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1nHAN_MUC_TON_TOI_DA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1nHAN_MUC_TON_TOI_DA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.c1nHAN_MUC_TON_TOI_DA.FormatType = C1.Win.C1Input.FormatTypeEnum.StandardNumber
        Me.c1nHAN_MUC_TON_TOI_DA.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1nHAN_MUC_TON_TOI_DA.Location = New System.Drawing.Point(346, 445)
        Me.c1nHAN_MUC_TON_TOI_DA.Margin = New System.Windows.Forms.Padding(4)
        Me.c1nHAN_MUC_TON_TOI_DA.Name = "c1nHAN_MUC_TON_TOI_DA"
        Me.c1nHAN_MUC_TON_TOI_DA.Size = New System.Drawing.Size(153, 22)
        Me.c1nHAN_MUC_TON_TOI_DA.TabIndex = 34
        Me.c1nHAN_MUC_TON_TOI_DA.Tag = Nothing
        Me.c1nHAN_MUC_TON_TOI_DA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.c1nHAN_MUC_TON_TOI_DA.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
        Me.c1nHAN_MUC_TON_TOI_DA.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'txtMA_NL
        '
        Me.txtMA_NL.BackColor = System.Drawing.SystemColors.Window
        Me.txtMA_NL.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMA_NL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMA_NL.Location = New System.Drawing.Point(110, 34)
        Me.txtMA_NL.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMA_NL.Name = "txtMA_NL"
        Me.txtMA_NL.Size = New System.Drawing.Size(152, 24)
        Me.txtMA_NL.TabIndex = 3
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(4, 126)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(98, 25)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "Đối tượng/NCC"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMA_VACH
        '
        Me.txtMA_VACH.BackColor = System.Drawing.SystemColors.Window
        Me.txtMA_VACH.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMA_VACH.Location = New System.Drawing.Point(110, 155)
        Me.txtMA_VACH.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMA_VACH.Name = "txtMA_VACH"
        Me.txtMA_VACH.Size = New System.Drawing.Size(152, 24)
        Me.txtMA_VACH.TabIndex = 14
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(4, 62)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(98, 32)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Tên"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(4, 151)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(98, 32)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "Mã vạch"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTEN_NL
        '
        Me.txtTEN_NL.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtTEN_NL, 3)
        Me.txtTEN_NL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTEN_NL.Location = New System.Drawing.Point(110, 66)
        Me.txtTEN_NL.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTEN_NL.Name = "txtTEN_NL"
        Me.txtTEN_NL.Size = New System.Drawing.Size(389, 24)
        Me.txtTEN_NL.TabIndex = 7
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(4, 94)
        Me.Label24.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(98, 32)
        Me.Label24.TabIndex = 8
        Me.Label24.Text = "Tên khác"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTEN_NL_E
        '
        Me.txtTEN_NL_E.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtTEN_NL_E, 3)
        Me.txtTEN_NL_E.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTEN_NL_E.Location = New System.Drawing.Point(110, 98)
        Me.txtTEN_NL_E.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTEN_NL_E.Name = "txtTEN_NL_E"
        Me.txtTEN_NL_E.Size = New System.Drawing.Size(389, 24)
        Me.txtTEN_NL_E.TabIndex = 9
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(4, 215)
        Me.Label20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(98, 32)
        Me.Label20.TabIndex = 21
        Me.Label20.Text = "Xuất xứ"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMA_SX
        '
        Me.txtMA_SX.BackColor = System.Drawing.SystemColors.Window
        Me.txtMA_SX.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMA_SX.Location = New System.Drawing.Point(346, 155)
        Me.txtMA_SX.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMA_SX.Name = "txtMA_SX"
        Me.txtMA_SX.Size = New System.Drawing.Size(153, 24)
        Me.txtMA_SX.TabIndex = 16
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label31.Location = New System.Drawing.Point(270, 30)
        Me.Label31.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(68, 32)
        Me.Label31.TabIndex = 4
        Me.Label31.Text = "ĐV.Tính"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbID_DVT
        '
        Me.cmbID_DVT.AutoCompletion = True
        Me.cmbID_DVT.AutoDropDown = True
        Me.cmbID_DVT.AutoSelect = True
        Me.cmbID_DVT.Caption = ""
        Me.cmbID_DVT.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbID_DVT.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbID_DVT.DisplayColumns = Nothing
        Me.cmbID_DVT.DisplayFields = Nothing
        Me.cmbID_DVT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbID_DVT.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbID_DVT.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbID_DVT.EditorFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbID_DVT.Images.Add(CType(resources.GetObject("cmbID_DVT.Images"), System.Drawing.Image))
        Me.cmbID_DVT.IsBusy = False
        Me.cmbID_DVT.LinkControl = Nothing
        Me.cmbID_DVT.LinkControl2 = Nothing
        Me.cmbID_DVT.LinkControl2Value = Nothing
        Me.cmbID_DVT.LinkControlValue = Nothing
        Me.cmbID_DVT.LinkField = Nothing
        Me.cmbID_DVT.LinkField2 = Nothing
        Me.cmbID_DVT.Location = New System.Drawing.Point(346, 34)
        Me.cmbID_DVT.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbID_DVT.MatchEntryTimeout = CType(2000, Long)
        Me.cmbID_DVT.MaxDropDownItems = CType(5, Short)
        Me.cmbID_DVT.MaxLength = 32767
        Me.cmbID_DVT.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbID_DVT.Name = "cmbID_DVT"
        Me.cmbID_DVT.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbID_DVT.SelectListMode = TELDARA.CoreLib.SelectListMode.IDvalue
        Me.cmbID_DVT.Size = New System.Drawing.Size(153, 22)
        Me.cmbID_DVT.TabIndex = 5
        Me.cmbID_DVT.TableName = Nothing
        Me.cmbID_DVT.Text = "cmbID_DVT"
        Me.cmbID_DVT.UsingBindingSource = False
        Me.cmbID_DVT.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbID_DVT.PropBag = resources.GetString("cmbID_DVT.PropBag")
        '
        'txtNAM_SX
        '
        Me.txtNAM_SX.BackColor = System.Drawing.SystemColors.Window
        Me.txtNAM_SX.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNAM_SX.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNAM_SX.Location = New System.Drawing.Point(346, 219)
        Me.txtNAM_SX.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNAM_SX.Name = "txtNAM_SX"
        Me.txtNAM_SX.Size = New System.Drawing.Size(153, 24)
        Me.txtNAM_SX.TabIndex = 24
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(270, 183)
        Me.Label22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(68, 32)
        Me.Label22.TabIndex = 19
        Me.Label22.Text = "Model"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(4, 183)
        Me.Label23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(98, 32)
        Me.Label23.TabIndex = 17
        Me.Label23.Text = "Hãng SX"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtHANG_SX
        '
        Me.txtHANG_SX.BackColor = System.Drawing.SystemColors.Window
        Me.txtHANG_SX.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtHANG_SX.Location = New System.Drawing.Point(110, 187)
        Me.txtHANG_SX.Margin = New System.Windows.Forms.Padding(4)
        Me.txtHANG_SX.Name = "txtHANG_SX"
        Me.txtHANG_SX.Size = New System.Drawing.Size(152, 24)
        Me.txtHANG_SX.TabIndex = 18
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label30.Location = New System.Drawing.Point(4, 311)
        Me.Label30.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(98, 130)
        Me.Label30.TabIndex = 29
        Me.Label30.Text = "Phân loại"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label26.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label26.Location = New System.Drawing.Point(4, 279)
        Me.Label26.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(98, 32)
        Me.Label26.TabIndex = 27
        Me.Label26.Text = "Diễn giải"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtGHI_CHU
        '
        Me.txtGHI_CHU.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtGHI_CHU, 3)
        Me.txtGHI_CHU.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtGHI_CHU.Location = New System.Drawing.Point(110, 283)
        Me.txtGHI_CHU.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGHI_CHU.Name = "txtGHI_CHU"
        Me.txtGHI_CHU.Size = New System.Drawing.Size(389, 24)
        Me.txtGHI_CHU.TabIndex = 28
        '
        'lsvLoaiNL
        '
        Me.lsvLoaiNL.BIT_LOAI_NL = 0
        Me.lsvLoaiNL.CheckBoxes = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.lsvLoaiNL, 3)
        Me.lsvLoaiNL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvLoaiNL.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lsvLoaiNL.HideSelection = False
        ListViewItem1.StateImageIndex = 0
        ListViewItem1.Tag = "LA_VT"
        ListViewItem2.StateImageIndex = 0
        ListViewItem2.Tag = "LA_SP"
        ListViewItem3.StateImageIndex = 0
        ListViewItem3.Tag = "LA_CTR"
        ListViewItem4.StateImageIndex = 0
        ListViewItem4.Tag = "LA_HMCT"
        ListViewItem5.StateImageIndex = 0
        ListViewItem5.Tag = "LA_HH"
        ListViewItem6.StateImageIndex = 0
        ListViewItem6.Tag = "LA_DV"
        ListViewItem7.StateImageIndex = 0
        ListViewItem7.Tag = "LA_TS"
        ListViewItem8.StateImageIndex = 0
        ListViewItem8.Tag = "LA_CC"
        ListViewItem9.StateImageIndex = 0
        ListViewItem9.Tag = "LA_BTP"
        ListViewItem10.StateImageIndex = 0
        ListViewItem10.Tag = "LA_VTP"
        ListViewItem11.StateImageIndex = 0
        ListViewItem11.Tag = "CO_CP"
        Me.lsvLoaiNL.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6, ListViewItem7, ListViewItem8, ListViewItem9, ListViewItem10, ListViewItem11})
        Me.lsvLoaiNL.Location = New System.Drawing.Point(110, 315)
        Me.lsvLoaiNL.Margin = New System.Windows.Forms.Padding(4)
        Me.lsvLoaiNL.Name = "lsvLoaiNL"
        Me.lsvLoaiNL.Size = New System.Drawing.Size(389, 122)
        Me.lsvLoaiNL.TabIndex = 30
        Me.lsvLoaiNL.UseCompatibleStateImageBehavior = False
        Me.lsvLoaiNL.View = System.Windows.Forms.View.List
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(270, 215)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 32)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Năm SX"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbID_QG
        '
        Me.cmbID_QG.AutoCompletion = True
        Me.cmbID_QG.AutoDropDown = True
        Me.cmbID_QG.AutoSelect = True
        Me.cmbID_QG.Caption = ""
        Me.cmbID_QG.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbID_QG.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbID_QG.DisplayColumns = Nothing
        Me.cmbID_QG.DisplayFields = Nothing
        Me.cmbID_QG.DisplayMember = "MA_QGIA"
        Me.cmbID_QG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbID_QG.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbID_QG.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbID_QG.EditorFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbID_QG.Images.Add(CType(resources.GetObject("cmbID_QG.Images"), System.Drawing.Image))
        Me.cmbID_QG.IsBusy = False
        Me.cmbID_QG.LinkControl = Nothing
        Me.cmbID_QG.LinkControl2 = Nothing
        Me.cmbID_QG.LinkControl2Value = Nothing
        Me.cmbID_QG.LinkControlValue = Nothing
        Me.cmbID_QG.LinkField = Nothing
        Me.cmbID_QG.LinkField2 = Nothing
        Me.cmbID_QG.Location = New System.Drawing.Point(110, 219)
        Me.cmbID_QG.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbID_QG.MatchEntryTimeout = CType(2000, Long)
        Me.cmbID_QG.MaxDropDownItems = CType(5, Short)
        Me.cmbID_QG.MaxLength = 32767
        Me.cmbID_QG.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbID_QG.Name = "cmbID_QG"
        Me.cmbID_QG.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbID_QG.SelectListMode = TELDARA.CoreLib.SelectListMode.IDvalue
        Me.cmbID_QG.Size = New System.Drawing.Size(152, 22)
        Me.cmbID_QG.TabIndex = 22
        Me.cmbID_QG.TableName = Nothing
        Me.cmbID_QG.UsingBindingSource = False
        Me.cmbID_QG.ValueMember = "TEN_QGIA"
        Me.cmbID_QG.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbID_QG.PropBag = resources.GetString("cmbID_QG.PropBag")
        '
        'txtMAU_SX
        '
        Me.txtMAU_SX.BackColor = System.Drawing.SystemColors.Window
        Me.txtMAU_SX.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMAU_SX.Location = New System.Drawing.Point(346, 187)
        Me.txtMAU_SX.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMAU_SX.Name = "txtMAU_SX"
        Me.txtMAU_SX.Size = New System.Drawing.Size(153, 24)
        Me.txtMAU_SX.TabIndex = 20
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label33.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label33.Location = New System.Drawing.Point(270, 151)
        Me.Label33.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(68, 32)
        Me.Label33.TabIndex = 15
        Me.Label33.Text = "Seri"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'drdDoiTuong
        '
        Me.drdDoiTuong.DataSourceSet = Nothing
        Me.drdDoiTuong.Dock = System.Windows.Forms.DockStyle.Fill
        Me.drdDoiTuong.FilterString = ""
        Me.drdDoiTuong.GapHeight = 0
        Me.drdDoiTuong.ID = CType(0, Long)
        Me.drdDoiTuong.IdField = "ID_DT"
        Me.drdDoiTuong.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.drdDoiTuong.KeyField = "MA_DT"
        Me.drdDoiTuong.KeyValue = ""
        Me.drdDoiTuong.LinkControl = Nothing
        Me.drdDoiTuong.LinkControlValue = Nothing
        Me.drdDoiTuong.LinkField = "TEN_DT"
        Me.drdDoiTuong.Location = New System.Drawing.Point(109, 129)
        Me.drdDoiTuong.Name = "drdDoiTuong"
        Me.drdDoiTuong.RowInfo = Nothing
        Me.drdDoiTuong.Size = New System.Drawing.Size(154, 22)
        Me.drdDoiTuong.TabIndex = 11
        Me.drdDoiTuong.TableName = "bit1DoiTuong"
        Me.drdDoiTuong.Tag = Nothing
        Me.drdDoiTuong.Value = ""
        Me.drdDoiTuong.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'txtTEN_DT
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtTEN_DT, 2)
        Me.txtTEN_DT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTEN_DT.Location = New System.Drawing.Point(269, 129)
        Me.txtTEN_DT.Name = "txtTEN_DT"
        Me.txtTEN_DT.Size = New System.Drawing.Size(231, 22)
        Me.txtTEN_DT.TabIndex = 12
        Me.txtTEN_DT.Tag = Nothing
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(270, 441)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(68, 25)
        Me.Label19.TabIndex = 33
        Me.Label19.Text = "Tồn tối đa"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkGiaVon_HangBan
        '
        Me.lnkGiaVon_HangBan.AutoSize = True
        Me.lnkGiaVon_HangBan.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lnkGiaVon_HangBan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkGiaVon_HangBan.ImageIndex = 0
        Me.lnkGiaVon_HangBan.ImageList = Me.imgTree
        Me.lnkGiaVon_HangBan.Location = New System.Drawing.Point(3, 469)
        Me.lnkGiaVon_HangBan.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lnkGiaVon_HangBan.Name = "lnkGiaVon_HangBan"
        Me.lnkGiaVon_HangBan.Padding = New System.Windows.Forms.Padding(23, 0, 0, 0)
        Me.lnkGiaVon_HangBan.Size = New System.Drawing.Size(123, 17)
        Me.lnkGiaVon_HangBan.TabIndex = 0
        Me.lnkGiaVon_HangBan.TabStop = True
        Me.lnkGiaVon_HangBan.Text = "Giá trị mặc định"
        Me.lnkGiaVon_HangBan.Visible = False
        '
        'imgTree
        '
        Me.imgTree.ImageStream = CType(resources.GetObject("imgTree.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgTree.TransparentColor = System.Drawing.Color.Transparent
        Me.imgTree.Images.SetKeyName(0, "")
        Me.imgTree.Images.SetKeyName(1, "")
        '
        'cmbID_NHOM_DVT
        '
        Me.cmbID_NHOM_DVT.AutoCompletion = True
        Me.cmbID_NHOM_DVT.AutoDropDown = True
        Me.cmbID_NHOM_DVT.AutoSelect = True
        Me.cmbID_NHOM_DVT.Caption = ""
        Me.cmbID_NHOM_DVT.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbID_NHOM_DVT.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbID_NHOM_DVT.DisplayColumns = Nothing
        Me.cmbID_NHOM_DVT.DisplayFields = Nothing
        Me.cmbID_NHOM_DVT.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbID_NHOM_DVT.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbID_NHOM_DVT.EditorFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbID_NHOM_DVT.Images.Add(CType(resources.GetObject("cmbID_NHOM_DVT.Images"), System.Drawing.Image))
        Me.cmbID_NHOM_DVT.IsBusy = False
        Me.cmbID_NHOM_DVT.LinkControl = Nothing
        Me.cmbID_NHOM_DVT.LinkControl2 = Nothing
        Me.cmbID_NHOM_DVT.LinkControl2Value = Nothing
        Me.cmbID_NHOM_DVT.LinkControlValue = Nothing
        Me.cmbID_NHOM_DVT.LinkField = Nothing
        Me.cmbID_NHOM_DVT.LinkField2 = Nothing
        Me.cmbID_NHOM_DVT.Location = New System.Drawing.Point(97, 7)
        Me.cmbID_NHOM_DVT.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbID_NHOM_DVT.MatchEntryTimeout = CType(2000, Long)
        Me.cmbID_NHOM_DVT.MaxDropDownItems = CType(5, Short)
        Me.cmbID_NHOM_DVT.MaxLength = 32767
        Me.cmbID_NHOM_DVT.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbID_NHOM_DVT.Name = "cmbID_NHOM_DVT"
        Me.cmbID_NHOM_DVT.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbID_NHOM_DVT.SelectListMode = TELDARA.CoreLib.SelectListMode.IDvalue
        Me.cmbID_NHOM_DVT.Size = New System.Drawing.Size(176, 22)
        Me.cmbID_NHOM_DVT.TabIndex = 1
        Me.cmbID_NHOM_DVT.TableName = Nothing
        Me.cmbID_NHOM_DVT.UsingBindingSource = False
        Me.cmbID_NHOM_DVT.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbID_NHOM_DVT.PropBag = resources.GetString("cmbID_NHOM_DVT.PropBag")
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(-79, 13)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(169, 21)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Nhóm"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTEN_YTP
        '
        Me.txtTEN_YTP.BackColor = System.Drawing.SystemColors.Window
        Me.txtTEN_YTP.Location = New System.Drawing.Point(114, 207)
        Me.txtTEN_YTP.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTEN_YTP.Name = "txtTEN_YTP"
        Me.txtTEN_YTP.ReadOnly = True
        Me.txtTEN_YTP.Size = New System.Drawing.Size(87, 24)
        Me.txtTEN_YTP.TabIndex = 30
        '
        'c1ddID_YTP
        '
        Me.c1ddID_YTP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1ddID_YTP.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1ddID_YTP.Location = New System.Drawing.Point(114, 173)
        Me.c1ddID_YTP.Margin = New System.Windows.Forms.Padding(4)
        Me.c1ddID_YTP.Name = "c1ddID_YTP"
        Me.c1ddID_YTP.Size = New System.Drawing.Size(87, 22)
        Me.c1ddID_YTP.TabIndex = 29
        Me.c1ddID_YTP.Tag = Nothing
        Me.c1ddID_YTP.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(20, 145)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(129, 21)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Yếu tố Q.Trị"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbID_CACHTINH_CP
        '
        Me.cmbID_CACHTINH_CP.Caption = ""
        Me.cmbID_CACHTINH_CP.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbID_CACHTINH_CP.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbID_CACHTINH_CP.DisplayColumns = Nothing
        Me.cmbID_CACHTINH_CP.DisplayFields = Nothing
        Me.cmbID_CACHTINH_CP.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbID_CACHTINH_CP.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbID_CACHTINH_CP.EditorFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbID_CACHTINH_CP.Images.Add(CType(resources.GetObject("cmbID_CACHTINH_CP.Images"), System.Drawing.Image))
        Me.cmbID_CACHTINH_CP.IsBusy = False
        Me.cmbID_CACHTINH_CP.LinkControl = Nothing
        Me.cmbID_CACHTINH_CP.LinkControl2 = Nothing
        Me.cmbID_CACHTINH_CP.LinkControl2Value = Nothing
        Me.cmbID_CACHTINH_CP.LinkControlValue = Nothing
        Me.cmbID_CACHTINH_CP.LinkField = Nothing
        Me.cmbID_CACHTINH_CP.LinkField2 = Nothing
        Me.cmbID_CACHTINH_CP.Location = New System.Drawing.Point(114, 53)
        Me.cmbID_CACHTINH_CP.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbID_CACHTINH_CP.MatchEntryTimeout = CType(2000, Long)
        Me.cmbID_CACHTINH_CP.MaxDropDownItems = CType(5, Short)
        Me.cmbID_CACHTINH_CP.MaxLength = 32767
        Me.cmbID_CACHTINH_CP.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbID_CACHTINH_CP.Name = "cmbID_CACHTINH_CP"
        Me.cmbID_CACHTINH_CP.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbID_CACHTINH_CP.SelectListMode = TELDARA.CoreLib.SelectListMode.IDvalue
        Me.cmbID_CACHTINH_CP.Size = New System.Drawing.Size(73, 22)
        Me.cmbID_CACHTINH_CP.TabIndex = 29
        Me.cmbID_CACHTINH_CP.TableName = Nothing
        Me.cmbID_CACHTINH_CP.UsingBindingSource = False
        Me.cmbID_CACHTINH_CP.Visible = False
        Me.cmbID_CACHTINH_CP.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbID_CACHTINH_CP.PropBag = resources.GetString("cmbID_CACHTINH_CP.PropBag")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(46, 53)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 17)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "Tính CP"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label6.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.c1ddMA_TK_GV)
        Me.GroupBox3.Controls.Add(Me.c1ddMA_TK_VT)
        Me.GroupBox3.Controls.Add(Me.c1ddMA_TK_DTHU)
        Me.GroupBox3.Controls.Add(Me.c1ddMA_TK_CNO)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.btnNLCP)
        Me.GroupBox3.Controls.Add(Me.btngiaCD)
        Me.GroupBox3.Controls.Add(Me.Label35)
        Me.GroupBox3.Controls.Add(Me.Label38)
        Me.GroupBox3.Controls.Add(Me.Label39)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.Location = New System.Drawing.Point(3, 369)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Size = New System.Drawing.Size(503, 168)
        Me.GroupBox3.TabIndex = 31
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Thiết lập đơn giá và các tham số mặc định"
        '
        'c1ddMA_TK_GV
        '
        Me.c1ddMA_TK_GV.BackColor = System.Drawing.SystemColors.Window
        Me.c1ddMA_TK_GV.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.c1ddMA_TK_GV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1ddMA_TK_GV.ForeColor = System.Drawing.SystemColors.WindowText
        Me.c1ddMA_TK_GV.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1ddMA_TK_GV.Location = New System.Drawing.Point(133, 127)
        Me.c1ddMA_TK_GV.Margin = New System.Windows.Forms.Padding(4)
        Me.c1ddMA_TK_GV.Name = "c1ddMA_TK_GV"
        Me.c1ddMA_TK_GV.Size = New System.Drawing.Size(207, 22)
        Me.c1ddMA_TK_GV.TabIndex = 28
        Me.c1ddMA_TK_GV.Tag = Nothing
        Me.c1ddMA_TK_GV.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        Me.c1ddMA_TK_GV.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'c1ddMA_TK_VT
        '
        Me.c1ddMA_TK_VT.BackColor = System.Drawing.SystemColors.Window
        Me.c1ddMA_TK_VT.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.c1ddMA_TK_VT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1ddMA_TK_VT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.c1ddMA_TK_VT.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1ddMA_TK_VT.Location = New System.Drawing.Point(133, 92)
        Me.c1ddMA_TK_VT.Margin = New System.Windows.Forms.Padding(4)
        Me.c1ddMA_TK_VT.Name = "c1ddMA_TK_VT"
        Me.c1ddMA_TK_VT.Size = New System.Drawing.Size(207, 22)
        Me.c1ddMA_TK_VT.TabIndex = 27
        Me.c1ddMA_TK_VT.Tag = Nothing
        Me.c1ddMA_TK_VT.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        Me.c1ddMA_TK_VT.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'c1ddMA_TK_DTHU
        '
        Me.c1ddMA_TK_DTHU.BackColor = System.Drawing.SystemColors.Window
        Me.c1ddMA_TK_DTHU.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.c1ddMA_TK_DTHU.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1ddMA_TK_DTHU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.c1ddMA_TK_DTHU.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1ddMA_TK_DTHU.Location = New System.Drawing.Point(133, 64)
        Me.c1ddMA_TK_DTHU.Margin = New System.Windows.Forms.Padding(4)
        Me.c1ddMA_TK_DTHU.Name = "c1ddMA_TK_DTHU"
        Me.c1ddMA_TK_DTHU.Size = New System.Drawing.Size(207, 22)
        Me.c1ddMA_TK_DTHU.TabIndex = 26
        Me.c1ddMA_TK_DTHU.Tag = Nothing
        Me.c1ddMA_TK_DTHU.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        Me.c1ddMA_TK_DTHU.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'c1ddMA_TK_CNO
        '
        Me.c1ddMA_TK_CNO.BackColor = System.Drawing.SystemColors.Window
        Me.c1ddMA_TK_CNO.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.c1ddMA_TK_CNO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1ddMA_TK_CNO.ForeColor = System.Drawing.SystemColors.WindowText
        Me.c1ddMA_TK_CNO.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1ddMA_TK_CNO.Location = New System.Drawing.Point(133, 28)
        Me.c1ddMA_TK_CNO.Margin = New System.Windows.Forms.Padding(4)
        Me.c1ddMA_TK_CNO.Name = "c1ddMA_TK_CNO"
        Me.c1ddMA_TK_CNO.Size = New System.Drawing.Size(207, 22)
        Me.c1ddMA_TK_CNO.TabIndex = 25
        Me.c1ddMA_TK_CNO.Tag = Nothing
        Me.c1ddMA_TK_CNO.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        Me.c1ddMA_TK_CNO.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(9, 94)
        Me.Label21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(88, 17)
        Me.Label21.TabIndex = 20
        Me.Label21.Text = "Tài khoản kho"
        '
        'btnNLCP
        '
        Me.btnNLCP.BackColor = System.Drawing.Color.Transparent
        Me.btnNLCP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNLCP.ImageIndex = 1
        Me.btnNLCP.ImageList = Me.imlButtonFace1
        Me.btnNLCP.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnNLCP.Location = New System.Drawing.Point(349, 28)
        Me.btnNLCP.Margin = New System.Windows.Forms.Padding(4)
        Me.btnNLCP.Name = "btnNLCP"
        Me.btnNLCP.Size = New System.Drawing.Size(127, 30)
        Me.btnNLCP.TabIndex = 29
        Me.btnNLCP.Text = "Nhập chi phí"
        Me.btnNLCP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNLCP.UseVisualStyleBackColor = False
        Me.btnNLCP.Visible = False
        '
        'btngiaCD
        '
        Me.btngiaCD.BackColor = System.Drawing.Color.Transparent
        Me.btngiaCD.Enabled = False
        Me.btngiaCD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btngiaCD.ImageIndex = 7
        Me.btngiaCD.ImageList = Me.imlButtonFace1
        Me.btngiaCD.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btngiaCD.Location = New System.Drawing.Point(351, 64)
        Me.btngiaCD.Margin = New System.Windows.Forms.Padding(4)
        Me.btngiaCD.Name = "btngiaCD"
        Me.btngiaCD.Size = New System.Drawing.Size(127, 30)
        Me.btngiaCD.TabIndex = 30
        Me.btngiaCD.Text = "Giá công đoạn"
        Me.btngiaCD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btngiaCD.UseVisualStyleBackColor = False
        Me.btngiaCD.Visible = False
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(49, 66)
        Me.Label35.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(126, 17)
        Me.Label35.TabIndex = 8
        Me.Label35.Text = "Tài khoản doanh thu"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(14, 126)
        Me.Label38.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(110, 17)
        Me.Label38.TabIndex = 2
        Me.Label38.Text = "Tài khoản giá vốn"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(53, 27)
        Me.Label39.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(107, 17)
        Me.Label39.TabIndex = 0
        Me.Label39.Text = "Tài khoản ghi Nợ"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.btnUpdateGia)
        Me.GroupBox1.Controls.Add(Me.lnkTaiKhoan_BanHang)
        Me.GroupBox1.Controls.Add(Me.lnkGia_KhachHang)
        Me.GroupBox1.Controls.Add(Me.c1nBANBUON_PTRLAI)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.c1nGIA_THUCTE)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.c1nPTR_TXK)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.c1nPTR_CK)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Controls.Add(Me.c1nPTR_CP)
        Me.GroupBox1.Controls.Add(Me.lblPTR_CP)
        Me.GroupBox1.Controls.Add(Me.c1nPTR_TDB)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.c1nPTR_TNK)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.c1nPTR_VAT)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.c1nBANBUON_GIA)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.c1nBANLE_GIA)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.c1nBANLE_PTRLAI)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.c1nGIA_NHAP)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(503, 366)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Thiết lập đơn giá và các tham số mặc định"
        '
        'btnUpdateGia
        '
        Me.btnUpdateGia.BackColor = System.Drawing.Color.Transparent
        Me.btnUpdateGia.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUpdateGia.ImageIndex = 1
        Me.btnUpdateGia.ImageList = Me.imlButtonFace1
        Me.btnUpdateGia.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnUpdateGia.Location = New System.Drawing.Point(381, 324)
        Me.btnUpdateGia.Margin = New System.Windows.Forms.Padding(4)
        Me.btnUpdateGia.Name = "btnUpdateGia"
        Me.btnUpdateGia.Size = New System.Drawing.Size(112, 30)
        Me.btnUpdateGia.TabIndex = 30
        Me.btnUpdateGia.Text = "Cập nhật"
        Me.btnUpdateGia.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUpdateGia.UseVisualStyleBackColor = False
        Me.btnUpdateGia.Visible = False
        '
        'lnkTaiKhoan_BanHang
        '
        Me.lnkTaiKhoan_BanHang.AutoSize = True
        Me.lnkTaiKhoan_BanHang.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkTaiKhoan_BanHang.ImageIndex = 0
        Me.lnkTaiKhoan_BanHang.ImageList = Me.imgTree
        Me.lnkTaiKhoan_BanHang.Location = New System.Drawing.Point(314, 89)
        Me.lnkTaiKhoan_BanHang.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lnkTaiKhoan_BanHang.Name = "lnkTaiKhoan_BanHang"
        Me.lnkTaiKhoan_BanHang.Padding = New System.Windows.Forms.Padding(23, 0, 0, 0)
        Me.lnkTaiKhoan_BanHang.Size = New System.Drawing.Size(105, 17)
        Me.lnkTaiKhoan_BanHang.TabIndex = 2
        Me.lnkTaiKhoan_BanHang.TabStop = True
        Me.lnkTaiKhoan_BanHang.Text = "TK &bán hàng"
        Me.lnkTaiKhoan_BanHang.Visible = False
        '
        'lnkGia_KhachHang
        '
        Me.lnkGia_KhachHang.AutoSize = True
        Me.lnkGia_KhachHang.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkGia_KhachHang.ImageIndex = 0
        Me.lnkGia_KhachHang.ImageList = Me.imgTree
        Me.lnkGia_KhachHang.Location = New System.Drawing.Point(314, 25)
        Me.lnkGia_KhachHang.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lnkGia_KhachHang.Name = "lnkGia_KhachHang"
        Me.lnkGia_KhachHang.Padding = New System.Windows.Forms.Padding(23, 0, 0, 0)
        Me.lnkGia_KhachHang.Size = New System.Drawing.Size(71, 17)
        Me.lnkGia_KhachHang.TabIndex = 0
        Me.lnkGia_KhachHang.TabStop = True
        Me.lnkGia_KhachHang.Text = "Giá KH"
        Me.lnkGia_KhachHang.Visible = False
        '
        'c1nBANBUON_PTRLAI
        '
        Me.c1nBANBUON_PTRLAI.BackColor = System.Drawing.SystemColors.Window
        Me.c1nBANBUON_PTRLAI.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.c1nBANBUON_PTRLAI.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1nBANBUON_PTRLAI.Calculator.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.c1nBANBUON_PTRLAI.Calculator.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.c1nBANBUON_PTRLAI.Calculator.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1nBANBUON_PTRLAI.ForeColor = System.Drawing.SystemColors.WindowText
        Me.c1nBANBUON_PTRLAI.FormatType = C1.Win.C1Input.FormatTypeEnum.Percent
        Me.c1nBANBUON_PTRLAI.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1nBANBUON_PTRLAI.Location = New System.Drawing.Point(383, 233)
        Me.c1nBANBUON_PTRLAI.Margin = New System.Windows.Forms.Padding(4)
        Me.c1nBANBUON_PTRLAI.Name = "c1nBANBUON_PTRLAI"
        Me.c1nBANBUON_PTRLAI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.c1nBANBUON_PTRLAI.Size = New System.Drawing.Size(110, 22)
        Me.c1nBANBUON_PTRLAI.TabIndex = 23
        Me.c1nBANBUON_PTRLAI.Tag = Nothing
        Me.c1nBANBUON_PTRLAI.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.c1nBANBUON_PTRLAI.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        Me.c1nBANBUON_PTRLAI.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(300, 234)
        Me.Label29.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(84, 17)
        Me.Label29.TabIndex = 22
        Me.Label29.Text = "Lãi bán buôn"
        '
        'c1nGIA_THUCTE
        '
        Me.c1nGIA_THUCTE.BackColor = System.Drawing.SystemColors.Window
        Me.c1nGIA_THUCTE.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.c1nGIA_THUCTE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1nGIA_THUCTE.Calculator.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.c1nGIA_THUCTE.Calculator.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.c1nGIA_THUCTE.Calculator.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1nGIA_THUCTE.ForeColor = System.Drawing.SystemColors.WindowText
        Me.c1nGIA_THUCTE.FormatType = C1.Win.C1Input.FormatTypeEnum.StandardNumber
        Me.c1nGIA_THUCTE.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1nGIA_THUCTE.Location = New System.Drawing.Point(188, 207)
        Me.c1nGIA_THUCTE.Margin = New System.Windows.Forms.Padding(4)
        Me.c1nGIA_THUCTE.Name = "c1nGIA_THUCTE"
        Me.c1nGIA_THUCTE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.c1nGIA_THUCTE.Size = New System.Drawing.Size(109, 22)
        Me.c1nGIA_THUCTE.TabIndex = 21
        Me.c1nGIA_THUCTE.Tag = Nothing
        Me.c1nGIA_THUCTE.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.c1nGIA_THUCTE.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        Me.c1nGIA_THUCTE.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(24, 210)
        Me.Label28.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(71, 17)
        Me.Label28.TabIndex = 20
        Me.Label28.Text = "Giá thực tế"
        '
        'c1nPTR_TXK
        '
        Me.c1nPTR_TXK.BackColor = System.Drawing.SystemColors.Window
        Me.c1nPTR_TXK.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.c1nPTR_TXK.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1nPTR_TXK.Calculator.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.c1nPTR_TXK.Calculator.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.c1nPTR_TXK.Calculator.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1nPTR_TXK.ForeColor = System.Drawing.SystemColors.WindowText
        Me.c1nPTR_TXK.FormatType = C1.Win.C1Input.FormatTypeEnum.Percent
        Me.c1nPTR_TXK.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1nPTR_TXK.Location = New System.Drawing.Point(188, 181)
        Me.c1nPTR_TXK.Margin = New System.Windows.Forms.Padding(4)
        Me.c1nPTR_TXK.Name = "c1nPTR_TXK"
        Me.c1nPTR_TXK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.c1nPTR_TXK.Size = New System.Drawing.Size(109, 22)
        Me.c1nPTR_TXK.TabIndex = 19
        Me.c1nPTR_TXK.Tag = Nothing
        Me.c1nPTR_TXK.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.c1nPTR_TXK.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        Me.c1nPTR_TXK.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(24, 183)
        Me.Label27.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(56, 17)
        Me.Label27.TabIndex = 18
        Me.Label27.Text = "Thuế XK"
        '
        'c1nPTR_CK
        '
        Me.c1nPTR_CK.BackColor = System.Drawing.SystemColors.Window
        Me.c1nPTR_CK.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.c1nPTR_CK.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1nPTR_CK.Calculator.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.c1nPTR_CK.Calculator.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.c1nPTR_CK.Calculator.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1nPTR_CK.ForeColor = System.Drawing.SystemColors.WindowText
        Me.c1nPTR_CK.FormatType = C1.Win.C1Input.FormatTypeEnum.Percent
        Me.c1nPTR_CK.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1nPTR_CK.Location = New System.Drawing.Point(188, 154)
        Me.c1nPTR_CK.Margin = New System.Windows.Forms.Padding(4)
        Me.c1nPTR_CK.Name = "c1nPTR_CK"
        Me.c1nPTR_CK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.c1nPTR_CK.Size = New System.Drawing.Size(109, 22)
        Me.c1nPTR_CK.TabIndex = 17
        Me.c1nPTR_CK.Tag = Nothing
        Me.c1nPTR_CK.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.c1nPTR_CK.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        Me.c1nPTR_CK.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(24, 157)
        Me.Label25.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(97, 17)
        Me.Label25.TabIndex = 16
        Me.Label25.Text = "Tỷ lệ chiết khấu"
        '
        'c1nPTR_CP
        '
        Me.c1nPTR_CP.BackColor = System.Drawing.SystemColors.Window
        Me.c1nPTR_CP.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.c1nPTR_CP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1nPTR_CP.Calculator.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.c1nPTR_CP.Calculator.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.c1nPTR_CP.Calculator.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1nPTR_CP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.c1nPTR_CP.FormatType = C1.Win.C1Input.FormatTypeEnum.Percent
        Me.c1nPTR_CP.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1nPTR_CP.Location = New System.Drawing.Point(188, 127)
        Me.c1nPTR_CP.Margin = New System.Windows.Forms.Padding(4)
        Me.c1nPTR_CP.Name = "c1nPTR_CP"
        Me.c1nPTR_CP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.c1nPTR_CP.Size = New System.Drawing.Size(109, 22)
        Me.c1nPTR_CP.TabIndex = 15
        Me.c1nPTR_CP.Tag = Nothing
        Me.c1nPTR_CP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.c1nPTR_CP.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        Me.c1nPTR_CP.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'lblPTR_CP
        '
        Me.lblPTR_CP.AutoSize = True
        Me.lblPTR_CP.Location = New System.Drawing.Point(24, 130)
        Me.lblPTR_CP.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPTR_CP.Name = "lblPTR_CP"
        Me.lblPTR_CP.Size = New System.Drawing.Size(77, 17)
        Me.lblPTR_CP.TabIndex = 14
        Me.lblPTR_CP.Text = "Tỷ lệ chi phí"
        '
        'c1nPTR_TDB
        '
        Me.c1nPTR_TDB.BackColor = System.Drawing.SystemColors.Window
        Me.c1nPTR_TDB.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.c1nPTR_TDB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1nPTR_TDB.Calculator.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.c1nPTR_TDB.Calculator.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.c1nPTR_TDB.Calculator.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1nPTR_TDB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.c1nPTR_TDB.FormatType = C1.Win.C1Input.FormatTypeEnum.Percent
        Me.c1nPTR_TDB.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1nPTR_TDB.Location = New System.Drawing.Point(188, 101)
        Me.c1nPTR_TDB.Margin = New System.Windows.Forms.Padding(4)
        Me.c1nPTR_TDB.Name = "c1nPTR_TDB"
        Me.c1nPTR_TDB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.c1nPTR_TDB.Size = New System.Drawing.Size(109, 22)
        Me.c1nPTR_TDB.TabIndex = 13
        Me.c1nPTR_TDB.Tag = Nothing
        Me.c1nPTR_TDB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.c1nPTR_TDB.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        Me.c1nPTR_TDB.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(24, 104)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(70, 17)
        Me.Label18.TabIndex = 12
        Me.Label18.Text = "Thuế TTDB"
        '
        'c1nPTR_TNK
        '
        Me.c1nPTR_TNK.BackColor = System.Drawing.SystemColors.Window
        Me.c1nPTR_TNK.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.c1nPTR_TNK.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1nPTR_TNK.Calculator.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.c1nPTR_TNK.Calculator.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.c1nPTR_TNK.Calculator.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1nPTR_TNK.ForeColor = System.Drawing.SystemColors.WindowText
        Me.c1nPTR_TNK.FormatType = C1.Win.C1Input.FormatTypeEnum.Percent
        Me.c1nPTR_TNK.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1nPTR_TNK.Location = New System.Drawing.Point(188, 74)
        Me.c1nPTR_TNK.Margin = New System.Windows.Forms.Padding(4)
        Me.c1nPTR_TNK.Name = "c1nPTR_TNK"
        Me.c1nPTR_TNK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.c1nPTR_TNK.Size = New System.Drawing.Size(109, 22)
        Me.c1nPTR_TNK.TabIndex = 11
        Me.c1nPTR_TNK.Tag = Nothing
        Me.c1nPTR_TNK.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.c1nPTR_TNK.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        Me.c1nPTR_TNK.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(24, 77)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(58, 17)
        Me.Label17.TabIndex = 10
        Me.Label17.Text = "Thuế NK"
        '
        'c1nPTR_VAT
        '
        Me.c1nPTR_VAT.BackColor = System.Drawing.SystemColors.Window
        Me.c1nPTR_VAT.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.c1nPTR_VAT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1nPTR_VAT.Calculator.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.c1nPTR_VAT.Calculator.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.c1nPTR_VAT.Calculator.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1nPTR_VAT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.c1nPTR_VAT.FormatType = C1.Win.C1Input.FormatTypeEnum.Percent
        Me.c1nPTR_VAT.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1nPTR_VAT.Location = New System.Drawing.Point(188, 48)
        Me.c1nPTR_VAT.Margin = New System.Windows.Forms.Padding(4)
        Me.c1nPTR_VAT.Name = "c1nPTR_VAT"
        Me.c1nPTR_VAT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.c1nPTR_VAT.Size = New System.Drawing.Size(109, 22)
        Me.c1nPTR_VAT.TabIndex = 9
        Me.c1nPTR_VAT.Tag = Nothing
        Me.c1nPTR_VAT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.c1nPTR_VAT.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        Me.c1nPTR_VAT.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(24, 50)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(61, 17)
        Me.Label16.TabIndex = 8
        Me.Label16.Text = "Thuế VAT"
        '
        'c1nBANBUON_GIA
        '
        Me.c1nBANBUON_GIA.BackColor = System.Drawing.SystemColors.Window
        Me.c1nBANBUON_GIA.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.c1nBANBUON_GIA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1nBANBUON_GIA.Calculator.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.c1nBANBUON_GIA.Calculator.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.c1nBANBUON_GIA.Calculator.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1nBANBUON_GIA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.c1nBANBUON_GIA.FormatType = C1.Win.C1Input.FormatTypeEnum.StandardNumber
        Me.c1nBANBUON_GIA.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1nBANBUON_GIA.Location = New System.Drawing.Point(383, 260)
        Me.c1nBANBUON_GIA.Margin = New System.Windows.Forms.Padding(4)
        Me.c1nBANBUON_GIA.Name = "c1nBANBUON_GIA"
        Me.c1nBANBUON_GIA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.c1nBANBUON_GIA.Size = New System.Drawing.Size(110, 22)
        Me.c1nBANBUON_GIA.TabIndex = 7
        Me.c1nBANBUON_GIA.Tag = Nothing
        Me.c1nBANBUON_GIA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.c1nBANBUON_GIA.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        Me.c1nBANBUON_GIA.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(300, 260)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(87, 17)
        Me.Label15.TabIndex = 6
        Me.Label15.Text = "Giá bán buôn"
        '
        'c1nBANLE_GIA
        '
        Me.c1nBANLE_GIA.BackColor = System.Drawing.SystemColors.Window
        Me.c1nBANLE_GIA.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.c1nBANLE_GIA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1nBANLE_GIA.Calculator.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.c1nBANLE_GIA.Calculator.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.c1nBANLE_GIA.Calculator.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1nBANLE_GIA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.c1nBANLE_GIA.FormatType = C1.Win.C1Input.FormatTypeEnum.StandardNumber
        Me.c1nBANLE_GIA.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1nBANLE_GIA.Location = New System.Drawing.Point(188, 260)
        Me.c1nBANLE_GIA.Margin = New System.Windows.Forms.Padding(4)
        Me.c1nBANLE_GIA.Name = "c1nBANLE_GIA"
        Me.c1nBANLE_GIA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.c1nBANLE_GIA.Size = New System.Drawing.Size(109, 22)
        Me.c1nBANLE_GIA.TabIndex = 5
        Me.c1nBANLE_GIA.Tag = Nothing
        Me.c1nBANLE_GIA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.c1nBANLE_GIA.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        Me.c1nBANLE_GIA.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(24, 263)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(67, 17)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "Giá bán lẻ"
        '
        'c1nBANLE_PTRLAI
        '
        Me.c1nBANLE_PTRLAI.BackColor = System.Drawing.SystemColors.Window
        Me.c1nBANLE_PTRLAI.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.c1nBANLE_PTRLAI.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1nBANLE_PTRLAI.Calculator.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.c1nBANLE_PTRLAI.Calculator.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.c1nBANLE_PTRLAI.Calculator.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1nBANLE_PTRLAI.ForeColor = System.Drawing.SystemColors.WindowText
        Me.c1nBANLE_PTRLAI.FormatType = C1.Win.C1Input.FormatTypeEnum.Percent
        Me.c1nBANLE_PTRLAI.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1nBANLE_PTRLAI.Location = New System.Drawing.Point(188, 234)
        Me.c1nBANLE_PTRLAI.Margin = New System.Windows.Forms.Padding(4)
        Me.c1nBANLE_PTRLAI.Name = "c1nBANLE_PTRLAI"
        Me.c1nBANLE_PTRLAI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.c1nBANLE_PTRLAI.Size = New System.Drawing.Size(109, 22)
        Me.c1nBANLE_PTRLAI.TabIndex = 3
        Me.c1nBANLE_PTRLAI.Tag = Nothing
        Me.c1nBANLE_PTRLAI.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.c1nBANLE_PTRLAI.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        Me.c1nBANLE_PTRLAI.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(24, 237)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(64, 17)
        Me.Label13.TabIndex = 2
        Me.Label13.Text = "Lãi bán lẻ"
        '
        'c1nGIA_NHAP
        '
        Me.c1nGIA_NHAP.BackColor = System.Drawing.SystemColors.Window
        Me.c1nGIA_NHAP.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.c1nGIA_NHAP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1nGIA_NHAP.Calculator.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.c1nGIA_NHAP.Calculator.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.c1nGIA_NHAP.Calculator.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1nGIA_NHAP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.c1nGIA_NHAP.FormatType = C1.Win.C1Input.FormatTypeEnum.StandardNumber
        Me.c1nGIA_NHAP.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1nGIA_NHAP.Location = New System.Drawing.Point(188, 21)
        Me.c1nGIA_NHAP.Margin = New System.Windows.Forms.Padding(4)
        Me.c1nGIA_NHAP.Name = "c1nGIA_NHAP"
        Me.c1nGIA_NHAP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.c1nGIA_NHAP.Size = New System.Drawing.Size(109, 22)
        Me.c1nGIA_NHAP.TabIndex = 1
        Me.c1nGIA_NHAP.Tag = Nothing
        Me.c1nGIA_NHAP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.c1nGIA_NHAP.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        Me.c1nGIA_NHAP.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(24, 24)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(60, 17)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Giá nhập"
        '
        'ToolStrip
        '
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnClose, Me.btnCancel, Me.btnSave, Me.btnDelete, Me.btnEdit, Me.btnAdd, Me.btnCopy, Me.btnImport, Me.btnOption, Me.btnRefresh, Me.btnTree, Me.btnSelect, Me.btnHelp, Me.ToolStripSeparator1, Me.btnPrint, Me.lblSoBanGhi, Me.btnSearch})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 518)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.ShowItemToolTips = False
        Me.ToolStrip.Size = New System.Drawing.Size(1016, 25)
        Me.ToolStrip.TabIndex = 8
        Me.ToolStrip.Text = "ToolStrip"
        '
        'btnClose
        '
        Me.btnClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(56, 22)
        Me.btnClose.Text = "Đón&g"
        Me.btnClose.ToolTipText = "Đóng(ESC)"
        '
        'btnCancel
        '
        Me.btnCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(77, 22)
        Me.btnCancel.Text = "&Hủy(ESC)"
        Me.btnCancel.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(73, 22)
        Me.btnSave.Text = "&Lưu(F12)"
        Me.btnSave.Visible = False
        '
        'btnDelete
        '
        Me.btnDelete.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(97, 22)
        Me.btnDelete.Text = "&Xóa (Ctrl+F8)"
        '
        'btnEdit
        '
        Me.btnEdit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnEdit.Image = CType(resources.GetObject("btnEdit.Image"), System.Drawing.Image)
        Me.btnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(66, 22)
        Me.btnEdit.Text = "&Sửa(F3)"
        '
        'btnAdd
        '
        Me.btnAdd.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(77, 22)
        Me.btnAdd.Text = "&Thêm(F4)"
        '
        'btnCopy
        '
        Me.btnCopy.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnCopy.Image = CType(resources.GetObject("btnCopy.Image"), System.Drawing.Image)
        Me.btnCopy.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(55, 22)
        Me.btnCopy.Text = "Copy"
        '
        'btnImport
        '
        Me.btnImport.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnImport.Image = CType(resources.GetObject("btnImport.Image"), System.Drawing.Image)
        Me.btnImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(63, 22)
        Me.btnImport.Text = "Import"
        '
        'btnOption
        '
        Me.btnOption.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnOption.Image = CType(resources.GetObject("btnOption.Image"), System.Drawing.Image)
        Me.btnOption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOption.Name = "btnOption"
        Me.btnOption.Size = New System.Drawing.Size(23, 22)
        Me.btnOption.Text = "Tùy &chọn(F9)"
        '
        'btnRefresh
        '
        Me.btnRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(23, 22)
        Me.btnRefresh.Text = "&Nạp lại(F5)"
        '
        'btnTree
        '
        Me.btnTree.CheckOnClick = True
        Me.btnTree.Image = CType(resources.GetObject("btnTree.Image"), System.Drawing.Image)
        Me.btnTree.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTree.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnTree.Name = "btnTree"
        Me.btnTree.Size = New System.Drawing.Size(48, 22)
        Me.btnTree.Text = "Tree"
        '
        'btnSelect
        '
        Me.btnSelect.CheckOnClick = True
        Me.btnSelect.Image = CType(resources.GetObject("btnSelect.Image"), System.Drawing.Image)
        Me.btnSelect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(150, 22)
        Me.btnSelect.Text = "Chuyển nhóm/Gộp mã"
        '
        'btnHelp
        '
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(90, 22)
        Me.btnHelp.Text = "T&rợ giúp(F1)"
        Me.btnHelp.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnPrint
        '
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(57, 22)
        Me.btnPrint.Text = "&In(F2)"
        '
        'lblSoBanGhi
        '
        Me.lblSoBanGhi.Name = "lblSoBanGhi"
        Me.lblSoBanGhi.Size = New System.Drawing.Size(21, 22)
        Me.lblSoBanGhi.Text = "{0}"
        '
        'btnSearch
        '
        Me.btnSearch.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
        Me.btnSearch.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(66, 22)
        Me.btnSearch.Text = "Lọc(F7)"
        Me.btnSearch.Visible = False
        '
        'c1tMain
        '
        Me.c1tMain.Controls.Add(Me.tpgDetail)
        Me.c1tMain.Controls.Add(Me.tpgThanhfPhanChiTiet)
        Me.c1tMain.Controls.Add(Me.tpgDonViTinhQuyDoi)
        Me.c1tMain.Controls.Add(Me.tpgGiaTriMacDinh)
        Me.c1tMain.Controls.Add(Me.tpgHinhAnh)
        Me.c1tMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1tMain.Location = New System.Drawing.Point(0, 0)
        Me.c1tMain.Margin = New System.Windows.Forms.Padding(4)
        Me.c1tMain.Name = "c1tMain"
        Me.c1tMain.Size = New System.Drawing.Size(511, 518)
        Me.c1tMain.TabIndex = 0
        Me.c1tMain.TabsSpacing = 5
        '
        'tpgDetail
        '
        Me.tpgDetail.Controls.Add(Me.TableLayoutPanel1)
        Me.tpgDetail.Controls.Add(Me.lnkGiaVon_HangBan)
        Me.tpgDetail.Location = New System.Drawing.Point(1, 28)
        Me.tpgDetail.Name = "tpgDetail"
        Me.tpgDetail.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgDetail.Size = New System.Drawing.Size(509, 489)
        Me.tpgDetail.TabIndex = 0
        Me.tpgDetail.Text = "Thông tin chung"
        '
        'tpgThanhfPhanChiTiet
        '
        Me.tpgThanhfPhanChiTiet.Location = New System.Drawing.Point(1, 28)
        Me.tpgThanhfPhanChiTiet.Name = "tpgThanhfPhanChiTiet"
        Me.tpgThanhfPhanChiTiet.Size = New System.Drawing.Size(509, 489)
        Me.tpgThanhfPhanChiTiet.TabIndex = 4
        Me.tpgThanhfPhanChiTiet.Text = "Thành phần chi tiết"
        '
        'tpgDonViTinhQuyDoi
        '
        Me.tpgDonViTinhQuyDoi.Controls.Add(Me.grdDonViTinhList)
        Me.tpgDonViTinhQuyDoi.Controls.Add(Me.Panel3)
        Me.tpgDonViTinhQuyDoi.Controls.Add(Me.grdDonViTinhQuyDoi)
        Me.tpgDonViTinhQuyDoi.Controls.Add(Me.Panel2)
        Me.tpgDonViTinhQuyDoi.Controls.Add(Me.Panel4)
        Me.tpgDonViTinhQuyDoi.Location = New System.Drawing.Point(1, 28)
        Me.tpgDonViTinhQuyDoi.Name = "tpgDonViTinhQuyDoi"
        Me.tpgDonViTinhQuyDoi.Size = New System.Drawing.Size(509, 489)
        Me.tpgDonViTinhQuyDoi.TabIndex = 3
        Me.tpgDonViTinhQuyDoi.Text = "Đơn vị tính quy đổi"
        '
        'grdDonViTinhList
        '
        Me.grdDonViTinhList.AllowEditing = False
        Me.grdDonViTinhList.BypassNonEdit = True
        Me.grdDonViTinhList.CaptionTable = Nothing
        Me.grdDonViTinhList.ColumnInfo = resources.GetString("grdDonViTinhList.ColumnInfo")
        Me.grdDonViTinhList.CultureCustomize = False
        Me.grdDonViTinhList.CultureType = TELDARA.Controls.GridControl.enmCultureType.VietNamCulture
        Me.grdDonViTinhList.CurrencyGroupSeparator = "."
        Me.grdDonViTinhList.DateEditButtons = ""
        Me.grdDonViTinhList.DateEditorEnabled = True
        Me.grdDonViTinhList.DecimalDigits = 2
        Me.grdDonViTinhList.DecimalSeparator = ","
        Me.grdDonViTinhList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDonViTinhList.ExportExcelHotKey = True
        Me.grdDonViTinhList.ExtendLastCol = True
        Me.grdDonViTinhList.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.grdDonViTinhList.IDCol = ""
        Me.grdDonViTinhList.IsBusy = False
        Me.grdDonViTinhList.Location = New System.Drawing.Point(0, 35)
        Me.grdDonViTinhList.Margin = New System.Windows.Forms.Padding(4)
        Me.grdDonViTinhList.Name = "grdDonViTinhList"
        Me.grdDonViTinhList.NumericEditButtons = ""
        Me.grdDonViTinhList.NumericEditorEnabled = True
        Me.grdDonViTinhList.Rows.DefaultSize = 20
        Me.grdDonViTinhList.ScrollAutoHide = True
        Me.grdDonViTinhList.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdDonViTinhList.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
        Me.grdDonViTinhList.ScrollBarsLeave = System.Windows.Forms.ScrollBars.None
        Me.grdDonViTinhList.ShowCursor = True
        Me.grdDonViTinhList.Size = New System.Drawing.Size(509, 204)
        Me.grdDonViTinhList.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.btnAddAllItem)
        Me.Panel3.Controls.Add(Me.cmbID_NHOM_DVT)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.btnAddItem)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 239)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(509, 35)
        Me.Panel3.TabIndex = 2
        '
        'btnAddAllItem
        '
        Me.btnAddAllItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddAllItem.Location = New System.Drawing.Point(254, 6)
        Me.btnAddAllItem.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAddAllItem.Name = "btnAddAllItem"
        Me.btnAddAllItem.Size = New System.Drawing.Size(106, 23)
        Me.btnAddAllItem.TabIndex = 0
        Me.btnAddAllItem.Text = "Thêm toàn bộ"
        Me.btnAddAllItem.UseVisualStyleBackColor = True
        '
        'btnAddItem
        '
        Me.btnAddItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddItem.Location = New System.Drawing.Point(399, 6)
        Me.btnAddItem.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAddItem.Name = "btnAddItem"
        Me.btnAddItem.Size = New System.Drawing.Size(106, 23)
        Me.btnAddItem.TabIndex = 1
        Me.btnAddItem.Text = "Thêm"
        Me.btnAddItem.UseVisualStyleBackColor = True
        '
        'grdDonViTinhQuyDoi
        '
        Me.grdDonViTinhQuyDoi.BypassNonEdit = False
        Me.grdDonViTinhQuyDoi.CaptionTable = Nothing
        Me.grdDonViTinhQuyDoi.ColumnInfo = resources.GetString("grdDonViTinhQuyDoi.ColumnInfo")
        Me.grdDonViTinhQuyDoi.CultureCustomize = False
        Me.grdDonViTinhQuyDoi.CultureType = TELDARA.Controls.GridControl.enmCultureType.VietNamCulture
        Me.grdDonViTinhQuyDoi.CurrencyGroupSeparator = "."
        Me.grdDonViTinhQuyDoi.DateEditButtons = ""
        Me.grdDonViTinhQuyDoi.DateEditorEnabled = True
        Me.grdDonViTinhQuyDoi.DecimalDigits = 2
        Me.grdDonViTinhQuyDoi.DecimalSeparator = ","
        Me.grdDonViTinhQuyDoi.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grdDonViTinhQuyDoi.ExportExcelHotKey = True
        Me.grdDonViTinhQuyDoi.ExtendLastCol = True
        Me.grdDonViTinhQuyDoi.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.grdDonViTinhQuyDoi.IDCol = ""
        Me.grdDonViTinhQuyDoi.IsBusy = False
        Me.grdDonViTinhQuyDoi.Location = New System.Drawing.Point(0, 274)
        Me.grdDonViTinhQuyDoi.Margin = New System.Windows.Forms.Padding(4)
        Me.grdDonViTinhQuyDoi.Name = "grdDonViTinhQuyDoi"
        Me.grdDonViTinhQuyDoi.NumericEditButtons = ""
        Me.grdDonViTinhQuyDoi.NumericEditorEnabled = True
        Me.grdDonViTinhQuyDoi.Rows.Count = 30
        Me.grdDonViTinhQuyDoi.Rows.DefaultSize = 20
        Me.grdDonViTinhQuyDoi.ScrollAutoHide = True
        Me.grdDonViTinhQuyDoi.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdDonViTinhQuyDoi.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
        Me.grdDonViTinhQuyDoi.ScrollBarsLeave = System.Windows.Forms.ScrollBars.None
        Me.grdDonViTinhQuyDoi.Size = New System.Drawing.Size(509, 180)
        Me.grdDonViTinhQuyDoi.TabIndex = 3
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txtFilterDVT)
        Me.Panel2.Controls.Add(Me.lblFilterDVT)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(509, 35)
        Me.Panel2.TabIndex = 0
        '
        'txtFilterDVT
        '
        Me.txtFilterDVT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFilterDVT.Location = New System.Drawing.Point(81, 7)
        Me.txtFilterDVT.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFilterDVT.Name = "txtFilterDVT"
        Me.txtFilterDVT.Size = New System.Drawing.Size(421, 22)
        Me.txtFilterDVT.TabIndex = 2
        Me.txtFilterDVT.Tag = Nothing
        '
        'lblFilterDVT
        '
        Me.lblFilterDVT.Location = New System.Drawing.Point(4, 7)
        Me.lblFilterDVT.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFilterDVT.Name = "lblFilterDVT"
        Me.lblFilterDVT.Size = New System.Drawing.Size(70, 21)
        Me.lblFilterDVT.TabIndex = 3
        Me.lblFilterDVT.Text = "Lọc"
        Me.lblFilterDVT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.btnSaveItem)
        Me.Panel4.Controls.Add(Me.btnRemoveItem)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 454)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(509, 35)
        Me.Panel4.TabIndex = 5
        '
        'btnSaveItem
        '
        Me.btnSaveItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveItem.Location = New System.Drawing.Point(361, 6)
        Me.btnSaveItem.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSaveItem.Name = "btnSaveItem"
        Me.btnSaveItem.Size = New System.Drawing.Size(106, 23)
        Me.btnSaveItem.TabIndex = 1
        Me.btnSaveItem.Text = "Cập nhật"
        Me.btnSaveItem.UseVisualStyleBackColor = True
        '
        'btnRemoveItem
        '
        Me.btnRemoveItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveItem.Location = New System.Drawing.Point(216, 6)
        Me.btnRemoveItem.Margin = New System.Windows.Forms.Padding(4)
        Me.btnRemoveItem.Name = "btnRemoveItem"
        Me.btnRemoveItem.Size = New System.Drawing.Size(106, 23)
        Me.btnRemoveItem.TabIndex = 0
        Me.btnRemoveItem.Text = "Bớt"
        Me.btnRemoveItem.UseVisualStyleBackColor = True
        '
        'tpgGiaTriMacDinh
        '
        Me.tpgGiaTriMacDinh.Controls.Add(Me.GroupBox3)
        Me.tpgGiaTriMacDinh.Controls.Add(Me.GroupBox1)
        Me.tpgGiaTriMacDinh.Location = New System.Drawing.Point(1, 28)
        Me.tpgGiaTriMacDinh.Name = "tpgGiaTriMacDinh"
        Me.tpgGiaTriMacDinh.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgGiaTriMacDinh.Size = New System.Drawing.Size(509, 489)
        Me.tpgGiaTriMacDinh.TabIndex = 1
        Me.tpgGiaTriMacDinh.Text = "Tham số mặc định"
        '
        'tpgHinhAnh
        '
        Me.tpgHinhAnh.Controls.Add(Me.lblSize)
        Me.tpgHinhAnh.Controls.Add(Me.lblMA_NL)
        Me.tpgHinhAnh.Controls.Add(Me.picProductImage)
        Me.tpgHinhAnh.Controls.Add(Me.GroupBox2)
        Me.tpgHinhAnh.Location = New System.Drawing.Point(1, 28)
        Me.tpgHinhAnh.Name = "tpgHinhAnh"
        Me.tpgHinhAnh.Size = New System.Drawing.Size(509, 489)
        Me.tpgHinhAnh.TabIndex = 2
        Me.tpgHinhAnh.Text = "Hình ảnh"
        '
        'lblSize
        '
        Me.lblSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSize.Location = New System.Drawing.Point(199, 239)
        Me.lblSize.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.Size = New System.Drawing.Size(142, 71)
        Me.lblSize.TabIndex = 13
        Me.lblSize.Text = "Cỡ chuẩn" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "350x250(pixel)"
        Me.lblSize.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblSize.Visible = False
        '
        'lblMA_NL
        '
        Me.lblMA_NL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMA_NL.Location = New System.Drawing.Point(199, 199)
        Me.lblMA_NL.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMA_NL.Name = "lblMA_NL"
        Me.lblMA_NL.Size = New System.Drawing.Size(142, 37)
        Me.lblMA_NL.TabIndex = 8
        Me.lblMA_NL.Text = "Mã tài sản"
        Me.lblMA_NL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMA_NL.Visible = False
        '
        'picProductImage
        '
        Me.picProductImage.BackColor = System.Drawing.SystemColors.Window
        Me.picProductImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picProductImage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picProductImage.Location = New System.Drawing.Point(0, 0)
        Me.picProductImage.Margin = New System.Windows.Forms.Padding(4)
        Me.picProductImage.Name = "picProductImage"
        Me.picProductImage.Size = New System.Drawing.Size(509, 425)
        Me.picProductImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picProductImage.TabIndex = 12
        Me.picProductImage.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnSelectImage)
        Me.GroupBox2.Controls.Add(Me.btnSaveImage)
        Me.GroupBox2.Controls.Add(Me.btnDeleteImage)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox2.Location = New System.Drawing.Point(0, 425)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Size = New System.Drawing.Size(509, 64)
        Me.GroupBox2.TabIndex = 14
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Cập nhật ảnh"
        '
        'btnSelectImage
        '
        Me.btnSelectImage.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectImage.Location = New System.Drawing.Point(323, 24)
        Me.btnSelectImage.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSelectImage.Name = "btnSelectImage"
        Me.btnSelectImage.Size = New System.Drawing.Size(109, 35)
        Me.btnSelectImage.TabIndex = 9
        Me.btnSelectImage.Text = "Chọn ảnh"
        Me.btnSelectImage.UseVisualStyleBackColor = True
        '
        'btnSaveImage
        '
        Me.btnSaveImage.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveImage.Location = New System.Drawing.Point(440, 24)
        Me.btnSaveImage.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSaveImage.Name = "btnSaveImage"
        Me.btnSaveImage.Size = New System.Drawing.Size(109, 35)
        Me.btnSaveImage.TabIndex = 10
        Me.btnSaveImage.Text = "Lưu ảnh"
        Me.btnSaveImage.UseVisualStyleBackColor = True
        '
        'btnDeleteImage
        '
        Me.btnDeleteImage.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteImage.Location = New System.Drawing.Point(9, 24)
        Me.btnDeleteImage.Margin = New System.Windows.Forms.Padding(4)
        Me.btnDeleteImage.Name = "btnDeleteImage"
        Me.btnDeleteImage.Size = New System.Drawing.Size(109, 35)
        Me.btnDeleteImage.TabIndex = 11
        Me.btnDeleteImage.Text = "Xóa ảnh"
        Me.btnDeleteImage.UseVisualStyleBackColor = True
        '
        'grdNguonLucList
        '
        Me.grdNguonLucList.BypassNonEdit = True
        Me.grdNguonLucList.CaptionTable = Nothing
        Me.grdNguonLucList.ColumnInfo = resources.GetString("grdNguonLucList.ColumnInfo")
        Me.grdNguonLucList.CultureCustomize = False
        Me.grdNguonLucList.CultureType = TELDARA.Controls.GridControl.enmCultureType.VietNamCulture
        Me.grdNguonLucList.CurrencyGroupSeparator = "."
        Me.grdNguonLucList.DateEditButtons = ""
        Me.grdNguonLucList.DateEditorEnabled = True
        Me.grdNguonLucList.DecimalDigits = 2
        Me.grdNguonLucList.DecimalSeparator = ","
        Me.grdNguonLucList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdNguonLucList.ExportExcelHotKey = True
        Me.grdNguonLucList.ExtendLastCol = True
        Me.grdNguonLucList.IDCol = ""
        Me.grdNguonLucList.IsBusy = False
        Me.grdNguonLucList.Location = New System.Drawing.Point(0, 46)
        Me.grdNguonLucList.Margin = New System.Windows.Forms.Padding(4)
        Me.grdNguonLucList.Name = "grdNguonLucList"
        Me.grdNguonLucList.NumericEditButtons = ""
        Me.grdNguonLucList.NumericEditorEnabled = True
        Me.grdNguonLucList.Rows.DefaultSize = 24
        Me.grdNguonLucList.ScrollAutoHide = True
        Me.grdNguonLucList.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdNguonLucList.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
        Me.grdNguonLucList.ScrollBarsLeave = System.Windows.Forms.ScrollBars.None
        Me.grdNguonLucList.ShowCursor = True
        Me.grdNguonLucList.Size = New System.Drawing.Size(302, 407)
        Me.grdNguonLucList.StyleInfo = resources.GetString("grdNguonLucList.StyleInfo")
        Me.grdNguonLucList.TabIndex = 0
        '
        'trvList
        '
        Me.trvList.BackColor = System.Drawing.SystemColors.Info
        Me.trvList.CheckDetailColumn = ""
        Me.trvList.CheckedColumn = ""
        Me.trvList.DisplayColumn = ""
        Me.trvList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvList.FullRowSelect = True
        Me.trvList.HideSelection = False
        Me.trvList.HotTracking = True
        Me.trvList.IdentifyColumn = ""
        Me.trvList.ImageIndex = 0
        Me.trvList.ImageIndexLeaf = 0
        Me.trvList.ImageIndexRoot = 0
        Me.trvList.ImageKeyColumn = ""
        Me.trvList.ImageList = Me.imgTree
        Me.trvList.IsBusy = False
        Me.trvList.ItemHeight = 18
        Me.trvList.Location = New System.Drawing.Point(0, 0)
        Me.trvList.Margin = New System.Windows.Forms.Padding(4)
        Me.trvList.Name = "trvList"
        TreeNode14.Name = ""
        TreeNode14.Text = "Node1"
        TreeNode15.Name = ""
        TreeNode15.Text = "Node0"
        TreeNode16.Name = ""
        TreeNode16.Text = "Node3"
        TreeNode17.Name = ""
        TreeNode17.Text = "Node2"
        TreeNode18.Name = ""
        TreeNode18.Text = "Node6"
        TreeNode19.Name = ""
        TreeNode19.Text = "Node5"
        Me.trvList.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode15, TreeNode17, TreeNode19})
        Me.trvList.ParentColumn = ""
        Me.trvList.PathSeparator = "#"
        Me.trvList.SelectedImageIndex = 1
        Me.trvList.SelectedInfo = Nothing
        Me.trvList.SelectedNodeEx = Nothing
        Me.trvList.SelectedRow = Nothing
        Me.trvList.Size = New System.Drawing.Size(191, 518)
        Me.trvList.SortColumns = ""
        Me.trvList.Sorted = True
        Me.trvList.TabIndex = 0
        '
        'grpSelect
        '
        Me.grpSelect.BackColor = System.Drawing.Color.Transparent
        Me.grpSelect.Controls.Add(Me.TableLayoutPanel2)
        Me.grpSelect.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grpSelect.Location = New System.Drawing.Point(0, 453)
        Me.grpSelect.Margin = New System.Windows.Forms.Padding(4)
        Me.grpSelect.Name = "grpSelect"
        Me.grpSelect.Size = New System.Drawing.Size(302, 65)
        Me.grpSelect.TabIndex = 1
        Me.grpSelect.TabStop = False
        Me.grpSelect.Text = "Chuyển nhóm/Gộp mã"
        Me.grpSelect.Visible = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.ColumnCount = 7
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.chkCheckAll, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label32, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnChuyen, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.drdID_NL_NEW, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnReplace, 6, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 20)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(296, 41)
        Me.TableLayoutPanel2.TabIndex = 34
        '
        'chkCheckAll
        '
        Me.chkCheckAll.AutoSize = True
        Me.chkCheckAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkCheckAll.Location = New System.Drawing.Point(23, 3)
        Me.chkCheckAll.Name = "chkCheckAll"
        Me.chkCheckAll.Size = New System.Drawing.Size(93, 22)
        Me.chkCheckAll.TabIndex = 0
        Me.chkCheckAll.Text = "Chọn tất cả"
        Me.chkCheckAll.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label32.Location = New System.Drawing.Point(-44, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(55, 28)
        Me.Label32.TabIndex = 33
        Me.Label32.Text = "Mã gộp"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnChuyen
        '
        Me.btnChuyen.BackColor = System.Drawing.Color.Transparent
        Me.btnChuyen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnChuyen.Image = CType(resources.GetObject("btnChuyen.Image"), System.Drawing.Image)
        Me.btnChuyen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnChuyen.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnChuyen.Location = New System.Drawing.Point(122, 3)
        Me.btnChuyen.Name = "btnChuyen"
        Me.TableLayoutPanel2.SetRowSpan(Me.btnChuyen, 2)
        Me.btnChuyen.Size = New System.Drawing.Size(110, 35)
        Me.btnChuyen.TabIndex = 30
        Me.btnChuyen.Text = "Chuyển nhóm"
        Me.btnChuyen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnChuyen.UseVisualStyleBackColor = False
        '
        'drdID_NL_NEW
        '
        Me.drdID_NL_NEW.Dock = System.Windows.Forms.DockStyle.Fill
        Me.drdID_NL_NEW.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.drdID_NL_NEW.Location = New System.Drawing.Point(17, 3)
        Me.drdID_NL_NEW.Name = "drdID_NL_NEW"
        Me.drdID_NL_NEW.Size = New System.Drawing.Size(180, 22)
        Me.drdID_NL_NEW.TabIndex = 32
        Me.drdID_NL_NEW.Tag = Nothing
        Me.drdID_NL_NEW.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'btnReplace
        '
        Me.btnReplace.BackColor = System.Drawing.Color.Transparent
        Me.btnReplace.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnReplace.Image = CType(resources.GetObject("btnReplace.Image"), System.Drawing.Image)
        Me.btnReplace.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnReplace.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnReplace.Location = New System.Drawing.Point(203, 3)
        Me.btnReplace.Name = "btnReplace"
        Me.TableLayoutPanel2.SetRowSpan(Me.btnReplace, 2)
        Me.btnReplace.Size = New System.Drawing.Size(90, 35)
        Me.btnReplace.TabIndex = 31
        Me.btnReplace.Text = "Gộp mã"
        Me.btnReplace.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnReplace.UseVisualStyleBackColor = False
        '
        'SplitContainerLeft
        '
        Me.SplitContainerLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerLeft.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerLeft.Margin = New System.Windows.Forms.Padding(4)
        Me.SplitContainerLeft.Name = "SplitContainerLeft"
        '
        'SplitContainerLeft.Panel1
        '
        Me.SplitContainerLeft.Panel1.Controls.Add(Me.trvList)
        '
        'SplitContainerLeft.Panel2
        '
        Me.SplitContainerLeft.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainerLeft.Panel2.Controls.Add(Me.grdNguonLucList)
        Me.SplitContainerLeft.Panel2.Controls.Add(Me.grpSelect)
        Me.SplitContainerLeft.Panel2.Controls.Add(Me.SearchPanel1)
        Me.SplitContainerLeft.Size = New System.Drawing.Size(499, 518)
        Me.SplitContainerLeft.SplitterDistance = 191
        Me.SplitContainerLeft.SplitterWidth = 6
        Me.SplitContainerLeft.TabIndex = 0
        Me.SplitContainerLeft.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.c1ddID_YTP)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtTEN_YTP)
        Me.Panel1.Controls.Add(Me.cmbID_CACHTINH_CP)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Location = New System.Drawing.Point(24, 72)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(207, 251)
        Me.Panel1.TabIndex = 2
        Me.Panel1.Visible = False
        '
        'SearchPanel1
        '
        Me.SearchPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.SearchPanel1.Location = New System.Drawing.Point(0, 0)
        Me.SearchPanel1.Name = "SearchPanel1"
        Me.SearchPanel1.SearchMode = C1.Win.C1FlexGrid.SearchMode.Always
        Me.SearchPanel1.Size = New System.Drawing.Size(302, 46)
        Me.SearchPanel1.TabIndex = 3
        Me.SearchPanel1.Watermark = "Nhập từ khóa cần tìm danh mục tại đây"
        '
        'SplitContainerMain
        '
        Me.SplitContainerMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerMain.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerMain.Name = "SplitContainerMain"
        '
        'SplitContainerMain.Panel1
        '
        Me.SplitContainerMain.Panel1.Controls.Add(Me.SplitContainerLeft)
        '
        'SplitContainerMain.Panel2
        '
        Me.SplitContainerMain.Panel2.Controls.Add(Me.c1tMain)
        Me.SplitContainerMain.Size = New System.Drawing.Size(1016, 518)
        Me.SplitContainerMain.SplitterDistance = 499
        Me.SplitContainerMain.SplitterWidth = 6
        Me.SplitContainerMain.TabIndex = 0
        Me.SplitContainerMain.TabStop = False
        '
        'NguonLucForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 543)
        Me.Controls.Add(Me.SplitContainerMain)
        Me.Controls.Add(Me.ToolStrip)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.Name = "NguonLucForm"
        Me.Text = "Danh mục hàng hóa vật tư và các nguồn lực"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.c1nHAN_MUC_TON_TOI_THIEU, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbID_NHOM_NL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1nHAN_MUC_TON_TOI_DA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbID_DVT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbID_QG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drdDoiTuong, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTEN_DT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbID_NHOM_DVT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1ddID_YTP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbID_CACHTINH_CP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.c1ddMA_TK_GV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1ddMA_TK_VT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1ddMA_TK_DTHU, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1ddMA_TK_CNO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.c1nBANBUON_PTRLAI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1nGIA_THUCTE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1nPTR_TXK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1nPTR_CK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1nPTR_CP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1nPTR_TDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1nPTR_TNK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1nPTR_VAT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1nBANBUON_GIA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1nBANLE_GIA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1nBANLE_PTRLAI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1nGIA_NHAP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        CType(Me.c1tMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.c1tMain.ResumeLayout(False)
        Me.tpgDetail.ResumeLayout(False)
        Me.tpgDetail.PerformLayout()
        Me.tpgDonViTinhQuyDoi.ResumeLayout(False)
        CType(Me.grdDonViTinhList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.btnAddAllItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnAddItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDonViTinhQuyDoi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        CType(Me.txtFilterDVT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        CType(Me.btnSaveItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnRemoveItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgGiaTriMacDinh.ResumeLayout(False)
        Me.tpgHinhAnh.ResumeLayout(False)
        CType(Me.picProductImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdNguonLucList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSelect.ResumeLayout(False)
        Me.grpSelect.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.drdID_NL_NEW, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerLeft.Panel1.ResumeLayout(False)
        Me.SplitContainerLeft.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerLeft, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerLeft.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.SplitContainerMain.Panel1.ResumeLayout(False)
        Me.SplitContainerMain.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerMain.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
