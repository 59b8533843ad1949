Partial Public Class QuaTrinhThaiSanForm
    Inherits TELDARA.CoreLib.FormBase16

    '''<summary>
    '''Required method for Designer support - do not modify
    '''the contents of this method with the code editor.
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QuaTrinhThaiSanForm))
        Me.Panel = New TELDARA.Controls.GridControl()
        Me.tlbLoaiThaiSan = New System.Windows.Forms.Label()
        Me.tlbMain = New System.Windows.Forms.Label()
        Me.TreeDataEntry = New TELDARA.Controls.TreeViewControl()
        Me.tlbThaiSan = New System.Windows.Forms.Label()
        Me.cboThaiSan = New TELDARA.Controls.BitsComboBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlbBenhDiKemPhuSan = New System.Windows.Forms.Label()
        Me.tlbUongThuoc = New System.Windows.Forms.Label()
        Me.tlbChanDoanThai = New System.Windows.Forms.Label()
        Me.tlbNgay = New System.Windows.Forms.Label()
        Me.tlbThang = New System.Windows.Forms.Label()
        Me.tlbYear = New System.Windows.Forms.Label()
        Me.tlbNam = New System.Windows.Forms.Label()
        Me.tlbKetQuaKhamThai = New System.Windows.Forms.Label()
        Me.tlbTiemChung = New System.Windows.Forms.Label()
        Me.tlb_ParentID = New System.Windows.Forms.Label()
        Me.C1DateEdit1 = New C1.Win.C1Input.C1DateEdit()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GridControl1 = New TELDARA.Controls.GridControl()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tbtThem = New System.Windows.Forms.ToolStripButton()
        Me.tbtSua = New System.Windows.Forms.ToolStripButton()
        Me.tbtXoa = New System.Windows.Forms.ToolStripButton()
        Me.tbtInPhieu = New System.Windows.Forms.ToolStripButton()
        Me.tbtLietKe = New System.Windows.Forms.ToolStripButton()
        Me.tbtTimKiem = New System.Windows.Forms.ToolStripButton()
        Me.tbtNhapDuLieu = New System.Windows.Forms.ToolStripButton()
        Me.tbtTruot = New System.Windows.Forms.ToolStripButton()
        Me.tbtDong = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.tlsLabel = New System.Windows.Forms.ToolStripLabel()
        CType(Me.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.C1DateEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel
        '
        Me.Panel.AllowEditing = False
        Me.Panel.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.Panel.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.Panel.ColumnInfo = resources.GetString("Panel.ColumnInfo")
        Me.Panel.Location = New System.Drawing.Point(228, 45)
        Me.Panel.Name = "Panel"
        Me.Panel.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.Panel.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Panel.ShowErrorToolTip = True
        Me.Panel.Size = New System.Drawing.Size(552, 207)
        Me.Panel.StyleInfo = resources.GetString("Panel.StyleInfo")
        Me.Panel.TabIndex = 2
        '
        'tlbLoaiThaiSan
        '
        Me.tlbLoaiThaiSan.AutoSize = True
        Me.tlbLoaiThaiSan.BackColor = System.Drawing.Color.Transparent
        Me.tlbLoaiThaiSan.Location = New System.Drawing.Point(228, 270)
        Me.tlbLoaiThaiSan.Name = "tlbLoaiThaiSan"
        Me.tlbLoaiThaiSan.Size = New System.Drawing.Size(187, 15)
        Me.tlbLoaiThaiSan.TabIndex = 216
        Me.tlbLoaiThaiSan.Text = "Loại Thai Sản:"
        '
        'tlbMain
        '
        Me.tlbMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.tlbMain.Location = New System.Drawing.Point(0, 0)
        Me.tlbMain.Name = "tlbMain"
        Me.tlbMain.Size = New System.Drawing.Size(787, 49)
        Me.tlbMain.TabIndex = 218
        Me.tlbMain.Text = "QUÁ TRÌNH THAI SẢN"
        Me.tlbMain.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TreeDataEntry
        '
        Me.TreeDataEntry.Location = New System.Drawing.Point(4, 73)
        Me.TreeDataEntry.Name = "TreeDataEntry"
        Me.TreeDataEntry.Size = New System.Drawing.Size(216, 435)
        Me.TreeDataEntry.TabIndex = 1
        '
        'tlbThaiSan
        '
        Me.tlbThaiSan.BackColor = System.Drawing.Color.Transparent
        Me.tlbThaiSan.Location = New System.Drawing.Point(421, 269)
        Me.tlbThaiSan.Name = "tlbThaiSan"
        Me.tlbThaiSan.Size = New System.Drawing.Size(248, 20)
        Me.tlbThaiSan.TabIndex = 222
        Me.tlbThaiSan.Text = "Thai Sản:"
        '
        'cboThaiSan
        '
        Me.cboThaiSan.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboThaiSan.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboThaiSan.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.None
        Me.cboThaiSan.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cboThaiSan.DisplayMember = Nothing
        Me.cboThaiSan.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboThaiSan.Location = New System.Drawing.Point(4, 45)
        Me.cboThaiSan.MaxDropDownItems = 30
        Me.cboThaiSan.Name = "cboThaiSan"
        Me.cboThaiSan.Size = New System.Drawing.Size(218, 22)
        Me.cboThaiSan.TabIndex = 228
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(224, 26)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(223, 22)
        '
        'tlbBenhDiKemPhuSan
        '
        Me.tlbBenhDiKemPhuSan.AutoSize = True
        Me.tlbBenhDiKemPhuSan.BackColor = System.Drawing.Color.Transparent
        Me.tlbBenhDiKemPhuSan.Location = New System.Drawing.Point(226, 294)
        Me.tlbBenhDiKemPhuSan.Name = "tlbBenhDiKemPhuSan"
        Me.tlbBenhDiKemPhuSan.Size = New System.Drawing.Size(135, 15)
        Me.tlbBenhDiKemPhuSan.TabIndex = 252
        Me.tlbBenhDiKemPhuSan.Text = "Bệnh đi kèm phụ sản:"
        '
        'tlbUongThuoc
        '
        Me.tlbUongThuoc.AutoSize = True
        Me.tlbUongThuoc.BackColor = System.Drawing.Color.Transparent
        Me.tlbUongThuoc.Location = New System.Drawing.Point(228, 315)
        Me.tlbUongThuoc.Name = "tlbUongThuoc"
        Me.tlbUongThuoc.Size = New System.Drawing.Size(114, 15)
        Me.tlbUongThuoc.TabIndex = 253
        Me.tlbUongThuoc.Text = "Uống thuốc đặc trị:"
        '
        'tlbChanDoanThai
        '
        Me.tlbChanDoanThai.BackColor = System.Drawing.Color.Transparent
        Me.tlbChanDoanThai.Location = New System.Drawing.Point(369, 293)
        Me.tlbChanDoanThai.Name = "tlbChanDoanThai"
        Me.tlbChanDoanThai.Size = New System.Drawing.Size(147, 20)
        Me.tlbChanDoanThai.TabIndex = 254
        Me.tlbChanDoanThai.Text = "Chẩn đoán thai:"
        '
        'tlbNgay
        '
        Me.tlbNgay.BackColor = System.Drawing.Color.Transparent
        Me.tlbNgay.Location = New System.Drawing.Point(364, 315)
        Me.tlbNgay.Name = "tlbNgay"
        Me.tlbNgay.Size = New System.Drawing.Size(16, 20)
        Me.tlbNgay.TabIndex = 255
        '
        'tlbThang
        '
        Me.tlbThang.AutoSize = True
        Me.tlbThang.BackColor = System.Drawing.Color.Transparent
        Me.tlbThang.Location = New System.Drawing.Point(383, 315)
        Me.tlbThang.Name = "tlbThang"
        Me.tlbThang.Size = New System.Drawing.Size(32, 15)
        Me.tlbThang.TabIndex = 256
        Me.tlbThang.Text = "Thang:"
        '
        'tlbYear
        '
        Me.tlbYear.BackColor = System.Drawing.Color.Transparent
        Me.tlbYear.Location = New System.Drawing.Point(421, 314)
        Me.tlbYear.Name = "tlbYear"
        Me.tlbYear.Size = New System.Drawing.Size(21, 20)
        Me.tlbYear.TabIndex = 257
        '
        'tlbNam
        '
        Me.tlbNam.AutoSize = True
        Me.tlbNam.BackColor = System.Drawing.Color.Transparent
        Me.tlbNam.Location = New System.Drawing.Point(448, 314)
        Me.tlbNam.Name = "tlbNam"
        Me.tlbNam.Size = New System.Drawing.Size(39, 15)
        Me.tlbNam.TabIndex = 258
        Me.tlbNam.Text = "Nam:"
        '
        'tlbKetQuaKhamThai
        '
        Me.tlbKetQuaKhamThai.AutoSize = True
        Me.tlbKetQuaKhamThai.BackColor = System.Drawing.Color.Transparent
        Me.tlbKetQuaKhamThai.Location = New System.Drawing.Point(522, 294)
        Me.tlbKetQuaKhamThai.Name = "tlbKetQuaKhamThai"
        Me.tlbKetQuaKhamThai.Size = New System.Drawing.Size(133, 15)
        Me.tlbKetQuaKhamThai.TabIndex = 259
        Me.tlbKetQuaKhamThai.Text = "Đi khám:"
        '
        'tlbTiemChung
        '
        Me.tlbTiemChung.AutoSize = True
        Me.tlbTiemChung.BackColor = System.Drawing.Color.Transparent
        Me.tlbTiemChung.Location = New System.Drawing.Point(522, 315)
        Me.tlbTiemChung.Name = "tlbTiemChung"
        Me.tlbTiemChung.Size = New System.Drawing.Size(124, 15)
        Me.tlbTiemChung.TabIndex = 260
        Me.tlbTiemChung.Text = "Uống tiêm chủng phòng bệnh:"
        '
        'tlb_ParentID
        '
        Me.tlb_ParentID.BackColor = System.Drawing.Color.Transparent
        Me.tlb_ParentID.Location = New System.Drawing.Point(658, 293)
        Me.tlb_ParentID.Name = "tlb_ParentID"
        Me.tlb_ParentID.Size = New System.Drawing.Size(47, 20)
        Me.tlb_ParentID.TabIndex = 261
        Me.tlb_ParentID.Text = "Level 2:"
        '
        'C1DateEdit1
        '
        Me.C1DateEdit1.Location = New System.Drawing.Point(654, 312)
        Me.C1DateEdit1.Name = "C1DateEdit1"
        Me.C1DateEdit1.Size = New System.Drawing.Size(121, 21)
        Me.C1DateEdit1.TabIndex = 262
        Me.C1DateEdit1.Tag = Nothing
        Me.C1DateEdit1.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.ImageIndex = 8
        Me.Button1.Location = New System.Drawing.Point(700, 258)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 25)
        Me.Button1.TabIndex = 263
        Me.Button1.UseVisualStyleBackColor = False
        '
        'GridControl1
        '
        Me.GridControl1.AllowEditing = False
        Me.GridControl1.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.GridControl1.ColumnInfo = resources.GetString("GridControl1.ColumnInfo")
        Me.GridControl1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GridControl1.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.GridControl1.Location = New System.Drawing.Point(228, 339)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.GridControl1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
        Me.GridControl1.Size = New System.Drawing.Size(552, 167)
        Me.GridControl1.StyleInfo = resources.GetString("GridControl1.StyleInfo")
        Me.GridControl1.TabIndex = 264
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbtThem, Me.tbtSua, Me.tbtXoa, Me.tbtInPhieu, Me.tbtLietKe, Me.tbtTimKiem, Me.tbtNhapDuLieu, Me.tbtTruot, Me.tbtDong, Me.ToolStripButton1, Me.tlsLabel})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 518)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.ShowItemToolTips = False
        Me.ToolStrip1.Size = New System.Drawing.Size(787, 25)
        Me.ToolStrip1.TabIndex = 269
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tbtThem
        '
        Me.tbtThem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbtThem.Image = CType(resources.GetObject("tbtThem.Image"), System.Drawing.Image)
        Me.tbtThem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtThem.Name = "tbtThem"
        Me.tbtThem.Size = New System.Drawing.Size(53, 22)
        Me.tbtThem.Text = "Thêm"
        '
        'tbtSua
        '
        Me.tbtSua.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbtSua.Image = CType(resources.GetObject("tbtSua.Image"), System.Drawing.Image)
        Me.tbtSua.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtSua.Name = "tbtSua"
        Me.tbtSua.Size = New System.Drawing.Size(73, 22)
        Me.tbtSua.Text = "Sửa"
        Me.tbtSua.Visible = False
        '
        'tbtXoa
        '
        Me.tbtXoa.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbtXoa.Image = CType(resources.GetObject("tbtXoa.Image"), System.Drawing.Image)
        Me.tbtXoa.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtXoa.Name = "tbtXoa"
        Me.tbtXoa.Size = New System.Drawing.Size(71, 22)
        Me.tbtXoa.Text = "Xoá"
        Me.tbtXoa.Visible = False
        '
        'tbtInPhieu
        '
        Me.tbtInPhieu.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbtInPhieu.Image = CType(resources.GetObject("tbtInPhieu.Image"), System.Drawing.Image)
        Me.tbtInPhieu.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtInPhieu.Name = "tbtInPhieu"
        Me.tbtInPhieu.Size = New System.Drawing.Size(90, 22)
        Me.tbtInPhieu.Text = "In phiếu"
        '
        'tbtLietKe
        '
        Me.tbtLietKe.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbtLietKe.Image = CType(resources.GetObject("tbtLietKe.Image"), System.Drawing.Image)
        Me.tbtLietKe.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtLietKe.Name = "tbtLietKe"
        Me.tbtLietKe.Size = New System.Drawing.Size(66, 22)
        Me.tbtLietKe.Text = "Liệt kê"
        '
        'tbtTimKiem
        '
        Me.tbtTimKiem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbtTimKiem.Image = CType(resources.GetObject("tbtTimKiem.Image"), System.Drawing.Image)
        Me.tbtTimKiem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtTimKiem.Name = "tbtTimKiem"
        Me.tbtTimKiem.Size = New System.Drawing.Size(73, 22)
        Me.tbtTimKiem.Text = "Tìm kiếm"
        Me.tbtTimKiem.Visible = False
        '
        'tbtNhapDuLieu
        '
        Me.tbtNhapDuLieu.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbtNhapDuLieu.Image = CType(resources.GetObject("tbtNhapDuLieu.Image"), System.Drawing.Image)
        Me.tbtNhapDuLieu.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtNhapDuLieu.Name = "tbtNhapDuLieu"
        Me.tbtNhapDuLieu.Size = New System.Drawing.Size(57, 22)
        Me.tbtNhapDuLieu.Text = "Nhập dữ liệu"
        '
        'tbtTruot
        '
        Me.tbtTruot.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtTruot.Image = Global.TELDARA.HumanResource.My.Resources.Resources._011_16
        Me.tbtTruot.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtTruot.Name = "tbtTruot"
        Me.tbtTruot.Size = New System.Drawing.Size(23, 22)
        Me.tbtTruot.Text = "Trở về"
        '
        'tbtDong
        '
        Me.tbtDong.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtDong.Image = CType(resources.GetObject("tbtDong.Image"), System.Drawing.Image)
        Me.tbtDong.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtDong.Name = "tbtDong"
        Me.tbtDong.Size = New System.Drawing.Size(23, 22)
        Me.tbtDong.Text = "Đọng"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        '
        'tlsLabel
        '
        Me.tlsLabel.Name = "tlsLabel"
        Me.tlsLabel.Size = New System.Drawing.Size(13, 22)
        '
        'QuaTrinhThaiSanForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(787, 543)
        ' The code names the layout's unit combo, staff and history lists, name label, start date
        ' and toolbar buttons under its own names; the count, insurance-number and coefficient
        ' labels and the Save button are created here.
        Me.obbDonVi = Me.cboThaiSan
        Me.c1gDanhSach = Me.Panel
        Me.grdLuoi = Me.GridControl1
        Me.lblNV = Me.tlbThaiSan
        Me.c1dVaoCty = Me.C1DateEdit1
        Me.btnAdd = Me.tbtThem
        Me.btnPrint = Me.tbtInPhieu
        Me.btnCancel = Me.tbtTruot
        Me.btnClose = Me.tbtDong
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Text = "Lưu"
        Me.ToolStrip1.Items.Insert(3, Me.btnSave)
        Me.lblCount = New System.Windows.Forms.Label()
        Me.lblCount.Location = New System.Drawing.Point(228, 252)
        Me.lblCount.Size = New System.Drawing.Size(187, 15)
        Me.lblSoBHXH = New System.Windows.Forms.Label()
        Me.lblSoBHXH.Location = New System.Drawing.Point(421, 252)
        Me.lblSoBHXH.Size = New System.Drawing.Size(135, 15)
        Me.lblHeSoLuong = New System.Windows.Forms.Label()
        Me.lblHeSoLuong.Location = New System.Drawing.Point(560, 252)
        Me.lblHeSoLuong.Size = New System.Drawing.Size(135, 15)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.lblSoBHXH)
        Me.Controls.Add(Me.lblHeSoLuong)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.C1DateEdit1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.tlb_ParentID)
        Me.Controls.Add(Me.tlbTiemChung)
        Me.Controls.Add(Me.tlbKetQuaKhamThai)
        Me.Controls.Add(Me.tlbNam)
        Me.Controls.Add(Me.tlbYear)
        Me.Controls.Add(Me.tlbThang)
        Me.Controls.Add(Me.tlbNgay)
        Me.Controls.Add(Me.tlbChanDoanThai)
        Me.Controls.Add(Me.tlbUongThuoc)
        Me.Controls.Add(Me.tlbBenhDiKemPhuSan)
        Me.Controls.Add(Me.cboThaiSan)
        Me.Controls.Add(Me.tlbThaiSan)
        Me.Controls.Add(Me.Panel)
        Me.Controls.Add(Me.tlbLoaiThaiSan)
        Me.Controls.Add(Me.tlbMain)
        Me.Controls.Add(Me.TreeDataEntry)
        Me.KeyPreview = True
        Me.Name = "QuaTrinhThaiSanForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.C1DateEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
