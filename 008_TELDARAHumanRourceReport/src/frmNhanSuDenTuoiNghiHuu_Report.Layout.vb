Imports TELDARA.CoreLib

Partial Public Class frmNhanSuDenTuoiNghiHuu_Report
    Inherits FormBase16

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNhanSuDenTuoiNghiHuu_Report))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.btnOK = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.txtThoiGianHd = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtTenLoaiHd = New System.Windows.Forms.TextBox()
        Me.c1ddLoaiHopDong = New C1.Win.C1Input.C1DropDownControl()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.rdBaoHiem = New System.Windows.Forms.RadioButton()
        Me.rdNghiHuu = New System.Windows.Forms.RadioButton()
        Me.c1dTuNgayBh = New C1.Win.C1Input.C1DateEdit()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.c1dNgayNghiHuu = New C1.Win.C1Input.C1DateEdit()
        Me.txtTenBcNh = New System.Windows.Forms.TextBox()
        Me.c1ddBoPhanNh = New C1.Win.C1Input.C1DropDownControl()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtTenDtNh = New System.Windows.Forms.TextBox()
        Me.txtTenBpNh = New System.Windows.Forms.TextBox()
        Me.c1ddDoiTuongNh = New C1.Win.C1Input.C1DropDownControl()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.c1dDenNgay = New C1.Win.C1Input.C1DateEdit()
        Me.txtTenBc = New System.Windows.Forms.TextBox()
        Me.c1ddBoPhan = New C1.Win.C1Input.C1DropDownControl()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtTenDt = New System.Windows.Forms.TextBox()
        Me.txtTenBp = New System.Windows.Forms.TextBox()
        Me.c1ddDoiTuong = New C1.Win.C1Input.C1DropDownControl()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.rdVietnamese = New System.Windows.Forms.RadioButton()
        Me.rdEnglish = New System.Windows.Forms.RadioButton()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.c1ddLoaiHopDong, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1dTuNgayBh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1dNgayNghiHuu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1ddBoPhanNh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1ddDoiTuongNh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.c1dDenNgay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1ddBoPhan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1ddDoiTuong, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnClose, Me.btnOK, Me.btnPrint, Me.btnHelp})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 137)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.ShowItemToolTips = False
        Me.ToolStrip1.Size = New System.Drawing.Size(515, 25)
        Me.ToolStrip1.TabIndex = 24
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnClose
        '
        Me.btnClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(53, 22)
        Me.btnClose.Text = "Đóng"
        Me.btnClose.ToolTipText = "Đóng"
        '
        'btnOK
        '
        Me.btnOK.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(78, 22)
        Me.btnOK.Text = "Đồng ý"
        '
        'btnPrint
        '
        Me.btnPrint.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(57, 22)
        Me.btnPrint.Text = "In"
        Me.btnPrint.Visible = False
        '
        'btnHelp
        '
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(86, 22)
        Me.btnHelp.Text = "Help"
        '
        'txtThoiGianHd
        '
        Me.txtThoiGianHd.BackColor = System.Drawing.Color.White
        Me.txtThoiGianHd.ForeColor = System.Drawing.Color.DimGray
        Me.txtThoiGianHd.Location = New System.Drawing.Point(437, 52)
        Me.txtThoiGianHd.Name = "txtThoiGianHd"
        Me.txtThoiGianHd.ReadOnly = True
        Me.txtThoiGianHd.Size = New System.Drawing.Size(65, 21)
        Me.txtThoiGianHd.TabIndex = 40
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(380, 56)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(61, 19)
        Me.Label18.TabIndex = 39
        Me.Label18.Text = "Thời hạn"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTenLoaiHd
        '
        Me.txtTenLoaiHd.BackColor = System.Drawing.Color.White
        Me.txtTenLoaiHd.ForeColor = System.Drawing.Color.DimGray
        Me.txtTenLoaiHd.Location = New System.Drawing.Point(223, 55)
        Me.txtTenLoaiHd.Name = "txtTenLoaiHd"
        Me.txtTenLoaiHd.ReadOnly = True
        Me.txtTenLoaiHd.Size = New System.Drawing.Size(151, 21)
        Me.txtTenLoaiHd.TabIndex = 38
        '
        'c1ddLoaiHopDong
        '
        Me.c1ddLoaiHopDong.BackColor = System.Drawing.Color.White
        Me.c1ddLoaiHopDong.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.c1ddLoaiHopDong.Location = New System.Drawing.Point(109, 54)
        Me.c1ddLoaiHopDong.MaxLength = 49
        Me.c1ddLoaiHopDong.Name = "c1ddLoaiHopDong"
        Me.c1ddLoaiHopDong.Size = New System.Drawing.Size(107, 20)
        Me.c1ddLoaiHopDong.TabIndex = 37
        Me.c1ddLoaiHopDong.Tag = Nothing
        Me.c1ddLoaiHopDong.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.Modal
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 55)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(95, 18)
        Me.Label17.TabIndex = 36
        Me.Label17.Text = "Loại hợp đồng"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rdBaoHiem
        '
        Me.rdBaoHiem.AutoSize = True
        Me.rdBaoHiem.ForeColor = System.Drawing.Color.Black
        Me.rdBaoHiem.Location = New System.Drawing.Point(266, 4)
        Me.rdBaoHiem.Name = "rdBaoHiem"
        Me.rdBaoHiem.Size = New System.Drawing.Size(206, 17)
        Me.rdBaoHiem.TabIndex = 35
        Me.rdBaoHiem.TabStop = True
        Me.rdBaoHiem.Text = "Theo nhân viên đến tuổi tái ký hợp đồng"
        Me.rdBaoHiem.UseVisualStyleBackColor = True
        '
        'rdNghiHuu
        '
        Me.rdNghiHuu.AutoSize = True
        Me.rdNghiHuu.ForeColor = System.Drawing.Color.Black
        Me.rdNghiHuu.Location = New System.Drawing.Point(10, 5)
        Me.rdNghiHuu.Name = "rdNghiHuu"
        Me.rdNghiHuu.Size = New System.Drawing.Size(160, 17)
        Me.rdNghiHuu.TabIndex = 34
        Me.rdNghiHuu.TabStop = True
        Me.rdNghiHuu.Text = "Theo nhân viên đến tuổi nghỉ hưu"
        Me.rdNghiHuu.UseVisualStyleBackColor = True
        '
        'c1dTuNgayBh
        '
        Me.c1dTuNgayBh.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.c1dTuNgayBh.Location = New System.Drawing.Point(110, 31)
        Me.c1dTuNgayBh.Name = "c1dTuNgayBh"
        Me.c1dTuNgayBh.Size = New System.Drawing.Size(107, 20)
        Me.c1dTuNgayBh.TabIndex = 33
        Me.c1dTuNgayBh.Tag = Nothing
        Me.c1dTuNgayBh.Value = New Date(2005, 10, 4, 0, 0, 0, 0)
        Me.c1dTuNgayBh.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(9, 33)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(95, 18)
        Me.Label16.TabIndex = 32
        Me.Label16.Text = "Từ ngày"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'c1dNgayNghiHuu
        '
        Me.c1dNgayNghiHuu.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.c1dNgayNghiHuu.Location = New System.Drawing.Point(293, 31)
        Me.c1dNgayNghiHuu.Name = "c1dNgayNghiHuu"
        Me.c1dNgayNghiHuu.Size = New System.Drawing.Size(107, 20)
        Me.c1dNgayNghiHuu.TabIndex = 31
        Me.c1dNgayNghiHuu.Tag = Nothing
        Me.c1dNgayNghiHuu.Value = New Date(2005, 10, 4, 0, 0, 0, 0)
        Me.c1dNgayNghiHuu.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        '
        'txtTenBcNh
        '
        Me.txtTenBcNh.Location = New System.Drawing.Point(108, 125)
        Me.txtTenBcNh.Name = "txtTenBcNh"
        Me.txtTenBcNh.Size = New System.Drawing.Size(392, 20)
        Me.txtTenBcNh.TabIndex = 30
        Me.txtTenBcNh.Text = "DANH SÁCH NHÂN SỰ ĐẾN TUỔI NGHỈ HƯU"
        '
        'c1ddBoPhanNh
        '
        Me.c1ddBoPhanNh.BackColor = System.Drawing.Color.White
        Me.c1ddBoPhanNh.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.c1ddBoPhanNh.Location = New System.Drawing.Point(110, 77)
        Me.c1ddBoPhanNh.MaxLength = 49
        Me.c1ddBoPhanNh.Name = "c1ddBoPhanNh"
        Me.c1ddBoPhanNh.Size = New System.Drawing.Size(107, 20)
        Me.c1ddBoPhanNh.TabIndex = 24
        Me.c1ddBoPhanNh.Tag = Nothing
        Me.c1ddBoPhanNh.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.Modal
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(226, 36)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(69, 17)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "Đến ngày"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(7, 129)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(95, 17)
        Me.Label13.TabIndex = 29
        Me.Label13.Text = "Tên báo cáo"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(9, 79)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(95, 19)
        Me.Label14.TabIndex = 23
        Me.Label14.Text = "Khối"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTenDtNh
        '
        Me.txtTenDtNh.BackColor = System.Drawing.Color.White
        Me.txtTenDtNh.ForeColor = System.Drawing.Color.DimGray
        Me.txtTenDtNh.Location = New System.Drawing.Point(222, 102)
        Me.txtTenDtNh.Name = "txtTenDtNh"
        Me.txtTenDtNh.ReadOnly = True
        Me.txtTenDtNh.Size = New System.Drawing.Size(280, 21)
        Me.txtTenDtNh.TabIndex = 28
        '
        'txtTenBpNh
        '
        Me.txtTenBpNh.BackColor = System.Drawing.Color.White
        Me.txtTenBpNh.ForeColor = System.Drawing.Color.DimGray
        Me.txtTenBpNh.Location = New System.Drawing.Point(222, 78)
        Me.txtTenBpNh.Name = "txtTenBpNh"
        Me.txtTenBpNh.ReadOnly = True
        Me.txtTenBpNh.Size = New System.Drawing.Size(280, 21)
        Me.txtTenBpNh.TabIndex = 25
        '
        'c1ddDoiTuongNh
        '
        Me.c1ddDoiTuongNh.BackColor = System.Drawing.Color.White
        Me.c1ddDoiTuongNh.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.c1ddDoiTuongNh.Location = New System.Drawing.Point(110, 101)
        Me.c1ddDoiTuongNh.MaxLength = 49
        Me.c1ddDoiTuongNh.Name = "c1ddDoiTuongNh"
        Me.c1ddDoiTuongNh.Size = New System.Drawing.Size(107, 20)
        Me.c1ddDoiTuongNh.TabIndex = 27
        Me.c1ddDoiTuongNh.Tag = Nothing
        Me.c1ddDoiTuongNh.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.Modal
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(9, 103)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(95, 19)
        Me.Label15.TabIndex = 26
        Me.Label15.Text = "Đối tượng"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdVietnamese)
        Me.GroupBox1.Controls.Add(Me.rdEnglish)
        Me.GroupBox1.Controls.Add(Me.c1dDenNgay)
        Me.GroupBox1.Controls.Add(Me.txtTenBc)
        Me.GroupBox1.Controls.Add(Me.c1ddBoPhan)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtTenDt)
        Me.GroupBox1.Controls.Add(Me.txtTenBp)
        Me.GroupBox1.Controls.Add(Me.c1ddDoiTuong)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(515, 128)
        Me.GroupBox1.TabIndex = 25
        Me.GroupBox1.TabStop = False
        '
        'c1dDenNgay
        '
        Me.c1dDenNgay.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.c1dDenNgay.Location = New System.Drawing.Point(112, 21)
        Me.c1dDenNgay.Name = "c1dDenNgay"
        Me.c1dDenNgay.Size = New System.Drawing.Size(107, 21)
        Me.c1dDenNgay.TabIndex = 50
        Me.c1dDenNgay.Tag = Nothing
        Me.c1dDenNgay.Value = New Date(2005, 10, 4, 0, 0, 0, 0)
        Me.c1dDenNgay.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        '
        'txtTenBc
        '
        Me.txtTenBc.Location = New System.Drawing.Point(111, 102)
        Me.txtTenBc.Name = "txtTenBc"
        Me.txtTenBc.Size = New System.Drawing.Size(392, 21)
        Me.txtTenBc.TabIndex = 49
        Me.txtTenBc.Text = "DANH SÁCH NHÂN SỰ ĐẾN TUỔI NGHỈ HƯU"
        '
        'c1ddBoPhan
        '
        Me.c1ddBoPhan.BackColor = System.Drawing.Color.White
        Me.c1ddBoPhan.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.c1ddBoPhan.Location = New System.Drawing.Point(113, 48)
        Me.c1ddBoPhan.MaxLength = 49
        Me.c1ddBoPhan.Name = "c1ddBoPhan"
        Me.c1ddBoPhan.Size = New System.Drawing.Size(107, 21)
        Me.c1ddBoPhan.TabIndex = 43
        Me.c1ddBoPhan.Tag = Nothing
        Me.c1ddBoPhan.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.Modal
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(13, 26)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 17)
        Me.Label4.TabIndex = 41
        Me.Label4.Text = "Đến ngày"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(10, 106)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 17)
        Me.Label5.TabIndex = 48
        Me.Label5.Text = "Tên báo cáo"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 50)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(95, 19)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "Khối"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTenDt
        '
        Me.txtTenDt.BackColor = System.Drawing.Color.White
        Me.txtTenDt.ForeColor = System.Drawing.Color.DimGray
        Me.txtTenDt.Location = New System.Drawing.Point(225, 76)
        Me.txtTenDt.Name = "txtTenDt"
        Me.txtTenDt.ReadOnly = True
        Me.txtTenDt.Size = New System.Drawing.Size(280, 21)
        Me.txtTenDt.TabIndex = 47
        '
        'txtTenBp
        '
        Me.txtTenBp.BackColor = System.Drawing.Color.White
        Me.txtTenBp.ForeColor = System.Drawing.Color.DimGray
        Me.txtTenBp.Location = New System.Drawing.Point(225, 49)
        Me.txtTenBp.Name = "txtTenBp"
        Me.txtTenBp.ReadOnly = True
        Me.txtTenBp.Size = New System.Drawing.Size(280, 21)
        Me.txtTenBp.TabIndex = 44
        '
        'c1ddDoiTuong
        '
        Me.c1ddDoiTuong.BackColor = System.Drawing.Color.White
        Me.c1ddDoiTuong.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.c1ddDoiTuong.Location = New System.Drawing.Point(113, 75)
        Me.c1ddDoiTuong.MaxLength = 49
        Me.c1ddDoiTuong.Name = "c1ddDoiTuong"
        Me.c1ddDoiTuong.Size = New System.Drawing.Size(107, 21)
        Me.c1ddDoiTuong.TabIndex = 46
        Me.c1ddDoiTuong.Tag = Nothing
        Me.c1ddDoiTuong.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.Modal
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(12, 77)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(95, 19)
        Me.Label7.TabIndex = 45
        Me.Label7.Text = "Đối tượng"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rdVietnamese
        '
        Me.rdVietnamese.AutoSize = True
        Me.rdVietnamese.Location = New System.Drawing.Point(324, 20)
        Me.rdVietnamese.Name = "rdVietnamese"
        Me.rdVietnamese.Size = New System.Drawing.Size(79, 19)
        Me.rdVietnamese.TabIndex = 52
        Me.rdVietnamese.TabStop = True
        Me.rdVietnamese.Text = "Tiếng Việt"
        Me.rdVietnamese.UseVisualStyleBackColor = True
        '
        'rdEnglish
        '
        Me.rdEnglish.AutoSize = True
        Me.rdEnglish.Location = New System.Drawing.Point(436, 20)
        Me.rdEnglish.Name = "rdEnglish"
        Me.rdEnglish.Size = New System.Drawing.Size(67, 19)
        Me.rdEnglish.TabIndex = 51
        Me.rdEnglish.TabStop = True
        Me.rdEnglish.Text = "Tiếng Anh"
        Me.rdEnglish.UseVisualStyleBackColor = True
        '
        'frmNhanSuDenTuoiNghiHuu_Report
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(515, 162)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.KeyPreview = True
        Me.Name = "frmNhanSuDenTuoiNghiHuu_Report"
        Me.Text = "Nhân sự đến tuổi nghỉ hưu"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.c1ddLoaiHopDong, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1dTuNgayBh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1dNgayNghiHuu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1ddBoPhanNh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1ddDoiTuongNh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.c1dDenNgay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1ddBoPhan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1ddDoiTuong, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    ''' <summary>
    ''' Docked at the bottom with its grip hidden; it holds the Close, OK, Print and Help buttons,
    ''' with Print hidden and Help the only one not right-aligned.
    ''' </summary>
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents txtThoiGianHd As System.Windows.Forms.TextBox
    Friend WithEvents txtTenLoaiHd As System.Windows.Forms.TextBox
    Friend WithEvents c1ddLoaiHopDong As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents rdBaoHiem As System.Windows.Forms.RadioButton
    Friend WithEvents rdNghiHuu As System.Windows.Forms.RadioButton
    Friend WithEvents c1dTuNgayBh As C1.Win.C1Input.C1DateEdit
    Friend WithEvents c1dNgayNghiHuu As C1.Win.C1Input.C1DateEdit
    Friend WithEvents txtTenBcNh As System.Windows.Forms.TextBox
    Friend WithEvents c1ddBoPhanNh As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents txtTenDtNh As System.Windows.Forms.TextBox
    Friend WithEvents txtTenBpNh As System.Windows.Forms.TextBox
    Friend WithEvents c1ddDoiTuongNh As C1.Win.C1Input.C1DropDownControl
    ''' <summary>
    ''' Edited with up/down buttons rather than a drop-down calendar; its design-time value is a
    ''' fixed date.
    ''' </summary>
    Friend WithEvents c1dDenNgay As C1.Win.C1Input.C1DateEdit
    ''' <summary>
    ''' Starts with a Vietnamese title and stays editable.
    ''' </summary>
    Friend WithEvents txtTenBc As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Typed text is upper-cased and capped at 49 characters; c1ddDoiTuong has the same limits.
    ''' </summary>
    Friend WithEvents c1ddBoPhan As C1.Win.C1Input.C1DropDownControl
    ''' <summary>
    ''' Read-only with dim grey text, on the same row as c1ddDoiTuong; txtTenBp sits the same way
    ''' beside c1ddBoPhan.
    ''' </summary>
    Friend WithEvents txtTenDt As System.Windows.Forms.TextBox
    Friend WithEvents txtTenBp As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Only the modal button is visible, so there is no drop-down list to pick from.
    ''' </summary>
    Friend WithEvents c1ddDoiTuong As C1.Win.C1Input.C1DropDownControl
    ''' <summary>
    ''' rdVietnamese and rdEnglish share GroupBox1, so checking one clears the other; neither
    ''' starts checked.
    ''' </summary>
    Friend WithEvents rdVietnamese As System.Windows.Forms.RadioButton

End Class
