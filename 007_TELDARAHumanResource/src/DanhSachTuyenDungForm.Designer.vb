Partial Class DanhSachTuyenDungForm
    Inherits TELDARA.CoreLib.FormBase16

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DanhSachTuyenDungForm))
        Me.trvDanhMuc = New TELDARA.Controls.TreeViewControl()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnDong = New System.Windows.Forms.Button()
        Me.btnSua = New System.Windows.Forms.Button()
        Me.btnThem = New System.Windows.Forms.Button()
        Me.btnIn = New System.Windows.Forms.Button()
        Me.btnChon = New System.Windows.Forms.Button()
        Me.grdDanhSach = New TELDARA.Controls.GridControl()
        Me.cboTimKiem = New TELDARA.Controls.BitsComboBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.lblSoLuong = New System.Windows.Forms.Label()
        Me.lblTieuDeSoLuong = New System.Windows.Forms.Label()
        Me.lblTieuDe = New System.Windows.Forms.Label()
        Me.btnXemChiTiet = New System.Windows.Forms.Button()
        Me.btnXuatExcel = New System.Windows.Forms.Button()
        Me.radNhom = New System.Windows.Forms.RadioButton()
        Me.radTatCa = New System.Windows.Forms.RadioButton()
        Me.grpLoc = New System.Windows.Forms.GroupBox()
        CType(Me.grdDanhSach, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpLoc.SuspendLayout()
        Me.SuspendLayout()
        '
        'trvDanhMuc
        '
        Me.trvDanhMuc.BackColor = System.Drawing.SystemColors.Window
        Me.trvDanhMuc.ColumnID = ""
        Me.trvDanhMuc.ColumnName = ""
        Me.trvDanhMuc.ColumnParentID = ""
        Me.trvDanhMuc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.trvDanhMuc.GroupColumn = ""
        Me.trvDanhMuc.ImageIndex = 5
        Me.trvDanhMuc.ImageIndexChild = 4
        Me.trvDanhMuc.ImageIndexRoot = 7
        Me.trvDanhMuc.ImageList = Me.ImageList1
        Me.trvDanhMuc.LabelEdit = False
        Me.trvDanhMuc.Location = New System.Drawing.Point(7, 115)
        Me.trvDanhMuc.Name = "trvDanhMuc"
        Me.trvDanhMuc.RootText = ""
        Me.trvDanhMuc.SelectedData = Nothing
        Me.trvDanhMuc.SelectedImageIndex = 4
        Me.trvDanhMuc.SelectedValue = Nothing
        Me.trvDanhMuc.Size = New System.Drawing.Size(216, 378)
        Me.trvDanhMuc.TabIndex = 1
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "xuongmuiten.gif")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        Me.ImageList1.Images.SetKeyName(6, "")
        Me.ImageList1.Images.SetKeyName(7, "")
        Me.ImageList1.Images.SetKeyName(8, "")
        Me.ImageList1.Images.SetKeyName(9, "")
        '
        'btnDong
        '
        Me.btnDong.BackColor = System.Drawing.Color.Transparent
        Me.btnDong.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnDong.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDong.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDong.ImageIndex = 7
        Me.btnDong.ImageList = Me.ImageList1
        Me.btnDong.Location = New System.Drawing.Point(696, 508)
        Me.btnDong.Name = "btnDong"
        Me.btnDong.Size = New System.Drawing.Size(81, 25)
        Me.btnDong.TabIndex = 8
        Me.btnDong.Text = ""
        Me.btnDong.UseVisualStyleBackColor = False
        '
        'btnSua
        '
        Me.btnSua.BackColor = System.Drawing.Color.Transparent
        Me.btnSua.Enabled = False
        Me.btnSua.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSua.ImageIndex = 2
        Me.btnSua.ImageList = Me.ImageList1
        Me.btnSua.Location = New System.Drawing.Point(373, 508)
        Me.btnSua.Name = "btnSua"
        Me.btnSua.Size = New System.Drawing.Size(80, 25)
        Me.btnSua.TabIndex = 5
        Me.btnSua.Text = ""
        Me.btnSua.UseVisualStyleBackColor = False
        '
        'btnThem
        '
        Me.btnThem.BackColor = System.Drawing.Color.Transparent
        Me.btnThem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnThem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThem.ImageIndex = 1
        Me.btnThem.ImageList = Me.ImageList1
        Me.btnThem.Location = New System.Drawing.Point(617, 508)
        Me.btnThem.Name = "btnThem"
        Me.btnThem.Size = New System.Drawing.Size(80, 25)
        Me.btnThem.TabIndex = 4
        Me.btnThem.Text = ""
        Me.btnThem.UseVisualStyleBackColor = False
        '
        'btnIn
        '
        Me.btnIn.BackColor = System.Drawing.Color.Transparent
        Me.btnIn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnIn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnIn.ImageIndex = 8
        Me.btnIn.ImageList = Me.ImageList1
        Me.btnIn.Location = New System.Drawing.Point(538, 508)
        Me.btnIn.Name = "btnIn"
        Me.btnIn.Size = New System.Drawing.Size(80, 25)
        Me.btnIn.TabIndex = 6
        Me.btnIn.Text = ""
        Me.btnIn.UseVisualStyleBackColor = False
        Me.btnIn.Visible = False
        '
        'btnChon
        '
        Me.btnChon.BackColor = System.Drawing.Color.Transparent
        Me.btnChon.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnChon.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnChon.ImageIndex = 6
        Me.btnChon.ImageList = Me.ImageList1
        Me.btnChon.Location = New System.Drawing.Point(617, 508)
        Me.btnChon.Name = "btnChon"
        Me.btnChon.Size = New System.Drawing.Size(80, 25)
        Me.btnChon.TabIndex = 7
        Me.btnChon.Text = ""
        Me.btnChon.UseVisualStyleBackColor = False
        '
        'grdDanhSach
        '
        Me.grdDanhSach.AllowEditing = False
        Me.grdDanhSach.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdDanhSach.AutoResize = False
        Me.grdDanhSach.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.grdDanhSach.ColumnAutoWidth = True
        Me.grdDanhSach.ColumnInfo = resources.GetString("grdDanhSach.ColumnInfo")
        Me.grdDanhSach.ContextMenuEnabled = False
        Me.grdDanhSach.CultureType = TELDARA.Controls.GridControl.enmCultureType.Vietnamese
        Me.grdDanhSach.DateFormat = ""
        Me.grdDanhSach.DecimalFormat = ""
        Me.grdDanhSach.ExtendLastCol = True
        Me.grdDanhSach.FrozenCols = 2
        Me.grdDanhSach.GridTitle = ""
        Me.grdDanhSach.HighlightRow = True
        Me.grdDanhSach.IsEditable = False
        Me.grdDanhSach.Location = New System.Drawing.Point(228, 48)
        Me.grdDanhSach.Name = "grdDanhSach"
        Me.grdDanhSach.NumberFormat = ""
        Me.grdDanhSach.RowHeaderVisible = True
        Me.grdDanhSach.Rows.Count = 2
        Me.grdDanhSach.Rows.DefaultSize = -1
        Me.grdDanhSach.SaveLayout = True
        Me.grdDanhSach.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.grdDanhSach.ScrollBarsHidden = System.Windows.Forms.ScrollBars.None
        Me.grdDanhSach.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdDanhSach.ShowCursor = True
        Me.grdDanhSach.Size = New System.Drawing.Size(552, 448)
        Me.grdDanhSach.StyleInfo = resources.GetString("grdDanhSach.StyleInfo")
        Me.grdDanhSach.TabIndex = 2
        '
        'cboTimKiem
        '
        Me.cboTimKiem.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboTimKiem.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboTimKiem.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Append
        Me.cboTimKiem.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.None
        Me.cboTimKiem.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cboTimKiem.ColumnCount = 1
        Me.cboTimKiem.DataSource = Nothing
        Me.cboTimKiem.DisplayMember = Nothing
        Me.cboTimKiem.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboTimKiem.DropDownBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cboTimKiem.DropDownForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTimKiem.FocusColor = System.Drawing.SystemColors.Highlight
        Me.cboTimKiem.HeaderVisible = False
        Me.cboTimKiem.IntegralHeight = False
        Me.cboTimKiem.IsReadOnly = False
        Me.cboTimKiem.ListSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        Me.cboTimKiem.Location = New System.Drawing.Point(6, 88)
        Me.cboTimKiem.MatchCase = False
        Me.cboTimKiem.MatchEntry = True
        Me.cboTimKiem.MaxDropDownItems = 30
        Me.cboTimKiem.Name = "cboTimKiem"
        Me.cboTimKiem.SelectedItem = Nothing
        Me.cboTimKiem.SelectedValue = Nothing
        Me.cboTimKiem.Size = New System.Drawing.Size(218, 22)
        Me.cboTimKiem.TabIndex = 217
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'lblSoLuong
        '
        Me.lblSoLuong.AutoSize = True
        Me.lblSoLuong.BackColor = System.Drawing.Color.Transparent
        Me.lblSoLuong.Location = New System.Drawing.Point(214, 513)
        Me.lblSoLuong.Name = "lblSoLuong"
        Me.lblSoLuong.Size = New System.Drawing.Size(0, 15)
        Me.lblSoLuong.TabIndex = 241
        '
        'lblTieuDeSoLuong
        '
        Me.lblTieuDeSoLuong.AutoSize = True
        Me.lblTieuDeSoLuong.BackColor = System.Drawing.Color.Transparent
        Me.lblTieuDeSoLuong.Location = New System.Drawing.Point(12, 513)
        Me.lblTieuDeSoLuong.Name = "lblTieuDeSoLuong"
        Me.lblTieuDeSoLuong.Size = New System.Drawing.Size(173, 15)
        Me.lblTieuDeSoLuong.TabIndex = 240
        Me.lblTieuDeSoLuong.Text = ""
        '
        'lblTieuDe
        '
        Me.lblTieuDe.BackColor = System.Drawing.Color.Transparent
        Me.lblTieuDe.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTieuDe.Location = New System.Drawing.Point(0, 0)
        Me.lblTieuDe.Name = "lblTieuDe"
        Me.lblTieuDe.Size = New System.Drawing.Size(787, 45)
        Me.lblTieuDe.TabIndex = 212
        Me.lblTieuDe.Text = ""
        Me.lblTieuDe.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnXemChiTiet
        '
        Me.btnXemChiTiet.BackColor = System.Drawing.Color.Transparent
        Me.btnXemChiTiet.Enabled = False
        Me.btnXemChiTiet.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnXemChiTiet.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXemChiTiet.ImageIndex = 0
        Me.btnXemChiTiet.ImageList = Me.ImageList1
        Me.btnXemChiTiet.Location = New System.Drawing.Point(459, 508)
        Me.btnXemChiTiet.Name = "btnXemChiTiet"
        Me.btnXemChiTiet.Size = New System.Drawing.Size(80, 25)
        Me.btnXemChiTiet.TabIndex = 4
        Me.btnXemChiTiet.Text = ""
        Me.btnXemChiTiet.UseVisualStyleBackColor = False
        '
        'btnXuatExcel
        '
        Me.btnXuatExcel.BackColor = System.Drawing.Color.Transparent
        Me.btnXuatExcel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnXuatExcel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXuatExcel.ImageIndex = 9
        Me.btnXuatExcel.ImageList = Me.ImageList1
        Me.btnXuatExcel.Location = New System.Drawing.Point(538, 508)
        Me.btnXuatExcel.Name = "btnXuatExcel"
        Me.btnXuatExcel.Size = New System.Drawing.Size(80, 25)
        Me.btnXuatExcel.TabIndex = 242
        Me.btnXuatExcel.Text = ""
        Me.btnXuatExcel.UseVisualStyleBackColor = False
        '
        'radNhom
        '
        Me.radNhom.AutoSize = True
        Me.radNhom.Location = New System.Drawing.Point(15, 19)
        Me.radNhom.Name = "radNhom"
        Me.radNhom.Size = New System.Drawing.Size(101, 19)
        Me.radNhom.TabIndex = 243
        Me.radNhom.TabStop = True
        Me.radNhom.Text = ""
        Me.radNhom.UseVisualStyleBackColor = True
        '
        'radTatCa
        '
        Me.radTatCa.AutoSize = True
        Me.radTatCa.Location = New System.Drawing.Point(138, 19)
        Me.radTatCa.Name = "radTatCa"
        Me.radTatCa.Size = New System.Drawing.Size(58, 19)
        Me.radTatCa.TabIndex = 244
        Me.radTatCa.TabStop = True
        Me.radTatCa.Text = ""
        Me.radTatCa.UseVisualStyleBackColor = True
        '
        'grpLoc
        '
        Me.grpLoc.Controls.Add(Me.radTatCa)
        Me.grpLoc.Controls.Add(Me.radNhom)
        Me.grpLoc.Location = New System.Drawing.Point(6, 40)
        Me.grpLoc.Name = "grpLoc"
        Me.grpLoc.Size = New System.Drawing.Size(216, 42)
        Me.grpLoc.TabIndex = 245
        Me.grpLoc.TabStop = False
        Me.grpLoc.Text = ""
        '
        'DanhSachTuyenDungForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(787, 543)
        Me.btnHuy = New System.Windows.Forms.Button()
        Me.btnHuy.Location = New System.Drawing.Point(294, 508)
        Me.btnHuy.Name = "btnHuy"
        Me.btnHuy.Size = New System.Drawing.Size(80, 25)
        Me.btnHuy.Text = "Hủy"
        Me.Controls.Add(Me.btnHuy)
        Me.Controls.Add(Me.grpLoc)
        Me.Controls.Add(Me.btnXuatExcel)
        Me.Controls.Add(Me.btnIn)
        Me.Controls.Add(Me.lblSoLuong)
        Me.Controls.Add(Me.lblTieuDeSoLuong)
        Me.Controls.Add(Me.cboTimKiem)
        Me.Controls.Add(Me.grdDanhSach)
        Me.Controls.Add(Me.lblTieuDe)
        Me.Controls.Add(Me.btnDong)
        Me.Controls.Add(Me.btnXemChiTiet)
        Me.Controls.Add(Me.btnThem)
        Me.Controls.Add(Me.btnSua)
        Me.Controls.Add(Me.btnChon)
        Me.Controls.Add(Me.trvDanhMuc)
        Me.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.Name = "DanhSachTuyenDungForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        CType(Me.grdDanhSach, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLoc.ResumeLayout(False)
        Me.grpLoc.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents trvDanhMuc As TELDARA.Controls.TreeViewControl
    Private WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnDong As System.Windows.Forms.Button
    Friend WithEvents btnSua As System.Windows.Forms.Button
    Friend WithEvents btnThem As System.Windows.Forms.Button
    Friend WithEvents btnIn As System.Windows.Forms.Button
    Friend WithEvents btnChon As System.Windows.Forms.Button
    Friend WithEvents grdDanhSach As TELDARA.Controls.GridControl
    Friend WithEvents cboTimKiem As TELDARA.Controls.BitsComboBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents lblSoLuong As System.Windows.Forms.Label
    Friend WithEvents lblTieuDeSoLuong As System.Windows.Forms.Label
    Friend WithEvents lblTieuDe As System.Windows.Forms.Label
    Friend WithEvents btnXemChiTiet As System.Windows.Forms.Button
    Friend WithEvents btnXuatExcel As System.Windows.Forms.Button
    Friend WithEvents radNhom As System.Windows.Forms.RadioButton
    Friend WithEvents radTatCa As System.Windows.Forms.RadioButton
    Friend WithEvents grpLoc As System.Windows.Forms.GroupBox
End Class
