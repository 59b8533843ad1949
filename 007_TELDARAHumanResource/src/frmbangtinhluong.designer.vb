Partial Class frmbangtinhluong
    Inherits TELDARA.CoreLib.FormBase16

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmbangtinhluong))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.btnFILTER = New System.Windows.Forms.Button()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.dtpON = New C1.Win.C1Input.C1DateEdit()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.dtpMONTH = New C1.Win.C1Input.C1DateEdit()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnREFRESH = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.btnCREATE = New System.Windows.Forms.Button()
        Me.cboSTATUS = New TELDARA.Controls.BitsComboBox()
        Me.lbType = New System.Windows.Forms.Label()
        Me.tvLIST = New TELDARA.Controls.TreeViewControl()
        Me.cboUNIT = New TELDARA.Controls.BitsComboBox()
        Me.grdLIST = New TELDARA.Controls.GridControl()
        Me.grdLISTMAIN = New TELDARA.Controls.GridControl()
        Me.plnNCC = New System.Windows.Forms.Panel()
        Me.btnAPPROVE = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.chkMONTH = New System.Windows.Forms.CheckBox()
        Me.btnCLOSE = New System.Windows.Forms.Button()
        Me.btnADD = New System.Windows.Forms.Button()
        Me.btnDELETE = New System.Windows.Forms.Button()
        Me.btnCHANGE = New System.Windows.Forms.Button()
        Me.btnREMOVE = New System.Windows.Forms.Button()
        Me.chkALL = New System.Windows.Forms.CheckBox()
        Me.btnREJECT = New System.Windows.Forms.Button()
        Me.btnEXPORT = New System.Windows.Forms.Button()
        Me.cboEDIT = New TELDARA.Controls.BitsComboBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.pnlLEFT = New System.Windows.Forms.Panel()
        Me.cboTYPE = New TELDARA.Controls.BitsComboBox()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.pnlMAIN = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnIMPORT = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.dtpON, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.dtpMONTH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdLIST, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdLISTMAIN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.plnNCC.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLEFT.SuspendLayout()
        Me.pnlMAIN.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LinkLabel4)
        Me.GroupBox1.Controls.Add(Me.LinkLabel3)
        Me.GroupBox1.Controls.Add(Me.btnFILTER)
        Me.GroupBox1.Controls.Add(Me.LinkLabel2)
        Me.GroupBox1.Controls.Add(Me.LinkLabel1)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Controls.Add(Me.btnREFRESH)
        Me.GroupBox1.Controls.Add(Me.ProgressBar1)
        Me.GroupBox1.Controls.Add(Me.btnCREATE)
        Me.GroupBox1.Controls.Add(Me.cboSTATUS)
        Me.GroupBox1.Controls.Add(Me.lbType)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(0, 248)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(264, 295)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'LinkLabel4
        '
        Me.LinkLabel4.AutoSize = True
        Me.LinkLabel4.Location = New System.Drawing.Point(9, 84)
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.Size = New System.Drawing.Size(122, 15)
        Me.LinkLabel4.TabIndex = 29
        Me.LinkLabel4.TabStop = True
        Me.LinkLabel4.Text = "LinkLabel4"
        '
        'LinkLabel3
        '
        Me.LinkLabel3.AutoSize = True
        Me.LinkLabel3.Location = New System.Drawing.Point(9, 60)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(124, 15)
        Me.LinkLabel3.TabIndex = 28
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = "LinkLabel3"
        '
        'btnFILTER
        '
        Me.btnFILTER.Location = New System.Drawing.Point(181, 259)
        Me.btnFILTER.Name = "btnFILTER"
        Me.btnFILTER.Size = New System.Drawing.Size(76, 23)
        Me.btnFILTER.TabIndex = 23
        Me.btnFILTER.Text = "btnFILTER"
        Me.btnFILTER.UseVisualStyleBackColor = True
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Location = New System.Drawing.Point(9, 36)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(145, 15)
        Me.LinkLabel2.TabIndex = 27
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "LinkLabel2"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(9, 11)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(166, 15)
        Me.LinkLabel1.TabIndex = 26
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "LinkLabel1"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.dtpON)
        Me.GroupBox3.Controls.Add(Me.btnOK)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 242)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(170, 46)
        Me.GroupBox3.TabIndex = 25
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "GroupBox3"
        '
        'dtpON
        '
        Me.dtpON.CustomFormat = "MM/yyyy"
        Me.dtpON.DisplayFormat.CustomFormat = "MM/yyyy"
        Me.dtpON.DisplayFormat.Inherit = CType(218, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtpON.EditFormat.CustomFormat = "MM/yyyy"
        Me.dtpON.EditFormat.Inherit = CType(218, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtpON.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtpON.Location = New System.Drawing.Point(6, 19)
        Me.dtpON.Name = "dtpON"
        Me.dtpON.Size = New System.Drawing.Size(81, 21)
        Me.dtpON.TabIndex = 22
        Me.dtpON.Tag = Nothing
        Me.dtpON.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(93, 17)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(71, 23)
        Me.btnOK.TabIndex = 21
        Me.btnOK.Text = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.dtpMONTH)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Location = New System.Drawing.Point(0, 111)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(264, 50)
        Me.GroupBox5.TabIndex = 24
        Me.GroupBox5.TabStop = False
        '
        'dtpMONTH
        '
        Me.dtpMONTH.CustomFormat = "MM/yyyy"
        Me.dtpMONTH.DisplayFormat.CustomFormat = "MM/yyyy"
        Me.dtpMONTH.DisplayFormat.Inherit = CType(218, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtpMONTH.EditFormat.CustomFormat = "MM/yyyy"
        Me.dtpMONTH.EditFormat.Inherit = CType(218, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtpMONTH.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtpMONTH.Location = New System.Drawing.Point(112, 20)
        Me.dtpMONTH.Name = "dtpMONTH"
        Me.dtpMONTH.Size = New System.Drawing.Size(144, 21)
        Me.dtpMONTH.TabIndex = 1
        Me.dtpMONTH.Tag = Nothing
        Me.dtpMONTH.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 23)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(101, 15)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Tháng tính lương"
        '
        'btnREFRESH
        '
        Me.btnREFRESH.Location = New System.Drawing.Point(181, 181)
        Me.btnREFRESH.Name = "btnREFRESH"
        Me.btnREFRESH.Size = New System.Drawing.Size(77, 22)
        Me.btnREFRESH.TabIndex = 20
        Me.btnREFRESH.Text = "btnREFRESH"
        Me.btnREFRESH.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(6, 214)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(169, 23)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar1.TabIndex = 15
        '
        'btnCREATE
        '
        Me.btnCREATE.Location = New System.Drawing.Point(181, 214)
        Me.btnCREATE.Name = "btnCREATE"
        Me.btnCREATE.Size = New System.Drawing.Size(75, 23)
        Me.btnCREATE.TabIndex = 4
        Me.btnCREATE.Text = "btnCREATE"
        Me.btnCREATE.UseVisualStyleBackColor = True
        '
        'cboSTATUS
        '
        Me.cboSTATUS.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboSTATUS.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSTATUS.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Suggest
        Me.cboSTATUS.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.None
        Me.cboSTATUS.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboSTATUS.ColumnCount = 1
        Me.cboSTATUS.DataSource = Nothing
        Me.cboSTATUS.DefaultValue = Nothing
        Me.cboSTATUS.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboSTATUS.FocusBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cboSTATUS.FocusForeColor = System.Drawing.Color.Black
        Me.cboSTATUS.HeaderColor = System.Drawing.Color.White
        Me.cboSTATUS.IsMultiSelect = False
        Me.cboSTATUS.IsReadOnly = False
        Me.cboSTATUS.LimitToList = False
        Me.cboSTATUS.LoadDataType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        Me.cboSTATUS.Location = New System.Drawing.Point(6, 182)
        Me.cboSTATUS.LockEdit = False
        Me.cboSTATUS.MatchCase = True
        Me.cboSTATUS.MaxDropDownItems = 30
        Me.cboSTATUS.Name = "cboSTATUS"
        Me.cboSTATUS.SelectedValue = Nothing
        Me.cboSTATUS.SelectedValue = Nothing
        Me.cboSTATUS.Size = New System.Drawing.Size(169, 22)
        Me.cboSTATUS.TabIndex = 0
        '
        'lbType
        '
        Me.lbType.AutoSize = True
        Me.lbType.Location = New System.Drawing.Point(6, 166)
        Me.lbType.Name = "lbType"
        Me.lbType.Size = New System.Drawing.Size(123, 15)
        Me.lbType.TabIndex = 3
        Me.lbType.Text = "Tình trạng lương"
        '
        'tvLIST
        '
        Me.tvLIST.CodeMember = ""
        Me.tvLIST.DataMember = ""
        Me.tvLIST.DisplayMember = ""
        Me.tvLIST.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvLIST.FilterString = ""
        Me.tvLIST.ImageIndex = 0
        Me.tvLIST.Level = 0
        Me.tvLIST.LevelMember = ""
        Me.tvLIST.LoadOnDemand = False
        Me.tvLIST.Location = New System.Drawing.Point(0, 22)
        Me.tvLIST.Name = "tvLIST"
        Me.tvLIST.ParentMember = ""
        Me.tvLIST.SelectedValue = Nothing
        Me.tvLIST.SelectedValue = Nothing
        Me.tvLIST.Size = New System.Drawing.Size(264, 226)
        Me.tvLIST.SortMember = ""
        Me.tvLIST.TabIndex = 1
        '
        'cboUNIT
        '
        Me.cboUNIT.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboUNIT.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboUNIT.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Suggest
        Me.cboUNIT.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.None
        Me.cboUNIT.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboUNIT.ColumnCount = 1
        Me.cboUNIT.DataSource = Nothing
        Me.cboUNIT.DefaultValue = Nothing
        Me.cboUNIT.Dock = System.Windows.Forms.DockStyle.Top
        Me.cboUNIT.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboUNIT.FocusBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cboUNIT.FocusForeColor = System.Drawing.Color.Black
        Me.cboUNIT.HeaderColor = System.Drawing.Color.White
        Me.cboUNIT.IsMultiSelect = False
        Me.cboUNIT.IsReadOnly = False
        Me.cboUNIT.LimitToList = False
        Me.cboUNIT.LoadDataType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        Me.cboUNIT.Location = New System.Drawing.Point(0, 0)
        Me.cboUNIT.LockEdit = False
        Me.cboUNIT.MatchCase = True
        Me.cboUNIT.MaxDropDownItems = 30
        Me.cboUNIT.Name = "cboUNIT"
        Me.cboUNIT.SelectedValue = Nothing
        Me.cboUNIT.SelectedValue = Nothing
        Me.cboUNIT.Size = New System.Drawing.Size(264, 22)
        Me.cboUNIT.TabIndex = 0
        Me.cboUNIT.Text = "cboUNIT"
        '
        'grdLIST
        '
        Me.grdLIST.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdLIST.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.grdLIST.ClipboardEnabled = True
        Me.grdLIST.ColumnInfo = resources.GetString("grdLIST.ColumnInfo")
        Me.grdLIST.ConfirmDelete = False
        Me.grdLIST.CultureType = TELDARA.Controls.GridControl.enmCultureType.Vietnamese
        Me.grdLIST.CurrencyFormat = "N0"
        Me.grdLIST.DataMember = ""
        Me.grdLIST.DecimalEnabled = True
        Me.grdLIST.DecimalPlaces = 2
        Me.grdLIST.DecimalSeparator = "."
        Me.grdLIST.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdLIST.FlatScrollBar = True
        Me.grdLIST.IsExportExcel = False
        Me.grdLIST.Location = New System.Drawing.Point(0, 0)
        Me.grdLIST.Name = "grdLIST"
        Me.grdLIST.NumberFormat = ""
        Me.grdLIST.RowNumberVisible = True
        Me.grdLIST.Rows.Count = 1
        Me.grdLIST.Rows.DefaultSize = -1
        Me.grdLIST.SaveLayout = True
        Me.grdLIST.ScrollBarHidden = System.Windows.Forms.ScrollBars.None
        Me.grdLIST.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.grdLIST.ShowScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdLIST.Size = New System.Drawing.Size(610, 463)
        Me.grdLIST.StyleInfo = resources.GetString("grdLIST.StyleInfo")
        Me.grdLIST.TabIndex = 15
        '
        'grdLISTMAIN
        '
        Me.grdLISTMAIN.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdLISTMAIN.AllowEditing = False
        Me.grdLISTMAIN.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Free
        Me.grdLISTMAIN.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.grdLISTMAIN.ClipboardEnabled = True
        Me.grdLISTMAIN.ColumnInfo = resources.GetString("grdLISTMAIN.ColumnInfo")
        Me.grdLISTMAIN.ConfirmDelete = False
        Me.grdLISTMAIN.CultureType = TELDARA.Controls.GridControl.enmCultureType.Vietnamese
        Me.grdLISTMAIN.CurrencyFormat = "N0"
        Me.grdLISTMAIN.DataMember = ""
        Me.grdLISTMAIN.DecimalEnabled = True
        Me.grdLISTMAIN.DecimalPlaces = 2
        Me.grdLISTMAIN.DecimalSeparator = "."
        Me.grdLISTMAIN.Dock = System.Windows.Forms.DockStyle.Right
        Me.grdLISTMAIN.FlatScrollBar = True
        Me.grdLISTMAIN.IsAutoFit = True
        Me.grdLISTMAIN.IsExportExcel = False
        Me.grdLISTMAIN.Location = New System.Drawing.Point(610, 0)
        Me.grdLISTMAIN.Name = "grdLISTMAIN"
        Me.grdLISTMAIN.NumberFormat = ""
        Me.grdLISTMAIN.RowNumberVisible = True
        Me.grdLISTMAIN.Rows.DefaultSize = -1
        Me.grdLISTMAIN.SaveLayout = True
        Me.grdLISTMAIN.ScrollBarHidden = System.Windows.Forms.ScrollBars.None
        Me.grdLISTMAIN.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.grdLISTMAIN.ShowScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdLISTMAIN.Size = New System.Drawing.Size(184, 503)
        Me.grdLISTMAIN.StyleInfo = resources.GetString("grdLISTMAIN.StyleInfo")
        Me.grdLISTMAIN.TabIndex = 16
        Me.grdLISTMAIN.Visible = False
        '
        'plnNCC
        '
        Me.plnNCC.Controls.Add(Me.btnAPPROVE)
        Me.plnNCC.Controls.Add(Me.chkMONTH)
        Me.plnNCC.Controls.Add(Me.btnCLOSE)
        Me.plnNCC.Controls.Add(Me.btnADD)
        Me.plnNCC.Controls.Add(Me.btnDELETE)
        Me.plnNCC.Controls.Add(Me.btnCHANGE)
        Me.plnNCC.Controls.Add(Me.btnREMOVE)
        Me.plnNCC.Controls.Add(Me.chkALL)
        Me.plnNCC.Controls.Add(Me.btnREJECT)
        Me.plnNCC.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.plnNCC.Location = New System.Drawing.Point(0, 503)
        Me.plnNCC.Name = "plnNCC"
        Me.plnNCC.Size = New System.Drawing.Size(794, 40)
        Me.plnNCC.TabIndex = 14
        '
        'btnAPPROVE
        '
        Me.btnAPPROVE.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAPPROVE.BackColor = System.Drawing.Color.Transparent
        Me.btnAPPROVE.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAPPROVE.ImageList = Me.ImageList1
        Me.btnAPPROVE.Location = New System.Drawing.Point(346, 7)
        Me.btnAPPROVE.Name = "btnAPPROVE"
        Me.btnAPPROVE.Size = New System.Drawing.Size(119, 25)
        Me.btnAPPROVE.TabIndex = 17
        Me.btnAPPROVE.Text = "btnAPPROVE"
        Me.btnAPPROVE.UseVisualStyleBackColor = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Image0.png")
        Me.ImageList1.Images.SetKeyName(1, "Image1.png")
        Me.ImageList1.Images.SetKeyName(2, "Image2.png")
        Me.ImageList1.Images.SetKeyName(3, "Image3.png")
        Me.ImageList1.Images.SetKeyName(4, "Image4.png")
        Me.ImageList1.Images.SetKeyName(5, "Image5.png")
        Me.ImageList1.Images.SetKeyName(6, "Image6.png")
        Me.ImageList1.Images.SetKeyName(7, "Image7.png")
        Me.ImageList1.Images.SetKeyName(8, "Image8.png")
        Me.ImageList1.Images.SetKeyName(9, "Image9.png")
        Me.ImageList1.Images.SetKeyName(10, "Image10.png")
        Me.ImageList1.Images.SetKeyName(11, "Image11.png")
        '
        'chkMONTH
        '
        Me.chkMONTH.AutoSize = True
        Me.chkMONTH.Location = New System.Drawing.Point(81, 10)
        Me.chkMONTH.Name = "chkMONTH"
        Me.chkMONTH.Size = New System.Drawing.Size(125, 19)
        Me.chkMONTH.TabIndex = 16
        Me.chkMONTH.Text = "Tháng"
        Me.chkMONTH.UseVisualStyleBackColor = True
        '
        'btnCLOSE
        '
        Me.btnCLOSE.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCLOSE.BackColor = System.Drawing.Color.Transparent
        Me.btnCLOSE.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCLOSE.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCLOSE.ImageIndex = 7
        Me.btnCLOSE.ImageList = Me.ImageList1
        Me.btnCLOSE.Location = New System.Drawing.Point(711, 7)
        Me.btnCLOSE.Name = "btnCLOSE"
        Me.btnCLOSE.Size = New System.Drawing.Size(80, 25)
        Me.btnCLOSE.TabIndex = 13
        Me.btnCLOSE.Text = "btnCLOSE"
        Me.btnCLOSE.UseVisualStyleBackColor = False
        '
        'btnADD
        '
        Me.btnADD.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnADD.BackColor = System.Drawing.Color.Transparent
        Me.btnADD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnADD.ImageIndex = 9
        Me.btnADD.ImageList = Me.ImageList1
        Me.btnADD.Location = New System.Drawing.Point(471, 7)
        Me.btnADD.Name = "btnADD"
        Me.btnADD.Size = New System.Drawing.Size(80, 25)
        Me.btnADD.TabIndex = 7
        Me.btnADD.Text = "btnADD"
        Me.btnADD.UseVisualStyleBackColor = False
        '
        'btnDELETE
        '
        Me.btnDELETE.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDELETE.BackColor = System.Drawing.Color.Transparent
        Me.btnDELETE.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDELETE.ImageIndex = 2
        Me.btnDELETE.ImageList = Me.ImageList1
        Me.btnDELETE.Location = New System.Drawing.Point(631, 7)
        Me.btnDELETE.Name = "btnDELETE"
        Me.btnDELETE.Size = New System.Drawing.Size(80, 25)
        Me.btnDELETE.TabIndex = 10
        Me.btnDELETE.Text = "btnDELETE"
        Me.btnDELETE.UseVisualStyleBackColor = False
        '
        'btnCHANGE
        '
        Me.btnCHANGE.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCHANGE.BackColor = System.Drawing.Color.Transparent
        Me.btnCHANGE.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCHANGE.ImageIndex = 6
        Me.btnCHANGE.ImageList = Me.ImageList1
        Me.btnCHANGE.Location = New System.Drawing.Point(550, 7)
        Me.btnCHANGE.Name = "btnCHANGE"
        Me.btnCHANGE.Size = New System.Drawing.Size(80, 25)
        Me.btnCHANGE.TabIndex = 11
        Me.btnCHANGE.Text = "btnCHANGE"
        Me.btnCHANGE.UseVisualStyleBackColor = False
        Me.btnCHANGE.Visible = False
        '
        'btnREMOVE
        '
        Me.btnREMOVE.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnREMOVE.BackColor = System.Drawing.Color.Transparent
        Me.btnREMOVE.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnREMOVE.ImageIndex = 8
        Me.btnREMOVE.ImageList = Me.ImageList1
        Me.btnREMOVE.Location = New System.Drawing.Point(631, 7)
        Me.btnREMOVE.Name = "btnREMOVE"
        Me.btnREMOVE.Size = New System.Drawing.Size(80, 25)
        Me.btnREMOVE.TabIndex = 12
        Me.btnREMOVE.Text = "btnREMOVE"
        Me.btnREMOVE.UseVisualStyleBackColor = False
        Me.btnREMOVE.Visible = False
        '
        'chkALL
        '
        Me.chkALL.AutoSize = True
        Me.chkALL.Location = New System.Drawing.Point(3, 11)
        Me.chkALL.Name = "chkALL"
        Me.chkALL.Size = New System.Drawing.Size(72, 19)
        Me.chkALL.TabIndex = 15
        Me.chkALL.Text = "chkALL"
        Me.chkALL.UseVisualStyleBackColor = True
        '
        'btnREJECT
        '
        Me.btnREJECT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnREJECT.BackColor = System.Drawing.Color.Transparent
        Me.btnREJECT.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnREJECT.ImageIndex = 1
        Me.btnREJECT.ImageList = Me.ImageList1
        Me.btnREJECT.Location = New System.Drawing.Point(551, 7)
        Me.btnREJECT.Name = "btnREJECT"
        Me.btnREJECT.Size = New System.Drawing.Size(80, 25)
        Me.btnREJECT.TabIndex = 9
        Me.btnREJECT.Text = "btnREJECT"
        Me.btnREJECT.UseVisualStyleBackColor = False
        '
        'btnEXPORT
        '
        Me.btnEXPORT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEXPORT.BackColor = System.Drawing.Color.Transparent
        Me.btnEXPORT.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEXPORT.ImageIndex = 11
        Me.btnEXPORT.ImageList = Me.ImageList1
        Me.btnEXPORT.Location = New System.Drawing.Point(360, 9)
        Me.btnEXPORT.Name = "btnEXPORT"
        Me.btnEXPORT.Size = New System.Drawing.Size(119, 25)
        Me.btnEXPORT.TabIndex = 14
        Me.btnEXPORT.Text = "btnEXPORT"
        Me.btnEXPORT.UseVisualStyleBackColor = False
        '
        'cboEDIT
        '
        Me.cboEDIT.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Suggest
        Me.cboEDIT.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.FixedSingle
        Me.cboEDIT.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboEDIT.ColumnCount = 1
        Me.cboEDIT.DataSource = Nothing
        Me.cboEDIT.DefaultValue = Nothing
        Me.cboEDIT.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboEDIT.DropDownBorderColor = System.Drawing.Color.FromArgb(CType(CType(136, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.cboEDIT.FocusBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cboEDIT.FocusForeColor = System.Drawing.Color.Black
        Me.cboEDIT.HeaderColor = System.Drawing.Color.White
        Me.cboEDIT.IsMultiSelect = False
        Me.cboEDIT.IsReadOnly = False
        Me.cboEDIT.ItemBackColor = System.Drawing.SystemColors.Window
        Me.cboEDIT.KeepSelection = False
        Me.cboEDIT.LimitToList = False
        Me.cboEDIT.LoadDataType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        Me.cboEDIT.Location = New System.Drawing.Point(0, 0)
        Me.cboEDIT.LockEdit = False
        Me.cboEDIT.MatchCase = True
        Me.cboEDIT.MaxDropDownItems = 30
        Me.cboEDIT.Name = "cboEDIT"
        Me.cboEDIT.ReadOnlyForeColor = System.Drawing.Color.Black
        Me.cboEDIT.SelectedValue = Nothing
        Me.cboEDIT.SelectedValue = Nothing
        Me.cboEDIT.Size = New System.Drawing.Size(121, 21)
        Me.cboEDIT.TabIndex = 0
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'pnlLEFT
        '
        Me.pnlLEFT.Controls.Add(Me.tvLIST)
        Me.pnlLEFT.Controls.Add(Me.GroupBox1)
        Me.pnlLEFT.Controls.Add(Me.cboUNIT)
        Me.pnlLEFT.Controls.Add(Me.cboTYPE)
        Me.pnlLEFT.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLEFT.Location = New System.Drawing.Point(0, 0)
        Me.pnlLEFT.Name = "pnlLEFT"
        Me.pnlLEFT.Size = New System.Drawing.Size(264, 543)
        Me.pnlLEFT.TabIndex = 2
        '
        'cboTYPE
        '
        Me.cboTYPE.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboTYPE.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboTYPE.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Suggest
        Me.cboTYPE.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.None
        Me.cboTYPE.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboTYPE.ColumnCount = 1
        Me.cboTYPE.DataSource = Nothing
        Me.cboTYPE.DefaultValue = Nothing
        Me.cboTYPE.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboTYPE.FocusBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cboTYPE.FocusForeColor = System.Drawing.Color.Black
        Me.cboTYPE.HeaderColor = System.Drawing.Color.White
        Me.cboTYPE.IsMultiSelect = False
        Me.cboTYPE.IsReadOnly = False
        Me.cboTYPE.LimitToList = False
        Me.cboTYPE.LoadDataType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        Me.cboTYPE.Location = New System.Drawing.Point(0, 220)
        Me.cboTYPE.LockEdit = False
        Me.cboTYPE.MatchCase = True
        Me.cboTYPE.MaxDropDownItems = 30
        Me.cboTYPE.Name = "cboTYPE"
        Me.cboTYPE.SelectedValue = Nothing
        Me.cboTYPE.SelectedValue = Nothing
        Me.cboTYPE.Size = New System.Drawing.Size(230, 22)
        Me.cboTYPE.TabIndex = 3
        Me.cboTYPE.Visible = False
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(264, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 543)
        Me.Splitter1.TabIndex = 3
        Me.Splitter1.TabStop = False
        '
        'pnlMAIN
        '
        Me.pnlMAIN.Controls.Add(Me.grdLIST)
        Me.pnlMAIN.Controls.Add(Me.Panel2)
        Me.pnlMAIN.Controls.Add(Me.grdLISTMAIN)
        Me.pnlMAIN.Controls.Add(Me.plnNCC)
        Me.pnlMAIN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMAIN.Location = New System.Drawing.Point(267, 0)
        Me.pnlMAIN.Name = "pnlMAIN"
        Me.pnlMAIN.Size = New System.Drawing.Size(794, 543)
        Me.pnlMAIN.TabIndex = 4
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnIMPORT)
        Me.Panel2.Controls.Add(Me.btnEXPORT)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 463)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(610, 40)
        Me.Panel2.TabIndex = 17
        '
        'btnIMPORT
        '
        Me.btnIMPORT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnIMPORT.BackColor = System.Drawing.Color.Transparent
        Me.btnIMPORT.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnIMPORT.ImageList = Me.ImageList1
        Me.btnIMPORT.Location = New System.Drawing.Point(485, 9)
        Me.btnIMPORT.Name = "btnIMPORT"
        Me.btnIMPORT.Size = New System.Drawing.Size(119, 25)
        Me.btnIMPORT.TabIndex = 18
        Me.btnIMPORT.Text = "btnIMPORT"
        Me.btnIMPORT.UseVisualStyleBackColor = False
        '
        'frmbangtinhluong
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1061, 543)
        Me.Controls.Add(Me.pnlMAIN)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.pnlLEFT)
        Me.Name = "frmbangtinhluong"
        Me.Text = "frmbangtinhluong"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.dtpON, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.dtpMONTH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdLIST, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdLISTMAIN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.plnNCC.ResumeLayout(False)
        Me.plnNCC.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLEFT.ResumeLayout(False)
        Me.pnlMAIN.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#Region "Control & Form Designer "
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents LinkLabel4 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents btnFILTER As System.Windows.Forms.Button
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpON As C1.Win.C1Input.C1DateEdit
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpMONTH As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnREFRESH As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btnCREATE As System.Windows.Forms.Button
    Friend WithEvents cboSTATUS As TELDARA.Controls.BitsComboBox
    Friend WithEvents lbType As System.Windows.Forms.Label
    Friend WithEvents tvLIST As TELDARA.Controls.TreeViewControl
    Friend WithEvents cboUNIT As TELDARA.Controls.BitsComboBox
    Friend WithEvents grdLIST As TELDARA.Controls.GridControl
    Friend WithEvents grdLISTMAIN As TELDARA.Controls.GridControl
    Friend WithEvents plnNCC As System.Windows.Forms.Panel
    Friend WithEvents btnAPPROVE As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents chkMONTH As System.Windows.Forms.CheckBox
    Friend WithEvents btnCLOSE As System.Windows.Forms.Button
    Friend WithEvents btnADD As System.Windows.Forms.Button
    Friend WithEvents btnDELETE As System.Windows.Forms.Button
    Friend WithEvents btnCHANGE As System.Windows.Forms.Button
    Friend WithEvents btnREMOVE As System.Windows.Forms.Button
    Friend WithEvents chkALL As System.Windows.Forms.CheckBox
    Friend WithEvents btnREJECT As System.Windows.Forms.Button
    Friend WithEvents btnEXPORT As System.Windows.Forms.Button
    Friend WithEvents cboEDIT As TELDARA.Controls.BitsComboBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents pnlLEFT As System.Windows.Forms.Panel
    Friend WithEvents cboTYPE As TELDARA.Controls.BitsComboBox
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents pnlMAIN As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnIMPORT As System.Windows.Forms.Button
#End Region
End Class
