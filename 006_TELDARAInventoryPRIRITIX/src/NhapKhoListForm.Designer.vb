Partial Class NhapKhoListForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents toolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnOption As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnImport As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents btnCancelProcess As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblSoBanGhi As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSelect As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblTuNgay As System.Windows.Forms.Label
    Friend WithEvents lblDenNgay As System.Windows.Forms.Label
    Friend WithEvents chkLocNhanh As System.Windows.Forms.CheckBox
    Friend WithEvents chkChiTiet As System.Windows.Forms.CheckBox
    Friend WithEvents lblLocked As System.Windows.Forms.Label
    Friend WithEvents lblUnLocked As System.Windows.Forms.Label
    Friend WithEvents chkChiTietKho As System.Windows.Forms.CheckBox
    Friend WithEvents chkTienNT As System.Windows.Forms.CheckBox
    Friend WithEvents chkSubTotal As System.Windows.Forms.CheckBox
    Friend WithEvents c1ddMaKho As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents lblMaKho As System.Windows.Forms.Label
    Friend WithEvents txtTenKho As C1.Win.C1Input.C1TextBox
    Friend WithEvents c1dTuNgay As C1.Win.C1Input.C1DateEdit
    Friend WithEvents c1dDenNgay As C1.Win.C1Input.C1DateEdit
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        'Required by the Windows Form Designer
        'Do not modify it using the code editor.
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NhapKhoListForm))
        Me.toolStrip = New System.Windows.Forms.ToolStrip()
        Me.btnOption = New System.Windows.Forms.ToolStripButton()
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.btnImport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.btnCancelProcess = New System.Windows.Forms.ToolStripButton()
        Me.lblSoBanGhi = New System.Windows.Forms.ToolStripLabel()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.btnSelect = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnEdit = New System.Windows.Forms.ToolStripButton()
        Me.btnAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnCopy = New System.Windows.Forms.ToolStripButton()
        Me.lblTuNgay = New System.Windows.Forms.Label()
        Me.lblDenNgay = New System.Windows.Forms.Label()
        Me.chkLocNhanh = New System.Windows.Forms.CheckBox()
        Me.chkChiTiet = New System.Windows.Forms.CheckBox()
        Me.lblLocked = New System.Windows.Forms.Label()
        Me.lblUnLocked = New System.Windows.Forms.Label()
        Me.chkChiTietKho = New System.Windows.Forms.CheckBox()
        Me.chkTienNT = New System.Windows.Forms.CheckBox()
        Me.chkSubTotal = New System.Windows.Forms.CheckBox()
        Me.c1ddMaKho = New C1.Win.C1Input.C1DropDownControl()
        Me.lblMaKho = New System.Windows.Forms.Label()
        Me.txtTenKho = New C1.Win.C1Input.C1TextBox()
        Me.c1dTuNgay = New C1.Win.C1Input.C1DateEdit()
        Me.c1dDenNgay = New C1.Win.C1Input.C1DateEdit()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.c1gPsth = New TELDARA.Controls.GridControl()
        Me.c1gPsct = New TELDARA.Controls.GridControl()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.toolStrip.SuspendLayout()
        CType(Me.c1ddMaKho, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTenKho, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1dTuNgay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1dDenNgay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.c1gPsth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1gPsct, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'toolStrip
        '
        Me.toolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.toolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnOption, Me.btnRefresh, Me.btnImport, Me.ToolStripProgressBar1, Me.btnCancelProcess, Me.lblSoBanGhi, Me.btnClose, Me.btnSelect, Me.btnDelete, Me.btnEdit, Me.btnAdd, Me.ToolStripSeparator1, Me.btnPrint, Me.btnPrint2, Me.ToolStripSeparator2, Me.btnCopy})
        Me.toolStrip.Location = New System.Drawing.Point(0, 516)
        Me.toolStrip.Name = "toolStrip"
        Me.toolStrip.ShowItemToolTips = False
        Me.toolStrip.Size = New System.Drawing.Size(1015, 27)
        Me.toolStrip.TabIndex = 2
        Me.toolStrip.Text = "toolStrip"
        '
        'btnOption
        '
        Me.btnOption.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnOption.Image = CType(resources.GetObject("btnOption.Image"), System.Drawing.Image)
        Me.btnOption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOption.Name = "btnOption"
        Me.btnOption.Size = New System.Drawing.Size(23, 24)
        Me.btnOption.Text = "Tùy chọn"
        '
        'btnRefresh
        '
        Me.btnRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(23, 24)
        Me.btnRefresh.Text = "Làm mới"
        Me.btnRefresh.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'btnImport
        '
        Me.btnImport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnImport.Image = CType(resources.GetObject("btnImport.Image"), System.Drawing.Image)
        Me.btnImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(23, 24)
        Me.btnImport.Text = "Nhập dữ liệu"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(100, 24)
        Me.ToolStripProgressBar1.Step = 1
        Me.ToolStripProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ToolStripProgressBar1.Visible = False
        '
        'btnCancelProcess
        '
        Me.btnCancelProcess.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnCancelProcess.Image = CType(resources.GetObject("btnCancelProcess.Image"), System.Drawing.Image)
        Me.btnCancelProcess.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnCancelProcess.Name = "btnCancelProcess"
        Me.btnCancelProcess.Size = New System.Drawing.Size(23, 24)
        Me.btnCancelProcess.Tag = "Cancel"
        Me.btnCancelProcess.Text = "Dừng xử lý"
        Me.btnCancelProcess.Visible = False
        '
        'lblSoBanGhi
        '
        Me.lblSoBanGhi.Name = "lblSoBanGhi"
        Me.lblSoBanGhi.Size = New System.Drawing.Size(63, 24)
        Me.lblSoBanGhi.Text = "Số bản ghi"
        '
        'btnClose
        '
        Me.btnClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(56, 24)
        Me.btnClose.Text = "Đóng"
        Me.btnClose.ToolTipText = "Đóng"
        '
        'btnSelect
        '
        Me.btnSelect.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSelect.Image = CType(resources.GetObject("btnSelect.Image"), System.Drawing.Image)
        Me.btnSelect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(82, 24)
        Me.btnSelect.Text = "Chọn"
        '
        'btnDelete
        '
        Me.btnDelete.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(94, 24)
        Me.btnDelete.Text = "Xóa (F5)"
        '
        'btnEdit
        '
        Me.btnEdit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnEdit.Image = CType(resources.GetObject("btnEdit.Image"), System.Drawing.Image)
        Me.btnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(66, 24)
        Me.btnEdit.Text = "Sửa"
        '
        'btnAdd
        '
        Me.btnAdd.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(77, 24)
        Me.btnAdd.Text = "Them (F4)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'btnPrint
        '
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(57, 24)
        Me.btnPrint.Text = "In ấn"
        '
        'btnPrint2
        '
        Me.btnPrint2.Image = CType(resources.GetObject("btnPrint2.Image"), System.Drawing.Image)
        Me.btnPrint2.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnPrint2.Name = "btnPrint2"
        Me.btnPrint2.Size = New System.Drawing.Size(90, 24)
        Me.btnPrint2.Text = "In chứng từ"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'btnCopy
        '
        Me.btnCopy.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnCopy.Image = CType(resources.GetObject("btnCopy.Image"), System.Drawing.Image)
        Me.btnCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(102, 24)
        Me.btnCopy.Text = "Sao chép"
        '
        'lblTuNgay
        '
        Me.lblTuNgay.AutoSize = True
        Me.lblTuNgay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTuNgay.Location = New System.Drawing.Point(3, 0)
        Me.lblTuNgay.Name = "lblTuNgay"
        Me.lblTuNgay.Size = New System.Drawing.Size(55, 28)
        Me.lblTuNgay.TabIndex = 0
        Me.lblTuNgay.Text = "Từ ngày:"
        Me.lblTuNgay.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDenNgay
        '
        Me.lblDenNgay.AutoSize = True
        Me.lblDenNgay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDenNgay.Location = New System.Drawing.Point(223, 0)
        Me.lblDenNgay.Name = "lblDenNgay"
        Me.lblDenNgay.Size = New System.Drawing.Size(63, 28)
        Me.lblDenNgay.TabIndex = 2
        Me.lblDenNgay.Text = "Đến ngày:"
        Me.lblDenNgay.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkLocNhanh
        '
        Me.chkLocNhanh.AutoSize = True
        Me.chkLocNhanh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkLocNhanh.Location = New System.Drawing.Point(696, 3)
        Me.chkLocNhanh.Name = "chkLocNhanh"
        Me.chkLocNhanh.Size = New System.Drawing.Size(154, 22)
        Me.chkLocNhanh.TabIndex = 7
        Me.chkLocNhanh.Text = "Lọc nhanh"
        Me.chkLocNhanh.UseVisualStyleBackColor = True
        '
        'chkChiTiet
        '
        Me.chkChiTiet.AutoSize = True
        Me.chkChiTiet.Checked = True
        Me.chkChiTiet.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkChiTiet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkChiTiet.Location = New System.Drawing.Point(856, 3)
        Me.chkChiTiet.Name = "chkChiTiet"
        Me.chkChiTiet.Size = New System.Drawing.Size(156, 22)
        Me.chkChiTiet.TabIndex = 8
        Me.chkChiTiet.Text = "Chi tiết"
        Me.chkChiTiet.UseVisualStyleBackColor = True
        '
        'lblLocked
        '
        Me.lblLocked.BackColor = System.Drawing.Color.Transparent
        Me.lblLocked.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLocked.Image = CType(resources.GetObject("lblLocked.Image"), System.Drawing.Image)
        Me.lblLocked.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLocked.Location = New System.Drawing.Point(148, 51)
        Me.lblLocked.Name = "lblLocked"
        Me.lblLocked.Size = New System.Drawing.Size(65, 16)
        Me.lblLocked.TabIndex = 28
        Me.lblLocked.Text = "Khóa"
        Me.lblLocked.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblLocked.Visible = False
        '
        'lblUnLocked
        '
        Me.lblUnLocked.BackColor = System.Drawing.Color.Transparent
        Me.lblUnLocked.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnLocked.Image = CType(resources.GetObject("lblUnLocked.Image"), System.Drawing.Image)
        Me.lblUnLocked.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblUnLocked.Location = New System.Drawing.Point(213, 51)
        Me.lblUnLocked.Name = "lblUnLocked"
        Me.lblUnLocked.Size = New System.Drawing.Size(80, 16)
        Me.lblUnLocked.TabIndex = 29
        Me.lblUnLocked.Text = "Mở khóa"
        Me.lblUnLocked.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblUnLocked.Visible = False
        '
        'chkChiTietKho
        '
        Me.chkChiTietKho.AutoSize = True
        Me.chkChiTietKho.BackColor = System.Drawing.Color.Transparent
        Me.chkChiTietKho.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkChiTietKho.Location = New System.Drawing.Point(299, 51)
        Me.chkChiTietKho.Name = "chkChiTietKho"
        Me.chkChiTietKho.Size = New System.Drawing.Size(42, 21)
        Me.chkChiTietKho.TabIndex = 32
        Me.chkChiTietKho.TabStop = False
        Me.chkChiTietKho.Text = "Chi tiết kho"
        Me.chkChiTietKho.UseVisualStyleBackColor = False
        Me.chkChiTietKho.Visible = False
        '
        'chkTienNT
        '
        Me.chkTienNT.AutoSize = True
        Me.chkTienNT.BackColor = System.Drawing.Color.Transparent
        Me.chkTienNT.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkTienNT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkTienNT.Location = New System.Drawing.Point(495, 3)
        Me.chkTienNT.Name = "chkTienNT"
        Me.chkTienNT.Size = New System.Drawing.Size(72, 22)
        Me.chkTienNT.TabIndex = 31
        Me.chkTienNT.Text = "Tiền NT"
        Me.chkTienNT.UseVisualStyleBackColor = False
        '
        'chkSubTotal
        '
        Me.chkSubTotal.AutoSize = True
        Me.chkSubTotal.BackColor = System.Drawing.Color.Transparent
        Me.chkSubTotal.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkSubTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkSubTotal.Location = New System.Drawing.Point(573, 3)
        Me.chkSubTotal.Name = "chkSubTotal"
        Me.chkSubTotal.Size = New System.Drawing.Size(117, 22)
        Me.chkSubTotal.TabIndex = 30
        Me.chkSubTotal.Text = "Tổng phụ"
        Me.chkSubTotal.UseVisualStyleBackColor = False
        '
        'c1ddMaKho
        '
        Me.c1ddMaKho.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1ddMaKho.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1ddMaKho.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1ddMaKho.Location = New System.Drawing.Point(64, 31)
        Me.c1ddMaKho.Name = "c1ddMaKho"
        Me.c1ddMaKho.Size = New System.Drawing.Size(153, 22)
        Me.c1ddMaKho.TabIndex = 11
        Me.c1ddMaKho.Tag = Nothing
        Me.c1ddMaKho.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.Modal
        '
        'lblMaKho
        '
        Me.lblMaKho.AutoSize = True
        Me.lblMaKho.BackColor = System.Drawing.Color.Transparent
        Me.lblMaKho.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMaKho.Location = New System.Drawing.Point(3, 28)
        Me.lblMaKho.Name = "lblMaKho"
        Me.lblMaKho.Size = New System.Drawing.Size(55, 28)
        Me.lblMaKho.TabIndex = 10
        Me.lblMaKho.Text = "Mã kho:"
        Me.lblMaKho.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTenKho
        '
        Me.txtTenKho.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtTenKho, 6)
        Me.txtTenKho.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTenKho.Location = New System.Drawing.Point(223, 31)
        Me.txtTenKho.Name = "txtTenKho"
        Me.txtTenKho.ReadOnly = True
        Me.txtTenKho.Size = New System.Drawing.Size(789, 22)
        Me.txtTenKho.TabIndex = 12
        Me.txtTenKho.TabStop = False
        Me.txtTenKho.Tag = Nothing
        '
        'c1dTuNgay
        '
        Me.c1dTuNgay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1dTuNgay.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.c1dTuNgay.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dTuNgay.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dTuNgay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1dTuNgay.FormatType = C1.Win.C1Input.FormatTypeEnum.ShortDate
        Me.c1dTuNgay.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1dTuNgay.Location = New System.Drawing.Point(64, 3)
        Me.c1dTuNgay.Name = "c1dTuNgay"
        Me.c1dTuNgay.Size = New System.Drawing.Size(153, 22)
        Me.c1dTuNgay.TabIndex = 1
        Me.c1dTuNgay.Tag = Nothing
        Me.c1dTuNgay.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'c1dDenNgay
        '
        Me.c1dDenNgay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1dDenNgay.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.c1dDenNgay.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dDenNgay.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dDenNgay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1dDenNgay.FormatType = C1.Win.C1Input.FormatTypeEnum.ShortDate
        Me.c1dDenNgay.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1dDenNgay.Location = New System.Drawing.Point(292, 3)
        Me.c1dDenNgay.Name = "c1dDenNgay"
        Me.c1dDenNgay.Size = New System.Drawing.Size(197, 22)
        Me.c1dDenNgay.TabIndex = 3
        Me.c1dDenNgay.Tag = Nothing
        Me.c1dDenNgay.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 56)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.chkChiTietKho)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblLocked)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblUnLocked)
        Me.SplitContainer1.Panel1.Controls.Add(Me.c1gPsth)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.c1gPsct)
        Me.SplitContainer1.Size = New System.Drawing.Size(1015, 460)
        Me.SplitContainer1.SplitterDistance = 211
        Me.SplitContainer1.TabIndex = 1
        '
        'c1gPsth
        '
        Me.c1gPsth.AllowEditing = False
        Me.c1gPsth.AllowFiltering = True
        Me.c1gPsth.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.c1gPsth.BypassNonEdit = False
        Me.c1gPsth.CaptionTable = Nothing
        Me.c1gPsth.ColumnInfo = resources.GetString("c1gPsth.ColumnInfo")
        Me.c1gPsth.CultureCustomize = False
        Me.c1gPsth.CultureType = TELDARA.Controls.GridControl.enmCultureType.ENGLISH
        Me.c1gPsth.CurrencyGroupSeparator = ","
        Me.c1gPsth.DateEditButtons = ""
        Me.c1gPsth.DateEditorEnabled = True
        Me.c1gPsth.DecimalDigits = 2
        Me.c1gPsth.DecimalSeparator = "."
        Me.c1gPsth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1gPsth.ExportExcelHotKey = True
        Me.c1gPsth.ExtendLastCol = True
        Me.c1gPsth.IdCol = ""
        Me.c1gPsth.IsBusy = False
        Me.c1gPsth.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.c1gPsth.Location = New System.Drawing.Point(0, 0)
        Me.c1gPsth.Name = "c1gPsth"
        Me.c1gPsth.NumericEditButtons = ""
        Me.c1gPsth.NumericEditorEnabled = True
        Me.c1gPsth.ScrollAutoHide = True
        Me.c1gPsth.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.c1gPsth.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
        Me.c1gPsth.ScrollBarsLeave = System.Windows.Forms.ScrollBars.None
        Me.c1gPsth.ShowCursor = True
        Me.c1gPsth.Size = New System.Drawing.Size(1015, 211)
        Me.c1gPsth.TabIndex = 0
        '
        'c1gPsct
        '
        Me.c1gPsct.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.c1gPsct.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.c1gPsct.BypassNonEdit = True
        Me.c1gPsct.CaptionTable = Nothing
        Me.c1gPsct.ColumnInfo = resources.GetString("c1gPsct.ColumnInfo")
        Me.c1gPsct.CultureCustomize = False
        Me.c1gPsct.CultureType = TELDARA.Controls.GridControl.enmCultureType.ENGLISH
        Me.c1gPsct.CurrencyGroupSeparator = ","
        Me.c1gPsct.DateEditButtons = ""
        Me.c1gPsct.DateEditorEnabled = True
        Me.c1gPsct.DecimalDigits = 2
        Me.c1gPsct.DecimalSeparator = "."
        Me.c1gPsct.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1gPsct.ExportExcelHotKey = True
        Me.c1gPsct.ExtendLastCol = True
        Me.c1gPsct.IdCol = ""
        Me.c1gPsct.IsBusy = False
        Me.c1gPsct.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.c1gPsct.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.c1gPsct.Location = New System.Drawing.Point(0, 0)
        Me.c1gPsct.Name = "c1gPsct"
        Me.c1gPsct.NumericEditButtons = ""
        Me.c1gPsct.NumericEditorEnabled = True
        Me.c1gPsct.ScrollAutoHide = True
        Me.c1gPsct.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.c1gPsct.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
        Me.c1gPsct.ScrollBarsLeave = System.Windows.Forms.ScrollBars.None
        Me.c1gPsct.Size = New System.Drawing.Size(1015, 245)
        Me.c1gPsct.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 8
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 23.39043!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 29.76964!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 23.41997!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 23.41997!))
        Me.TableLayoutPanel1.Controls.Add(Me.chkTienNT, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkSubTotal, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTenKho, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.c1ddMaKho, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblMaKho, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkChiTiet, 7, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkLocNhanh, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.c1dDenNgay, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.c1dTuNgay, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDenNgay, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTuNgay, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1015, 56)
        Me.TableLayoutPanel1.TabIndex = 35
        '
        'NhapKhoListForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1015, 543)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.toolStrip)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "NhapKhoListForm"
        Me.TabText = "Danh sách phiếu nhập kho"
        Me.Text = "Danh sách phiếu nhập kho"
        Me.toolStrip.ResumeLayout(False)
        Me.toolStrip.PerformLayout()
        CType(Me.c1ddMaKho, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTenKho, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1dTuNgay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1dDenNgay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.c1gPsth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1gPsct, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region

End Class
