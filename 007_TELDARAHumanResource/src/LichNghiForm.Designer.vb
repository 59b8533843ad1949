Partial Class LichNghiForm
    Inherits TELDARA.CoreLib.FormBase16

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LichNghiForm))
        Me.tsTool = New System.Windows.Forms.ToolStrip()
        Me.btnExit = New System.Windows.Forms.ToolStripButton()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.btnCancel = New System.Windows.Forms.ToolStripButton()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnAdd = New System.Windows.Forms.ToolStripButton()
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.btnApprove = New System.Windows.Forms.ToolStripButton()
        Me.btnRegister = New System.Windows.Forms.ToolStripButton()
        Me.grdLeft = New TELDARA.Controls.GridControl()
        Me.pnlGroundMid = New System.Windows.Forms.GroupBox()
        Me.btnChonMau = New System.Windows.Forms.Button()
        Me.lblMauSac = New System.Windows.Forms.Label()
        Me.cbxTuyChon2 = New System.Windows.Forms.CheckBox()
        Me.cbxChiThiChungTu = New System.Windows.Forms.CheckBox()
        Me.cbxTuyChon1 = New System.Windows.Forms.CheckBox()
        Me.cbxDangKy = New System.Windows.Forms.CheckBox()
        Me.lblLyDoNghi = New System.Windows.Forms.Label()
        Me.txtMaLyDo = New System.Windows.Forms.TextBox()
        Me.nudSoNgay = New C1.Win.C1Input.C1NumericEdit()
        Me.lblDienGiai = New System.Windows.Forms.Label()
        Me.dteNgayct = New C1.Win.C1Input.C1DateEdit()
        Me.lblGhiChu = New System.Windows.Forms.Label()
        Me.lblNgayCT = New System.Windows.Forms.Label()
        Me.txtghichu = New System.Windows.Forms.TextBox()
        Me.lblSoNgay = New System.Windows.Forms.Label()
        Me.txtDienGiai = New System.Windows.Forms.TextBox()
        Me.dlgMauSac = New System.Windows.Forms.ColorDialog()
        Me.cbxTuyChon3 = New System.Windows.Forms.CheckBox()
        Me.tsTool.SuspendLayout()
        CType(Me.grdLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGroundMid.SuspendLayout()
        CType(Me.nudSoNgay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteNgayct, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tsTool
        '
        Me.tsTool.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tsTool.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsTool.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnExit, Me.btnHelp, Me.btnPrint, Me.btnCancel, Me.btnSave, Me.btnDelete, Me.btnAdd, Me.btnRefresh, Me.btnApprove, Me.btnRegister})
        Me.tsTool.Location = New System.Drawing.Point(0, 417)
        Me.tsTool.Name = "tsTool"
        Me.tsTool.ShowItemToolTips = False
        Me.tsTool.Size = New System.Drawing.Size(624, 25)
        Me.tsTool.TabIndex = 2
        Me.tsTool.Text = "tsTool"
        '
        'btnExit
        '
        Me.btnExit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(53, 22)
        Me.btnExit.Text = "&Thoát"
        Me.btnExit.ToolTipText = "Thoát"
        '
        'btnHelp
        '
        Me.btnHelp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(73, 22)
        Me.btnHelp.Text = "G&iúp"
        Me.btnHelp.Visible = False
        '
        'btnPrint
        '
        Me.btnPrint.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(71, 22)
        Me.btnPrint.Text = "&In ấn"
        Me.btnPrint.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 22)
        Me.btnCancel.Text = "&Hủy"
        '
        'btnSave
        '
        Me.btnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(66, 22)
        Me.btnSave.Text = "&Lưu"
        '
        'btnDelete
        '
        Me.btnDelete.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(73, 22)
        Me.btnDelete.Text = "&Xóa"
        '
        'btnAdd
        '
        Me.btnAdd.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(57, 22)
        Me.btnAdd.Text = "&Thêm"
        '
        'btnRefresh
        '
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(86, 22)
        Me.btnRefresh.Text = "&Tải"
        '
        'btnApprove
        '
        Me.btnApprove.Image = CType(resources.GetObject("btnApprove.Image"), System.Drawing.Image)
        Me.btnApprove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnApprove.Name = "btnApprove"
        Me.btnApprove.Size = New System.Drawing.Size(91, 22)
        Me.btnApprove.Text = "&Duyệt LN"
        Me.btnApprove.Visible = False
        '
        'btnRegister
        '
        Me.btnRegister.Image = CType(resources.GetObject("btnRegister.Image"), System.Drawing.Image)
        Me.btnRegister.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.Size = New System.Drawing.Size(88, 22)
        Me.btnRegister.Text = "Đăng ký"
        Me.btnRegister.Visible = False
        '
        'grdLeft
        '
        Me.grdLeft.AutoResize = True
        Me.grdLeft.ColumnInfo = resources.GetString("grdLeft.ColumnInfo")
        Me.grdLeft.CultureType = TELDARA.Controls.GridControl.enmCultureType.Vietnamese
        Me.grdLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdLeft.ExtendLastCol = True
        Me.grdLeft.Location = New System.Drawing.Point(0, 181)
        Me.grdLeft.Name = "grdLeft"
        Me.grdLeft.Rows.DefaultSize = -1
        Me.grdLeft.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdLeft.Size = New System.Drawing.Size(624, 236)
        Me.grdLeft.StyleInfo = resources.GetString("grdLeft.StyleInfo")
        Me.grdLeft.TabIndex = 1
        '
        'pnlGroundMid
        '
        Me.pnlGroundMid.Controls.Add(Me.cbxTuyChon3)
        Me.pnlGroundMid.Controls.Add(Me.btnChonMau)
        Me.pnlGroundMid.Controls.Add(Me.lblMauSac)
        Me.pnlGroundMid.Controls.Add(Me.cbxTuyChon2)
        Me.pnlGroundMid.Controls.Add(Me.cbxChiThiChungTu)
        Me.pnlGroundMid.Controls.Add(Me.cbxTuyChon1)
        Me.pnlGroundMid.Controls.Add(Me.cbxDangKy)
        Me.pnlGroundMid.Controls.Add(Me.lblLyDoNghi)
        Me.pnlGroundMid.Controls.Add(Me.txtMaLyDo)
        Me.pnlGroundMid.Controls.Add(Me.nudSoNgay)
        Me.pnlGroundMid.Controls.Add(Me.lblDienGiai)
        Me.pnlGroundMid.Controls.Add(Me.dteNgayct)
        Me.pnlGroundMid.Controls.Add(Me.lblGhiChu)
        Me.pnlGroundMid.Controls.Add(Me.lblNgayCT)
        Me.pnlGroundMid.Controls.Add(Me.txtghichu)
        Me.pnlGroundMid.Controls.Add(Me.lblSoNgay)
        Me.pnlGroundMid.Controls.Add(Me.txtDienGiai)
        Me.pnlGroundMid.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlGroundMid.Location = New System.Drawing.Point(0, 0)
        Me.pnlGroundMid.Name = "pnlGroundMid"
        Me.pnlGroundMid.Size = New System.Drawing.Size(624, 181)
        Me.pnlGroundMid.TabIndex = 0
        Me.pnlGroundMid.TabStop = False
        '
        'btnChonMau
        '
        Me.btnChonMau.Location = New System.Drawing.Point(414, 115)
        Me.btnChonMau.Name = "btnChonMau"
        Me.btnChonMau.Size = New System.Drawing.Size(24, 21)
        Me.btnChonMau.TabIndex = 15
        Me.btnChonMau.TabStop = False
        Me.btnChonMau.Text = "btnChonMau"
        Me.btnChonMau.UseVisualStyleBackColor = True
        '
        'lblMauSac
        '
        Me.lblMauSac.BackColor = System.Drawing.Color.White
        Me.lblMauSac.Location = New System.Drawing.Point(277, 115)
        Me.lblMauSac.Name = "lblMauSac"
        Me.lblMauSac.Size = New System.Drawing.Size(134, 21)
        Me.lblMauSac.TabIndex = 14
        Me.lblMauSac.Text = "lblMauSac"
        Me.lblMauSac.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cbxTuyChon2
        '
        Me.cbxTuyChon2.AutoSize = True
        Me.cbxTuyChon2.Location = New System.Drawing.Point(535, 85)
        Me.cbxTuyChon2.Name = "cbxTuyChon2"
        Me.cbxTuyChon2.Size = New System.Drawing.Size(75, 19)
        Me.cbxTuyChon2.TabIndex = 9
        Me.cbxTuyChon2.Text = "cbxTuyChon2"
        Me.cbxTuyChon2.UseVisualStyleBackColor = True
        '
        'cbxChiThiChungTu
        '
        Me.cbxChiThiChungTu.AutoSize = True
        Me.cbxChiThiChungTu.Location = New System.Drawing.Point(358, 85)
        Me.cbxChiThiChungTu.Name = "cbxChiThiChungTu"
        Me.cbxChiThiChungTu.Size = New System.Drawing.Size(76, 19)
        Me.cbxChiThiChungTu.TabIndex = 7
        Me.cbxChiThiChungTu.Text = "cbxChiThiChungTu"
        Me.cbxChiThiChungTu.UseVisualStyleBackColor = True
        '
        'cbxTuyChon1
        '
        Me.cbxTuyChon1.AutoSize = True
        Me.cbxTuyChon1.Location = New System.Drawing.Point(444, 85)
        Me.cbxTuyChon1.Name = "cbxTuyChon1"
        Me.cbxTuyChon1.Size = New System.Drawing.Size(81, 19)
        Me.cbxTuyChon1.TabIndex = 8
        Me.cbxTuyChon1.Text = "cbxTuyChon1"
        Me.cbxTuyChon1.UseVisualStyleBackColor = True
        '
        'cbxDangKy
        '
        Me.cbxDangKy.AutoSize = True
        Me.cbxDangKy.Location = New System.Drawing.Point(280, 85)
        Me.cbxDangKy.Name = "cbxDangKy"
        Me.cbxDangKy.Size = New System.Drawing.Size(68, 19)
        Me.cbxDangKy.TabIndex = 6
        Me.cbxDangKy.Text = "cbxDangKy"
        Me.cbxDangKy.UseVisualStyleBackColor = True
        '
        'lblLyDoNghi
        '
        Me.lblLyDoNghi.AutoSize = True
        Me.lblLyDoNghi.Location = New System.Drawing.Point(9, 149)
        Me.lblLyDoNghi.Name = "lblLyDoNghi"
        Me.lblLyDoNghi.Size = New System.Drawing.Size(56, 15)
        Me.lblLyDoNghi.TabIndex = 12
        Me.lblLyDoNghi.Text = "Lý do nghỉ"
        '
        'txtMaLyDo
        '
        Me.txtMaLyDo.Location = New System.Drawing.Point(102, 145)
        Me.txtMaLyDo.Name = "txtMaLyDo"
        Me.txtMaLyDo.Size = New System.Drawing.Size(508, 21)
        Me.txtMaLyDo.TabIndex = 13
        '
        'nudSoNgay
        '
        Me.nudSoNgay.DataType = GetType(Decimal)
        Me.nudSoNgay.FormatType = CType(6, C1.Win.C1Input.FormatTypeEnum)
        Me.nudSoNgay.Location = New System.Drawing.Point(102, 115)
        Me.nudSoNgay.Name = "nudSoNgay"
        Me.nudSoNgay.Size = New System.Drawing.Size(153, 21)
        Me.nudSoNgay.TabIndex = 11
        Me.nudSoNgay.Tag = Nothing
        Me.nudSoNgay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudSoNgay.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudSoNgay.VisibleButtons = CType(2, C1.Win.C1Input.DropDownControlButtonFlags)
        '
        'lblDienGiai
        '
        Me.lblDienGiai.AutoSize = True
        Me.lblDienGiai.Location = New System.Drawing.Point(6, 28)
        Me.lblDienGiai.Name = "lblDienGiai"
        Me.lblDienGiai.Size = New System.Drawing.Size(72, 15)
        Me.lblDienGiai.TabIndex = 0
        Me.lblDienGiai.Text = "Diễn giải"
        '
        'dteNgayct
        '
        Me.dteNgayct.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.dteNgayct.Location = New System.Drawing.Point(102, 85)
        Me.dteNgayct.Name = "dteNgayct"
        Me.dteNgayct.Size = New System.Drawing.Size(153, 21)
        Me.dteNgayct.TabIndex = 5
        Me.dteNgayct.Tag = Nothing
        Me.dteNgayct.Value = New Date(2005, 10, 4, 0, 0, 0, 0)
        Me.dteNgayct.VisibleButtons = CType(2, C1.Win.C1Input.DropDownControlButtonFlags)
        '
        'lblGhiChu
        '
        Me.lblGhiChu.AutoSize = True
        Me.lblGhiChu.Location = New System.Drawing.Point(6, 54)
        Me.lblGhiChu.Name = "lblGhiChu"
        Me.lblGhiChu.Size = New System.Drawing.Size(77, 15)
        Me.lblGhiChu.TabIndex = 2
        Me.lblGhiChu.Text = "lblGhiChu"
        '
        'lblNgayCT
        '
        Me.lblNgayCT.AutoSize = True
        Me.lblNgayCT.Location = New System.Drawing.Point(6, 89)
        Me.lblNgayCT.Name = "lblNgayCT"
        Me.lblNgayCT.Size = New System.Drawing.Size(35, 15)
        Me.lblNgayCT.TabIndex = 4
        Me.lblNgayCT.Text = "Ngày c/t"
        '
        'txtghichu
        '
        Me.txtghichu.Location = New System.Drawing.Point(102, 55)
        Me.txtghichu.Name = "txtghichu"
        Me.txtghichu.Size = New System.Drawing.Size(510, 21)
        Me.txtghichu.TabIndex = 3
        '
        'lblSoNgay
        '
        Me.lblSoNgay.AutoSize = True
        Me.lblSoNgay.Location = New System.Drawing.Point(6, 122)
        Me.lblSoNgay.Name = "lblSoNgay"
        Me.lblSoNgay.Size = New System.Drawing.Size(70, 15)
        Me.lblSoNgay.TabIndex = 10
        Me.lblSoNgay.Text = "lblSoNgay"
        '
        'txtDienGiai
        '
        Me.txtDienGiai.Location = New System.Drawing.Point(102, 25)
        Me.txtDienGiai.Name = "txtDienGiai"
        Me.txtDienGiai.Size = New System.Drawing.Size(510, 21)
        Me.txtDienGiai.TabIndex = 1
        '
        'dlgMauSac
        '
        Me.dlgMauSac.Color = System.Drawing.Color.White
        '
        'cbxTuyChon3
        '
        Me.cbxTuyChon3.AutoSize = True
        Me.cbxTuyChon3.Location = New System.Drawing.Point(535, 117)
        Me.cbxTuyChon3.Name = "cbxTuyChon3"
        Me.cbxTuyChon3.Size = New System.Drawing.Size(71, 19)
        Me.cbxTuyChon3.TabIndex = 16
        Me.cbxTuyChon3.Text = "cbxTuyChon3"
        Me.cbxTuyChon3.UseVisualStyleBackColor = True
        '
        'LichNghiForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(624, 442)
        ' The edit and list pieces name the layout's list, fields, colour picker and Exit button
        ' under their own names; the repeat flags and Edit button are created here.
        Me.flx1 = Me.grdLeft
        Me.txtMA_LICH_NGHI = Me.txtMaLyDo
        Me.txtTEN_LICH_NGHI = Me.txtghichu
        Me.C1dNGAY = Me.dteNgayct
        Me.c1nHS_LUONG = Me.nudSoNgay
        Me.txtDIEN_GIAI = Me.txtDienGiai
        Me.lblColor = Me.lblMauSac
        Me.btnColor = Me.btnChonMau
        Me.ColorDialog1 = Me.dlgMauSac
        Me.btnClose = Me.btnExit
        Me.rdLAP_NGAY = New System.Windows.Forms.CheckBox()
        Me.rdLAP_THU = New System.Windows.Forms.CheckBox()
        Me.rdLAP_THANG = New System.Windows.Forms.CheckBox()
        Me.rdLAP_NAM = New System.Windows.Forms.CheckBox()
        Me.chkAP_DUNG = New System.Windows.Forms.CheckBox()
        Me.btnEdit = New System.Windows.Forms.ToolStripButton()
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Text = "&Sửa"
        Me.tsTool.Items.Add(Me.btnEdit)
        Me.Controls.Add(Me.grdLeft)
        Me.Controls.Add(Me.pnlGroundMid)
        Me.Controls.Add(Me.tsTool)
        Me.KeyPreview = True
        Me.Name = "LichNghiForm"
        Me.Text = "Lịch nghỉ"
        Me.tsTool.ResumeLayout(False)
        Me.tsTool.PerformLayout()
        CType(Me.grdLeft, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGroundMid.ResumeLayout(False)
        Me.pnlGroundMid.PerformLayout()
        CType(Me.nudSoNgay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteNgayct, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tsTool As System.Windows.Forms.ToolStrip
    Friend WithEvents btnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnApprove As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRegister As System.Windows.Forms.ToolStripButton
    Friend WithEvents grdLeft As TELDARA.Controls.GridControl
    Friend WithEvents pnlGroundMid As System.Windows.Forms.GroupBox
    Friend WithEvents btnChonMau As System.Windows.Forms.Button
    Friend WithEvents lblMauSac As System.Windows.Forms.Label
    Friend WithEvents cbxTuyChon2 As System.Windows.Forms.CheckBox
    Friend WithEvents cbxChiThiChungTu As System.Windows.Forms.CheckBox
    Friend WithEvents cbxTuyChon1 As System.Windows.Forms.CheckBox
    Friend WithEvents cbxDangKy As System.Windows.Forms.CheckBox
    Friend WithEvents lblLyDoNghi As System.Windows.Forms.Label
    Friend WithEvents txtMaLyDo As System.Windows.Forms.TextBox
    Friend WithEvents nudSoNgay As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents lblDienGiai As System.Windows.Forms.Label
    Friend WithEvents dteNgayct As C1.Win.C1Input.C1DateEdit
    Friend WithEvents lblGhiChu As System.Windows.Forms.Label
    Friend WithEvents lblNgayCT As System.Windows.Forms.Label
    Friend WithEvents txtghichu As System.Windows.Forms.TextBox
    Friend WithEvents lblSoNgay As System.Windows.Forms.Label
    Friend WithEvents txtDienGiai As System.Windows.Forms.TextBox
    Friend WithEvents dlgMauSac As System.Windows.Forms.ColorDialog
    Friend WithEvents cbxTuyChon3 As System.Windows.Forms.CheckBox
End Class
