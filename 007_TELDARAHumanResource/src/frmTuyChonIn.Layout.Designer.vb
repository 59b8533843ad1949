Partial Class frmTuyChonIn
    Inherits TELDARA.CoreLib.FormBase16

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTuyChonIn))
        Me.m_img16 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnInBaoCao = New System.Windows.Forms.Button()
        Me.tabIn = New C1.Win.C1Command.C1DockingTab()
        Me.tbToChuc = New C1.Win.C1Command.C1DockingTabPage()
        Me.TC = New TELDARA.Controls.TreeViewControl()
        Me.tbDuLieu = New C1.Win.C1Command.C1DockingTabPage()
        Me.TCBegin = New TELDARA.Controls.TreeViewControl()
        Me.tbChonNgay = New C1.Win.C1Command.C1DockingTabPage()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.lblFromT14 = New System.Windows.Forms.Label()
        Me.dateC1To = New C1.Win.C1Input.C1DateEdit()
        Me.dateC1From = New C1.Win.C1Input.C1DateEdit()
        Me.tabChon = New TELDARA.Controls.GridControl()
        Me.tbChon = New C1.Win.C1Command.C1DockingTabPage()
        Me.BTABRP = New TELDARA.Controls.BitsComboBox()
        Me.lblGroupName = New System.Windows.Forms.Label()
        Me.rbBangCong = New System.Windows.Forms.RadioButton()
        Me.rbHoiLuong = New System.Windows.Forms.RadioButton()
        Me.rbToanThoiGian = New System.Windows.Forms.RadioButton()
        Me.rbTamThoiTheoNgay = New System.Windows.Forms.RadioButton()
        Me.btnDong = New System.Windows.Forms.Button()
        Me.grThoiGian = New System.Windows.Forms.GroupBox()
        Me.chkTheoThoiGian = New System.Windows.Forms.CheckBox()
        Me.chkLayTanCa = New System.Windows.Forms.CheckBox()
        CType(Me.tabIn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabIn.SuspendLayout()
        Me.tbToChuc.SuspendLayout()
        Me.tbDuLieu.SuspendLayout()
        Me.tbChon.SuspendLayout()
        CType(Me.dateC1To, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dateC1From, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabChon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grThoiGian.SuspendLayout()
        Me.SuspendLayout()
        '
        'm_img16
        '
        Me.m_img16.ImageStream = CType(resources.GetObject("m_img16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.m_img16.TransparentColor = System.Drawing.Color.Transparent
        Me.m_img16.Images.SetKeyName(0, "")
        Me.m_img16.Images.SetKeyName(1, "")
        Me.m_img16.Images.SetKeyName(2, "")
        Me.m_img16.Images.SetKeyName(3, "")
        Me.m_img16.Images.SetKeyName(4, "")
        Me.m_img16.Images.SetKeyName(5, "")
        Me.m_img16.Images.SetKeyName(6, "")
        Me.m_img16.Images.SetKeyName(7, "")
        Me.m_img16.Images.SetKeyName(8, "")
        Me.m_img16.Images.SetKeyName(9, "root.ICO")
        '
        'btnInBaoCao
        '
        Me.btnInBaoCao.BackColor = System.Drawing.Color.Transparent
        Me.btnInBaoCao.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInBaoCao.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInBaoCao.ImageIndex = 4
        Me.btnInBaoCao.ImageList = Me.m_img16
        Me.btnInBaoCao.Location = New System.Drawing.Point(582, 511)
        Me.btnInBaoCao.Name = "btnInBaoCao"
        Me.btnInBaoCao.Size = New System.Drawing.Size(99, 25)
        Me.btnInBaoCao.TabIndex = 22
        Me.btnInBaoCao.Text = "In báo cáo"
        Me.btnInBaoCao.UseVisualStyleBackColor = False
        '
        'tabIn
        '
        Me.tabIn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tabIn.Controls.Add(Me.tbToChuc)
        Me.tabIn.Controls.Add(Me.tbDuLieu)
        Me.tabIn.Controls.Add(Me.tbChon)
        Me.tabIn.Controls.Add(Me.tbChonNgay)
        Me.tabIn.Location = New System.Drawing.Point(0, 32)
        Me.tabIn.Name = "tabIn"
        Me.tabIn.SelectedIndex = 0
        Me.tabIn.Size = New System.Drawing.Size(782, 418)
        Me.tabIn.TabIndex = 24
        Me.tabIn.TabsSpacing = 0
        '
        'tbToChuc
        '
        Me.tbToChuc.Controls.Add(Me.TC)
        Me.tbToChuc.Location = New System.Drawing.Point(0, 26)
        Me.tbToChuc.Name = "tbToChuc"
        Me.tbToChuc.Size = New System.Drawing.Size(782, 392)
        Me.tbToChuc.TabIndex = 0
        Me.tbToChuc.Text = "Tổ chức"
        '
        'TC
        '
        Me.TC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TC.CheckBoxes = True
        Me.TC.ColumnID = ""
        Me.TC.ColumnName = ""
        Me.TC.ColumnParent = ""
        Me.TC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TC.Filter = ""
        Me.TC.ImageIndex = 0
        Me.TC.LevelExpand = 0
        Me.TC.LoadOnDemand = False
        Me.TC.Location = New System.Drawing.Point(0, 0)
        Me.TC.Name = "TC"
        Me.TC.RootText = ""
        Me.TC.SelectedValue = Nothing
        Me.TC.SelectedValue = Nothing
        Me.TC.Size = New System.Drawing.Size(782, 392)
        Me.TC.TabIndex = 232
        '
        'tbDuLieu
        '
        Me.tbDuLieu.Controls.Add(Me.TCBegin)
        Me.tbDuLieu.Location = New System.Drawing.Point(0, 26)
        Me.tbDuLieu.Name = "tbDuLieu"
        Me.tbDuLieu.Size = New System.Drawing.Size(782, 392)
        Me.tbDuLieu.TabIndex = 1
        Me.tbDuLieu.Text = "Dữ liệu in"
        '
        'TCBegin
        '
        Me.TCBegin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TCBegin.CheckBoxes = True
        Me.TCBegin.ColumnID = ""
        Me.TCBegin.ColumnName = ""
        Me.TCBegin.ColumnParent = ""
        Me.TCBegin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TCBegin.Filter = ""
        Me.TCBegin.ImageIndex = 0
        Me.TCBegin.LevelExpand = 0
        Me.TCBegin.LoadOnDemand = False
        Me.TCBegin.Location = New System.Drawing.Point(0, 0)
        Me.TCBegin.Name = "TCBegin"
        Me.TCBegin.RootText = ""
        Me.TCBegin.SelectedValue = Nothing
        Me.TCBegin.SelectedValue = Nothing
        Me.TCBegin.Size = New System.Drawing.Size(782, 392)
        Me.TCBegin.TabIndex = 233
        '
        'tbChon
        '
        Me.tbChon.Controls.Add(Me.tabChon)
        Me.tbChon.Location = New System.Drawing.Point(0, 26)
        Me.tbChon.Name = "tbChon"
        Me.tbChon.Size = New System.Drawing.Size(782, 392)
        Me.tbChon.TabIndex = 2
        Me.tbChon.Text = "Chọn"
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(201, 6)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(63, 14)
        Me.lblTo.TabIndex = 12
        Me.lblTo.Text = "đến"
        '
        'lblFromT14
        '
        Me.lblFromT14.AutoSize = True
        Me.lblFromT14.Location = New System.Drawing.Point(7, 7)
        Me.lblFromT14.Name = "lblFromT14"
        Me.lblFromT14.Size = New System.Drawing.Size(57, 14)
        Me.lblFromT14.TabIndex = 11
        Me.lblFromT14.Text = "Từ"
        '
        'dateC1To
        '
        Me.dateC1To.DisplayFormat.CustomFormat = "MM/yyyy"
        Me.dateC1To.DisplayFormat.Inherit = CType(((((C1.Win.C1Input.FormatInfoInheritFlags.FormatType Or C1.Win.C1Input.FormatInfoInheritFlags.NullText) Or C1.Win.C1Input.FormatInfoInheritFlags.EmptyAsNull) Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dateC1To.EditFormat.CustomFormat = "MM/yyyy"
        Me.dateC1To.EditFormat.Inherit = CType(((((C1.Win.C1Input.FormatInfoInheritFlags.FormatType Or C1.Win.C1Input.FormatInfoInheritFlags.NullText) Or C1.Win.C1Input.FormatInfoInheritFlags.EmptyAsNull) Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dateC1To.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dateC1To.Location = New System.Drawing.Point(270, 4)
        Me.dateC1To.Name = "dateC1To"
        Me.dateC1To.Size = New System.Drawing.Size(125, 22)
        Me.dateC1To.TabIndex = 10
        Me.dateC1To.Tag = Nothing
        Me.dateC1To.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'dateC1From
        '
        Me.dateC1From.DisplayFormat.CustomFormat = "MM/yyyy"
        Me.dateC1From.DisplayFormat.Inherit = CType(((((C1.Win.C1Input.FormatInfoInheritFlags.FormatType Or C1.Win.C1Input.FormatInfoInheritFlags.NullText) Or C1.Win.C1Input.FormatInfoInheritFlags.EmptyAsNull) Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dateC1From.EditFormat.CustomFormat = "MM/yyyy"
        Me.dateC1From.EditFormat.Inherit = CType(((((C1.Win.C1Input.FormatInfoInheritFlags.FormatType Or C1.Win.C1Input.FormatInfoInheritFlags.NullText) Or C1.Win.C1Input.FormatInfoInheritFlags.EmptyAsNull) Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dateC1From.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dateC1From.Location = New System.Drawing.Point(70, 4)
        Me.dateC1From.Name = "dateC1From"
        Me.dateC1From.Size = New System.Drawing.Size(125, 22)
        Me.dateC1From.TabIndex = 9
        Me.dateC1From.Tag = Nothing
        Me.dateC1From.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'tabChon
        '
        Me.tabChon.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabChon.AllowEditing = False
        Me.tabChon.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.tabChon.CheckSelect = True
        Me.tabChon.ColumnInfo = resources.GetString("tabChon.ColumnInfo")
        Me.tabChon.CountRow = False
        Me.tabChon.CultureType = TELDARA.Controls.GridControl.enmCultureType.ViVN
        Me.tabChon.DateFormat = "dd/MM/yyyy"
        Me.tabChon.FilterText = ""
        Me.tabChon.ExtendLastCol = True
        Me.tabChon.FormatDecimal = 2
        Me.tabChon.FormatNumber = "#,##0"
        Me.tabChon.HighLightRow = True
        Me.tabChon.UnderLine = False
        Me.tabChon.Location = New System.Drawing.Point(0, 3)
        Me.tabChon.Name = "tabChon"
        Me.tabChon.PrimaryKey = ""
        Me.tabChon.ReadOnly = True
        Me.tabChon.Rows.Count = 2
        Me.tabChon.Rows.DefaultSize = 19
        Me.tabChon.MultiSelect = True
        Me.tabChon.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tabChon.FixedScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tabChon.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.tabChon.ShowCellLabels = True
        Me.tabChon.Size = New System.Drawing.Size(782, 389)
        Me.tabChon.StyleInfo = resources.GetString("tabChon.StyleInfo")
        Me.tabChon.TabIndex = 3
        '
        'tbChonNgay
        '
        Me.tbChonNgay.Location = New System.Drawing.Point(0, 26)
        Me.tbChonNgay.Name = "tbChonNgay"
        Me.tbChonNgay.Size = New System.Drawing.Size(782, 392)
        Me.tbChonNgay.TabIndex = 3
        Me.tbChonNgay.Text = "Chọn ngày"
        '
        'BTABRP
        '
        Me.BTABRP.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.BTABRP.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.BTABRP.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Filter
        Me.BTABRP.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.Flat
        Me.BTABRP.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.BTABRP.ColumnIndex = 1
        Me.BTABRP.DataSource = Nothing
        Me.BTABRP.DataMember = Nothing
        Me.BTABRP.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.BTABRP.BorderColor = System.Drawing.Color.FromArgb(CType(CType(136, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.BTABRP.SelectedBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.BTABRP.SelectedForeColor = System.Drawing.Color.Black
        Me.BTABRP.ListBackColor = System.Drawing.Color.White
        Me.BTABRP.DividerColumn = False
        Me.BTABRP.DividerRow = False
        Me.BTABRP.ButtonBackColor = System.Drawing.Color.Transparent
        Me.BTABRP.VisibleClear = True
        Me.BTABRP.EnabledApplyComboBox = False
        Me.BTABRP.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.Clause
        Me.BTABRP.Location = New System.Drawing.Point(77, 20)
        Me.BTABRP.VisibleAutoComplete = False
        Me.BTABRP.VisibleIncrementalSearch = True
        Me.BTABRP.MaxLength = 30
        Me.BTABRP.Name = "BTABRP"
        Me.BTABRP.NormalForeColor = System.Drawing.Color.Black
        Me.BTABRP.PickValue = Nothing
        Me.BTABRP.PickValue = Nothing
        Me.BTABRP.Size = New System.Drawing.Size(394, 23)
        Me.BTABRP.TabIndex = 237
        '
        'lblGroupName
        '
        Me.lblGroupName.AutoSize = True
        Me.lblGroupName.Location = New System.Drawing.Point(19, 24)
        Me.lblGroupName.Name = "lblGroupName"
        Me.lblGroupName.Size = New System.Drawing.Size(50, 14)
        Me.lblGroupName.TabIndex = 236
        Me.lblGroupName.Text = "Nhóm"
        '
        'rbBangCong
        '
        Me.rbBangCong.AutoSize = True
        Me.rbBangCong.Location = New System.Drawing.Point(495, 23)
        Me.rbBangCong.Name = "rbBangCong"
        Me.rbBangCong.Size = New System.Drawing.Size(59, 18)
        Me.rbBangCong.TabIndex = 25
        Me.rbBangCong.TabStop = True
        Me.rbBangCong.Text = "Bảng công"
        Me.rbBangCong.UseVisualStyleBackColor = True
        '
        'rbToanThoiGian
        '
        Me.rbToanThoiGian.AutoSize = True
        Me.rbToanThoiGian.Location = New System.Drawing.Point(560, 23)
        Me.rbToanThoiGian.Name = "rbToanThoiGian"
        Me.rbToanThoiGian.Size = New System.Drawing.Size(70, 18)
        Me.rbToanThoiGian.TabIndex = 25
        Me.rbToanThoiGian.TabStop = True
        Me.rbToanThoiGian.Text = "Toàn bộ giờ"
        Me.rbToanThoiGian.UseVisualStyleBackColor = True
        '
        'rbTamThoiTheoNgay
        '
        Me.rbTamThoiTheoNgay.AutoSize = True
        Me.rbTamThoiTheoNgay.Location = New System.Drawing.Point(636, 23)
        Me.rbTamThoiTheoNgay.Name = "rbTamThoiTheoNgay"
        Me.rbTamThoiTheoNgay.Size = New System.Drawing.Size(79, 18)
        Me.rbTamThoiTheoNgay.TabIndex = 25
        Me.rbTamThoiTheoNgay.TabStop = True
        Me.rbTamThoiTheoNgay.Text = "Tạm thời theo"
        Me.rbTamThoiTheoNgay.UseVisualStyleBackColor = True
        '
        'rbHoiLuong
        '
        Me.rbHoiLuong.AutoSize = True
        Me.rbHoiLuong.Location = New System.Drawing.Point(715, 23)
        Me.rbHoiLuong.Name = "rbHoiLuong"
        Me.rbHoiLuong.Size = New System.Drawing.Size(51, 18)
        Me.rbHoiLuong.TabIndex = 25
        Me.rbHoiLuong.TabStop = True
        Me.rbHoiLuong.Text = "Hồi lương"
        Me.rbHoiLuong.UseVisualStyleBackColor = True
        '
        'btnDong
        '
        Me.btnDong.BackColor = System.Drawing.Color.Transparent
        Me.btnDong.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnDong.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDong.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDong.ImageIndex = 7
        Me.btnDong.ImageList = Me.m_img16
        Me.btnDong.Location = New System.Drawing.Point(680, 511)
        Me.btnDong.Name = "btnDong"
        Me.btnDong.Size = New System.Drawing.Size(101, 25)
        Me.btnDong.TabIndex = 26
        Me.btnDong.Text = "Đóng"
        Me.btnDong.UseVisualStyleBackColor = False
        '
        'grThoiGian
        '
        Me.grThoiGian.Controls.Add(Me.lblGroupName)
        Me.grThoiGian.Controls.Add(Me.BTABRP)
        Me.grThoiGian.Controls.Add(Me.rbTamThoiTheoNgay)
        Me.grThoiGian.Controls.Add(Me.rbBangCong)
        Me.grThoiGian.Controls.Add(Me.rbHoiLuong)
        Me.grThoiGian.Controls.Add(Me.rbToanThoiGian)
        Me.grThoiGian.Location = New System.Drawing.Point(3, 456)
        Me.grThoiGian.Name = "grThoiGian"
        Me.grThoiGian.Size = New System.Drawing.Size(779, 49)
        Me.grThoiGian.TabIndex = 234
        Me.grThoiGian.TabStop = False
        Me.grThoiGian.Text = "Select"
        '
        'chkTheoThoiGian
        '
        Me.chkTheoThoiGian.AutoSize = True
        Me.chkTheoThoiGian.Location = New System.Drawing.Point(12, 518)
        Me.chkTheoThoiGian.Name = "chkTheoThoiGian"
        Me.chkTheoThoiGian.Size = New System.Drawing.Size(74, 18)
        Me.chkTheoThoiGian.TabIndex = 235
        Me.chkTheoThoiGian.Text = "Theo thời gian"
        Me.chkTheoThoiGian.UseVisualStyleBackColor = True
        '
        'chkLayTanCa
        '
        Me.chkLayTanCa.AutoSize = True
        Me.chkLayTanCa.Location = New System.Drawing.Point(103, 518)
        Me.chkLayTanCa.Name = "chkLayTanCa"
        Me.chkLayTanCa.Size = New System.Drawing.Size(45, 18)
        Me.chkLayTanCa.TabIndex = 235
        Me.chkLayTanCa.Text = "Lấy tan ca"
        Me.chkLayTanCa.UseVisualStyleBackColor = True
        '
        'frmTuyChonIn
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(787, 543)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.chkLayTanCa)
        Me.Controls.Add(Me.lblFromT14)
        Me.Controls.Add(Me.chkTheoThoiGian)
        Me.Controls.Add(Me.dateC1To)
        Me.Controls.Add(Me.dateC1From)
        Me.Controls.Add(Me.grThoiGian)
        Me.Controls.Add(Me.btnDong)
        Me.Controls.Add(Me.tabIn)
        Me.Controls.Add(Me.btnInBaoCao)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmTuyChonIn"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Chọn in"
        CType(Me.tabIn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabIn.ResumeLayout(False)
        Me.tbToChuc.ResumeLayout(False)
        Me.tbDuLieu.ResumeLayout(False)
        Me.tbChon.ResumeLayout(False)
        CType(Me.dateC1To, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dateC1From, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabChon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grThoiGian.ResumeLayout(False)
        Me.grThoiGian.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents m_img16 As System.Windows.Forms.ImageList
    Friend WithEvents btnInBaoCao As System.Windows.Forms.Button
    Friend WithEvents tabIn As C1.Win.C1Command.C1DockingTab
    Friend WithEvents tbToChuc As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TC As TELDARA.Controls.TreeViewControl
    Friend WithEvents tbDuLieu As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TCBegin As TELDARA.Controls.TreeViewControl
    Friend WithEvents tbChonNgay As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents lblFromT14 As System.Windows.Forms.Label
    Friend WithEvents dateC1To As C1.Win.C1Input.C1DateEdit
    Friend WithEvents dateC1From As C1.Win.C1Input.C1DateEdit
    Friend WithEvents tabChon As TELDARA.Controls.GridControl
    Friend WithEvents tbChon As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents BTABRP As TELDARA.Controls.BitsComboBox
    Friend WithEvents lblGroupName As System.Windows.Forms.Label
    Friend WithEvents rbBangCong As System.Windows.Forms.RadioButton
    Friend WithEvents rbHoiLuong As System.Windows.Forms.RadioButton
    Friend WithEvents rbToanThoiGian As System.Windows.Forms.RadioButton
    Friend WithEvents rbTamThoiTheoNgay As System.Windows.Forms.RadioButton
    Friend WithEvents btnDong As System.Windows.Forms.Button
    Friend WithEvents grThoiGian As System.Windows.Forms.GroupBox
    Friend WithEvents chkTheoThoiGian As System.Windows.Forms.CheckBox
    Friend WithEvents chkLayTanCa As System.Windows.Forms.CheckBox
End Class
