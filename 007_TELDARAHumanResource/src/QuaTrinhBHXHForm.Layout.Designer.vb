Imports C1.Win.C1Command
Imports TELDARA.Common
Imports TELDARA.Controls
Imports C1.Win.C1Input
Imports C1.Win.C1FlexGrid
Imports TELDARA.Common.Localization
Imports C1.Win.C1Ribbon
Imports C1.Win.C1List


Partial Public Class QuaTrinhBHXHForm
    Inherits CoreLib.FormBase16

#Region " Windows Form Designer generated code "


    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QuaTrinhBHXHForm))
        Me.pnViewHeader = New System.Windows.Forms.Panel()
        Me.lsHeader_Name = New System.Windows.Forms.Label()
        Me.pnViewInfo = New System.Windows.Forms.Panel()
        Me.dtNgayGiamTheoQD = New C1.Win.C1Input.C1DateEdit()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txNgayGiamTheoQD = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.dtNgayTangTheoQD = New C1.Win.C1Input.C1DateEdit()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lkLoaiThe = New TELDARA.Controls.BitsComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lkNoiKC = New TELDARA.Controls.BitsComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txToTT = New System.Windows.Forms.TextBox()
        Me.txDoiTuong = New System.Windows.Forms.TextBox()
        Me.txMaSoThe = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txTrangThai = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txHuyen = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txTinhTrang = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txNoiKhamChua = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txID = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txToThamGia = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txPhongBanThamGia = New System.Windows.Forms.TextBox()
        Me.txChucVuThamGia = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.tbCongTyThamGia = New System.Windows.Forms.TextBox()
        Me.tlsMenuCommon = New System.Windows.Forms.ToolStrip()
        Me.mnuAddNew = New System.Windows.Forms.ToolStripButton()
        Me.Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRefesh = New System.Windows.Forms.ToolStripButton()
        Me.Separator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDelete = New System.Windows.Forms.ToolStripButton()
        Me.Separator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFind = New System.Windows.Forms.ToolStripButton()
        Me.mnuFindNext = New System.Windows.Forms.ToolStripButton()
        Me.Separator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLookup = New System.Windows.Forms.ToolStripButton()
        Me.Separator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSave = New System.Windows.Forms.ToolStripButton()
        Me.Separator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSaveNew = New System.Windows.Forms.ToolStripButton()
        Me.Separator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuClose = New System.Windows.Forms.ToolStripButton()
        Me.tabDuLieuDetail = New C1.Win.C1Command.C1DockingTabPage()
        Me.grDanhSach = New TELDARA.Controls.GridControl()
        Me.calendarEdit1 = New C1.Win.C1Input.C1DateEdit()
        Me.tabDuLieuChung = New C1.Win.C1Command.C1DockingTab()
        Me.tabDuLieuChungPage1 = New C1.Win.C1Command.C1DockingTabPage()
        Me.cbTrangThai = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txQuocTich = New TELDARA.Controls.GridControl()
        Me.mnuLookup16 = New System.Windows.Forms.Panel()
        Me.mnuLkLeftLine = New System.Windows.Forms.PictureBox()
        Me.mnuLkRightLine = New System.Windows.Forms.PictureBox()
        Me.mnuLkButtons16 = New System.Windows.Forms.ToolBar()
        Me.tbImages16 = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorHiden = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.pnViewHeader.SuspendLayout()
        Me.pnViewInfo.SuspendLayout()
        CType(Me.dtNgayGiamTheoQD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtNgayTangTheoQD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlsMenuCommon.SuspendLayout()
        Me.tabDuLieuDetail.SuspendLayout()
        CType(Me.calendarEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabDuLieuChung, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDuLieuChung.SuspendLayout()
        Me.tabDuLieuChungPage1.SuspendLayout()
        CType(Me.txQuocTich, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuLookup16.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnViewHeader
        '
        Me.pnViewHeader.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.pnViewHeader.Controls.Add(Me.lsHeader_Name)
        Me.pnViewHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnViewHeader.DockPadding.Left = 1
        Me.pnViewHeader.DockPadding.Right = 1
        Me.pnViewHeader.DockPadding.Top = 1
        Me.pnViewHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnViewHeader.Name = "pnViewHeader"
        Me.pnViewHeader.Size = New System.Drawing.Size(797, 25)
        Me.pnViewHeader.TabIndex = 71
        '
        'lsHeader_Name
        '
        Me.lsHeader_Name.BackColor = System.Drawing.Color.Transparent
        Me.lsHeader_Name.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lsHeader_Name.ForeColor = System.Drawing.Color.Black
        Me.lsHeader_Name.Location = New System.Drawing.Point(8, 3)
        Me.lsHeader_Name.Name = "lsHeader_Name"
        Me.lsHeader_Name.Size = New System.Drawing.Size(90, 17)
        Me.lsHeader_Name.TabIndex = 1
        Me.lsHeader_Name.Text = "Quá trình BHXH"
        '
        'pnViewInfo
        '
        Me.pnViewInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.pnViewInfo.Controls.Add(Me.dtNgayGiamTheoQD)
        Me.pnViewInfo.Controls.Add(Me.Label14)
        Me.pnViewInfo.Controls.Add(Me.txNgayGiamTheoQD)
        Me.pnViewInfo.Controls.Add(Me.Label13)
        Me.pnViewInfo.Controls.Add(Me.dtNgayTangTheoQD)
        Me.pnViewInfo.Controls.Add(Me.Label9)
        Me.pnViewInfo.Controls.Add(Me.lkLoaiThe)
        Me.pnViewInfo.Controls.Add(Me.Label7)
        Me.pnViewInfo.Controls.Add(Me.lkNoiKC)
        Me.pnViewInfo.Controls.Add(Me.Label8)
        Me.pnViewInfo.Controls.Add(Me.txToTT)
        Me.pnViewInfo.Controls.Add(Me.txDoiTuong)
        Me.pnViewInfo.Controls.Add(Me.txMaSoThe)
        Me.pnViewInfo.Controls.Add(Me.Label5)
        Me.pnViewInfo.Controls.Add(Me.txTrangThai)
        Me.pnViewInfo.Controls.Add(Me.Label12)
        Me.pnViewInfo.Controls.Add(Me.txHuyen)
        Me.pnViewInfo.Controls.Add(Me.Label3)
        Me.pnViewInfo.Controls.Add(Me.txTinhTrang)
        Me.pnViewInfo.Controls.Add(Me.Label1)
        Me.pnViewInfo.Controls.Add(Me.Label4)
        Me.pnViewInfo.Controls.Add(Me.txNoiKhamChua)
        Me.pnViewInfo.Controls.Add(Me.Label2)
        Me.pnViewInfo.Controls.Add(Me.txID)
        Me.pnViewInfo.Controls.Add(Me.Label18)
        Me.pnViewInfo.Controls.Add(Me.txToThamGia)
        Me.pnViewInfo.Controls.Add(Me.Label17)
        Me.pnViewInfo.Controls.Add(Me.txPhongBanThamGia)
        Me.pnViewInfo.Controls.Add(Me.txChucVuThamGia)
        Me.pnViewInfo.Controls.Add(Me.Label16)
        Me.pnViewInfo.Controls.Add(Me.Label19)
        Me.pnViewInfo.Controls.Add(Me.tbCongTyThamGia)
        Me.pnViewInfo.Controls.Add(Me.tlsMenuCommon)
        Me.pnViewInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnViewInfo.Location = New System.Drawing.Point(0, 25)
        Me.pnViewInfo.Name = "pnViewInfo"
        Me.pnViewInfo.Size = New System.Drawing.Size(797, 44)
        Me.pnViewInfo.TabIndex = 76
        '
        'dtNgayGiamTheoQD
        '
        Me.dtNgayGiamTheoQD.AutoSize = False
        Me.dtNgayGiamTheoQD.CustomFormat = "dd/MM/yyyy"
        Me.dtNgayGiamTheoQD.EmptyAsNull = True
        Me.dtNgayGiamTheoQD.ErrorInfo.BeepOnError = True
        Me.dtNgayGiamTheoQD.ErrorInfo.HilightFields = True
        Me.dtNgayGiamTheoQD.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtNgayGiamTheoQD.Location = New System.Drawing.Point(415, 292)
        Me.dtNgayGiamTheoQD.Name = "dtNgayGiamTheoQD"
        Me.dtNgayGiamTheoQD.ReadOnly = True
        Me.dtNgayGiamTheoQD.Size = New System.Drawing.Size(79, 17)
        Me.dtNgayGiamTheoQD.TabIndex = 178
        Me.dtNgayGiamTheoQD.Tag = Nothing
        Me.dtNgayGiamTheoQD.VisualStyle = C1.Win.C1Input.VisualStyle.System
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(318, 294)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(97, 17)
        Me.Label14.TabIndex = 177
        Me.Label14.Tag = "50187"
        Me.Label14.Text = "Ngày giảm theo QĐ"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txNgayGiamTheoQD
        '
        Me.txNgayGiamTheoQD.BackColor = System.Drawing.Color.White
        Me.txNgayGiamTheoQD.Location = New System.Drawing.Point(415, 346)
        Me.txNgayGiamTheoQD.Name = "txNgayGiamTheoQD"
        Me.txNgayGiamTheoQD.ReadOnly = True
        Me.txNgayGiamTheoQD.Size = New System.Drawing.Size(181, 21)
        Me.txNgayGiamTheoQD.TabIndex = 182
        Me.txNgayGiamTheoQD.Tag = "51849"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(318, 347)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(91, 17)
        Me.Label13.TabIndex = 181
        Me.Label13.Tag = "51849"
        Me.Label13.Text = "Ngày giảm theo QĐ"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtNgayTangTheoQD
        '
        Me.dtNgayTangTheoQD.AutoSize = False
        Me.dtNgayTangTheoQD.CustomFormat = "dd/MM/yyyy"
        Me.dtNgayTangTheoQD.EmptyAsNull = True
        Me.dtNgayTangTheoQD.ErrorInfo.BeepOnError = True
        Me.dtNgayTangTheoQD.ErrorInfo.HilightFields = True
        Me.dtNgayTangTheoQD.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtNgayTangTheoQD.Location = New System.Drawing.Point(218, 294)
        Me.dtNgayTangTheoQD.Name = "dtNgayTangTheoQD"
        Me.dtNgayTangTheoQD.ReadOnly = True
        Me.dtNgayTangTheoQD.Size = New System.Drawing.Size(97, 17)
        Me.dtNgayTangTheoQD.TabIndex = 176
        Me.dtNgayTangTheoQD.Tag = "0"
        Me.dtNgayTangTheoQD.VisualStyle = C1.Win.C1Input.VisualStyle.System
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(119, 294)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(97, 17)
        Me.Label9.TabIndex = 175
        Me.Label9.Tag = "50184"
        Me.Label9.Text = "Ngày tăng theo QĐ"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lkLoaiThe
        '
        Me.lkLoaiThe.AutoDropDown = False
        Me.lkLoaiThe.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Normal
        Me.lkLoaiThe.AutoSize = False
        Me.lkLoaiThe.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.Normal
        Me.lkLoaiThe.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.lkLoaiThe.ColumnWidth = -1
        Me.lkLoaiThe.DataBindingsBITS = Nothing
        Me.lkLoaiThe.DataBindingsCatora = Nothing
        Me.lkLoaiThe.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        Me.lkLoaiThe.DefaultVal = ""
        Me.lkLoaiThe.DisplayMember = Nothing
        Me.lkLoaiThe.FormattingEnabled = True
        Me.lkLoaiThe.Location = New System.Drawing.Point(912, 10)
        Me.lkLoaiThe.Name = "lkLoaiThe"
        Me.lkLoaiThe.ReadOnly = True
        Me.lkLoaiThe.SelectedIndex = -1
        Me.lkLoaiThe.SelectedItem = Nothing
        Me.lkLoaiThe.SelectedValue = Nothing
        Me.lkLoaiThe.SeletedItemReturn = ""
        Me.lkLoaiThe.Size = New System.Drawing.Size(53, 22)
        Me.lkLoaiThe.TabIndex = 174
        Me.lkLoaiThe.ValueMember = Nothing
        Me.lkLoaiThe.WaterMark = Nothing
        Me.lkLoaiThe.WaterMarkColor = System.Drawing.Color.Gray
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(638, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(181, 17)
        Me.Label7.TabIndex = 173
        Me.Label7.Tag = "50190"
        Me.Label7.Text = "Loại thẻ"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lkNoiKC
        '
        Me.lkNoiKC.AutoDropDown = False
        Me.lkNoiKC.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Normal
        Me.lkNoiKC.AutoSize = False
        Me.lkNoiKC.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.Normal
        Me.lkNoiKC.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.lkNoiKC.ColumnWidth = -1
        Me.lkNoiKC.DataBindingsBITS = Nothing
        Me.lkNoiKC.DataBindingsCatora = Nothing
        Me.lkNoiKC.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DefaultBITS
        Me.lkNoiKC.DefaultVal = ""
        Me.lkNoiKC.DisplayMember = Nothing
        Me.lkNoiKC.FormattingEnabled = True
        Me.lkNoiKC.Location = New System.Drawing.Point(453, 318)
        Me.lkNoiKC.Name = "lkNoiKC"
        Me.lkNoiKC.ReadOnly = True
        Me.lkNoiKC.SelectedIndex = -1
        Me.lkNoiKC.SelectedItem = Nothing
        Me.lkNoiKC.SelectedValue = Nothing
        Me.lkNoiKC.SeletedItemReturn = ""
        Me.lkNoiKC.Size = New System.Drawing.Size(143, 22)
        Me.lkNoiKC.TabIndex = 172
        Me.lkNoiKC.ValueMember = Nothing
        Me.lkNoiKC.WaterMark = Nothing
        Me.lkNoiKC.WaterMarkColor = System.Drawing.Color.Gray
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(318, 321)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(106, 17)
        Me.Label8.TabIndex = 171
        Me.Label8.Tag = "50195"
        Me.Label8.Text = "Nơi khám chữa bệnh"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txToTT
        '
        Me.txToTT.BackColor = System.Drawing.Color.White
        Me.txToTT.Location = New System.Drawing.Point(117, 203)
        Me.txToTT.Name = "txToTT"
        Me.txToTT.ReadOnly = True
        Me.txToTT.Size = New System.Drawing.Size(223, 21)
        Me.txToTT.TabIndex = 170
        Me.txToTT.Tag = "51091"
        '
        'txDoiTuong
        '
        Me.txDoiTuong.BackColor = System.Drawing.Color.White
        Me.txDoiTuong.Location = New System.Drawing.Point(117, 122)
        Me.txDoiTuong.Name = "txDoiTuong"
        Me.txDoiTuong.ReadOnly = True
        Me.txDoiTuong.Size = New System.Drawing.Size(223, 21)
        Me.txDoiTuong.TabIndex = 169
        Me.txDoiTuong.Tag = "51090"
        '
        'txMaSoThe
        '
        Me.txMaSoThe.BackColor = System.Drawing.Color.White
        Me.txMaSoThe.Location = New System.Drawing.Point(415, 13)
        Me.txMaSoThe.Name = "txMaSoThe"
        Me.txMaSoThe.ReadOnly = True
        Me.txMaSoThe.Size = New System.Drawing.Size(181, 21)
        Me.txMaSoThe.TabIndex = 164
        Me.txMaSoThe.Tag = "50185"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(319, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 20)
        Me.Label5.TabIndex = 163
        Me.Label5.Tag = "50182"
        Me.Label5.Text = "Số thẻ BHYT"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txTrangThai
        '
        Me.txTrangThai.BackColor = System.Drawing.Color.White
        Me.txTrangThai.Location = New System.Drawing.Point(453, 183)
        Me.txTrangThai.Name = "txTrangThai"
        Me.txTrangThai.ReadOnly = True
        Me.txTrangThai.Size = New System.Drawing.Size(142, 21)
        Me.txTrangThai.TabIndex = 162
        Me.txTrangThai.Tag = "50200"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(318, 185)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(75, 17)
        Me.Label12.TabIndex = 161
        Me.Label12.Tag = "50205"
        Me.Label12.Text = "Trạng thái"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txHuyen
        '
        Me.txHuyen.BackColor = System.Drawing.Color.White
        Me.txHuyen.Location = New System.Drawing.Point(117, 256)
        Me.txHuyen.Name = "txHuyen"
        Me.txHuyen.ReadOnly = True
        Me.txHuyen.Size = New System.Drawing.Size(223, 21)
        Me.txHuyen.TabIndex = 160
        Me.txHuyen.Tag = "50186"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(20, 257)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 17)
        Me.Label3.TabIndex = 159
        Me.Label3.Tag = "50181"
        Me.Label3.Text = "Quận/Huyện"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txTinhTrang
        '
        Me.txTinhTrang.BackColor = System.Drawing.Color.White
        Me.txTinhTrang.Location = New System.Drawing.Point(453, 162)
        Me.txTinhTrang.Name = "txTinhTrang"
        Me.txTinhTrang.ReadOnly = True
        Me.txTinhTrang.Size = New System.Drawing.Size(142, 21)
        Me.txTinhTrang.TabIndex = 158
        Me.txTinhTrang.Tag = "50202"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(318, 166)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 17)
        Me.Label1.TabIndex = 157
        Me.Label1.Tag = "50204"
        Me.Label1.Text = "Tình trạng"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(20, 97)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 17)
        Me.Label4.TabIndex = 155
        Me.Label4.Tag = "50180"
        Me.Label4.Text = "Đối tượng"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txNoiKhamChua
        '
        Me.txNoiKhamChua.BackColor = System.Drawing.Color.White
        Me.txNoiKhamChua.Location = New System.Drawing.Point(117, 293)
        Me.txNoiKhamChua.Name = "txNoiKhamChua"
        Me.txNoiKhamChua.ReadOnly = True
        Me.txNoiKhamChua.Size = New System.Drawing.Size(482, 21)
        Me.txNoiKhamChua.TabIndex = 154
        Me.txNoiKhamChua.Tag = "50195"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(20, 295)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(97, 17)
        Me.Label2.TabIndex = 153
        Me.Label2.Tag = "50185"
        Me.Label2.Text = "Nơi khám chữa bệnh"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txID
        '
        Me.txID.BackColor = System.Drawing.Color.White
        Me.txID.Location = New System.Drawing.Point(117, 361)
        Me.txID.Name = "txID"
        Me.txID.ReadOnly = True
        Me.txID.Size = New System.Drawing.Size(31, 21)
        Me.txID.TabIndex = 148
        Me.txID.Visible = False
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(20, 88)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(401, 17)
        Me.Label18.TabIndex = 119
        Me.Label18.Tag = ""
        Me.Label18.Text = "TNG - TỪ ĐƠN VỊ KHÁC"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txToThamGia
        '
        Me.txToThamGia.BackColor = System.Drawing.Color.White
        Me.txToThamGia.Location = New System.Drawing.Point(693, 193)
        Me.txToThamGia.Name = "txToThamGia"
        Me.txToThamGia.ReadOnly = True
        Me.txToThamGia.Size = New System.Drawing.Size(97, 21)
        Me.txToThamGia.TabIndex = 115
        Me.txToThamGia.Tag = "51846"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(484, 347)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(133, 17)
        Me.Label17.TabIndex = 180
        Me.Label17.Tag = "50171"
        Me.Label17.Text = "Nơi khám chữa bệnh"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txPhongBanThamGia
        '
        Me.txPhongBanThamGia.BackColor = System.Drawing.Color.White
        Me.txPhongBanThamGia.Location = New System.Drawing.Point(452, 221)
        Me.txPhongBanThamGia.Name = "txPhongBanThamGia"
        Me.txPhongBanThamGia.ReadOnly = True
        Me.txPhongBanThamGia.Size = New System.Drawing.Size(338, 21)
        Me.txPhongBanThamGia.TabIndex = 114
        Me.txPhongBanThamGia.Tag = "51845"
        '
        'txChucVuThamGia
        '
        Me.txChucVuThamGia.BackColor = System.Drawing.Color.White
        Me.txChucVuThamGia.Location = New System.Drawing.Point(453, 193)
        Me.txChucVuThamGia.Name = "txChucVuThamGia"
        Me.txChucVuThamGia.ReadOnly = True
        Me.txChucVuThamGia.Size = New System.Drawing.Size(142, 21)
        Me.txChucVuThamGia.TabIndex = 113
        Me.txChucVuThamGia.Tag = "51844"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(319, 195)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(75, 17)
        Me.Label16.TabIndex = 112
        Me.Label16.Tag = "51208"
        Me.Label16.Text = "Chức vụ"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(318, 167)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(132, 17)
        Me.Label19.TabIndex = 111
        Me.Label19.Tag = "51207"
        Me.Label19.Text = "Công ty tham gia"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbCongTyThamGia
        '
        Me.tbCongTyThamGia.BackColor = System.Drawing.Color.White
        Me.tbCongTyThamGia.Location = New System.Drawing.Point(453, 164)
        Me.tbCongTyThamGia.Name = "tbCongTyThamGia"
        Me.tbCongTyThamGia.ReadOnly = True
        Me.tbCongTyThamGia.Size = New System.Drawing.Size(338, 21)
        Me.tbCongTyThamGia.TabIndex = 110
        Me.tbCongTyThamGia.Tag = "51843"
        '
        'tlsMenuCommon
        '
        Me.tlsMenuCommon.BackColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.tlsMenuCommon.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tlsMenuCommon.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAddNew, Me.Separator1, Me.mnuRefesh, Me.Separator2, Me.mnuDelete, Me.Separator3, Me.mnuFind, Me.mnuFindNext, Me.Separator4, Me.mnuLookup, Me.Separator5, Me.mnuSave, Me.Separator6, Me.mnuSaveNew, Me.Separator7, Me.mnuClose})
        Me.tlsMenuCommon.Location = New System.Drawing.Point(0, 0)
        Me.tlsMenuCommon.Name = "tlsMenuCommon"
        Me.tlsMenuCommon.Size = New System.Drawing.Size(797, 27)
        Me.tlsMenuCommon.TabIndex = 0
        '
        'mnuAddNew
        '
        Me.mnuAddNew.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.mnuAddNew.Image = Global.TELDARA.HumanResource.My.Resources.Resources.New_2
        Me.mnuAddNew.Name = "mnuAddNew"
        Me.mnuAddNew.Size = New System.Drawing.Size(23, 22)
        '
        'Separator1
        '
        Me.Separator1.Name = "Separator1"
        Me.Separator1.Size = New System.Drawing.Size(6, 25)
        '
        'mnuRefesh
        '
        Me.mnuRefesh.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.mnuRefesh.Image = Global.TELDARA.HumanResource.My.Resources.Resources.Undo_2
        Me.mnuRefesh.Name = "mnuRefesh"
        Me.mnuRefesh.Size = New System.Drawing.Size(23, 22)
        '
        'Separator2
        '
        Me.Separator2.Name = "Separator2"
        Me.Separator2.Size = New System.Drawing.Size(6, 25)
        '
        'mnuDelete
        '
        Me.mnuDelete.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.mnuDelete.Image = Global.TELDARA.HumanResource.My.Resources.Resources.Remove_2
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(23, 22)
        '
        'Separator3
        '
        Me.Separator3.Name = "Separator3"
        Me.Separator3.Size = New System.Drawing.Size(6, 25)
        '
        'mnuFind
        '
        Me.mnuFind.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.mnuFind.Image = Global.TELDARA.HumanResource.My.Resources.Resources.Find_2
        Me.mnuFind.Name = "mnuFind"
        Me.mnuFind.Size = New System.Drawing.Size(23, 22)
        '
        'mnuFindNext
        '
        Me.mnuFindNext.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.mnuFindNext.Image = Global.TELDARA.HumanResource.My.Resources.Resources.Find_2
        Me.mnuFindNext.Name = "mnuFindNext"
        Me.mnuFindNext.Size = New System.Drawing.Size(23, 22)
        '
        'Separator4
        '
        Me.Separator4.Name = "Separator4"
        Me.Separator4.Size = New System.Drawing.Size(6, 25)
        '
        'mnuLookup
        '
        Me.mnuLookup.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.mnuLookup.Image = Global.TELDARA.HumanResource.My.Resources.Resources.AutoFilter_2
        Me.mnuLookup.Name = "mnuLookup"
        Me.mnuLookup.Size = New System.Drawing.Size(23, 22)
        '
        'Separator5
        '
        Me.Separator5.Name = "Separator5"
        Me.Separator5.Size = New System.Drawing.Size(6, 25)
        '
        'mnuSave
        '
        Me.mnuSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.mnuSave.Image = Global.TELDARA.HumanResource.My.Resources.Resources.Save_2
        Me.mnuSave.Name = "mnuSave"
        Me.mnuSave.Size = New System.Drawing.Size(23, 22)
        '
        'Separator6
        '
        Me.Separator6.Name = "Separator6"
        Me.Separator6.Size = New System.Drawing.Size(6, 25)
        '
        'mnuSaveNew
        '
        Me.mnuSaveNew.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.mnuSaveNew.Image = Global.TELDARA.HumanResource.My.Resources.Resources.Add_2
        Me.mnuSaveNew.Name = "mnuSaveNew"
        Me.mnuSaveNew.Size = New System.Drawing.Size(23, 22)
        '
        'Separator7
        '
        Me.Separator7.Name = "Separator7"
        Me.Separator7.Size = New System.Drawing.Size(6, 25)
        '
        'mnuClose
        '
        Me.mnuClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.mnuClose.Image = Global.TELDARA.HumanResource.My.Resources.Resources.Exit_2
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.Size = New System.Drawing.Size(23, 22)
        '
        'tabDuLieuDetail
        '
        Me.tabDuLieuDetail.Controls.Add(Me.grDanhSach)
        Me.tabDuLieuDetail.Location = New System.Drawing.Point(1, 30)
        Me.tabDuLieuDetail.Name = "tabDuLieuDetail"
        Me.tabDuLieuDetail.Size = New System.Drawing.Size(797, 390)
        Me.tabDuLieuDetail.TabIndex = 72
        '
        'grDanhSach
        '
        Me.grDanhSach.AlternatingRows = True
        Me.grDanhSach.DisableFiltering = True
        Me.grDanhSach.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grDanhSach.ImageList = Nothing
        Me.grDanhSach.Location = New System.Drawing.Point(0, 0)
        Me.grDanhSach.Name = "grDanhSach"
        Me.grDanhSach.NumberCol = CType(1, Short)
        Me.grDanhSach.Size = New System.Drawing.Size(797, 390)
        Me.grDanhSach.TabIndex = 0
        Me.grDanhSach.UseGridCalculator = True
        '
        'calendarEdit1
        '
        Me.calendarEdit1.AutoSize = False
        Me.calendarEdit1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.calendarEdit1.Location = New System.Drawing.Point(389, 19)
        Me.calendarEdit1.Name = "calendarEdit1"
        Me.calendarEdit1.Size = New System.Drawing.Size(185, 19)
        Me.calendarEdit1.TabIndex = 64
        Me.calendarEdit1.Tag = "10406"
        '
        'tabDuLieuChung
        '
        Me.tabDuLieuChung.BoldTextOnChecked = True
        Me.tabDuLieuChung.Location = New System.Drawing.Point(0, 619)
        Me.tabDuLieuChung.Name = "tabDuLieuChung"
        Me.tabDuLieuChung.Pages.AddRange(New C1.Win.C1Command.C1DockingTabPage() {Me.tabDuLieuChungPage1})
        Me.tabDuLieuChung.ShowToolTips = True
        Me.tabDuLieuChung.Size = New System.Drawing.Size(797, 25)
        Me.tabDuLieuChung.TabIndex = 73
        Me.tabDuLieuChung.TabStyle = C1.Win.C1Command.TabStyleEnum.ShadedTabs
        '
        'tabDuLieuChungPage1
        '
        Me.tabDuLieuChungPage1.Controls.Add(Me.cbTrangThai)
        Me.tabDuLieuChungPage1.Controls.Add(Me.Label6)
        Me.tabDuLieuChungPage1.Location = New System.Drawing.Point(1, 23)
        Me.tabDuLieuChungPage1.Name = "tabDuLieuChungPage1"
        Me.tabDuLieuChungPage1.Size = New System.Drawing.Size(793, 1)
        Me.tabDuLieuChungPage1.TabIndex = 0
        '
        'cbTrangThai
        '
        Me.cbTrangThai.Enabled = False
        Me.cbTrangThai.Location = New System.Drawing.Point(336, 19)
        Me.cbTrangThai.Name = "cbTrangThai"
        Me.cbTrangThai.Size = New System.Drawing.Size(19, 24)
        Me.cbTrangThai.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(355, 25)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Sửa - Xóa"
        '
        'txQuocTich
        '
        Me.txQuocTich.AlternatingRows = True
        Me.txQuocTich.FilterBar = True
        Me.txQuocTich.ImageList = Nothing
        Me.txQuocTich.Location = New System.Drawing.Point(0, 0)
        Me.txQuocTich.Name = "txQuocTich"
        Me.txQuocTich.NumberCol = CType(1, Short)
        Me.txQuocTich.Size = New System.Drawing.Size(200, 66)
        Me.txQuocTich.TabIndex = 0
        Me.txQuocTich.UseGridCalculator = True
        '
        'mnuLookup16
        '
        Me.mnuLookup16.BackColor = System.Drawing.Color.Transparent
        Me.mnuLookup16.Controls.Add(Me.mnuLkLeftLine)
        Me.mnuLookup16.Controls.Add(Me.mnuLkRightLine)
        Me.mnuLookup16.Controls.Add(Me.mnuLkButtons16)
        Me.mnuLookup16.Location = New System.Drawing.Point(9, 5)
        Me.mnuLookup16.Name = "mnuLookup16"
        Me.mnuLookup16.Size = New System.Drawing.Size(112, 16)
        Me.mnuLookup16.TabIndex = 0
        '
        'mnuLkLeftLine
        '
        Me.mnuLkLeftLine.BackColor = System.Drawing.Color.Transparent
        Me.mnuLkLeftLine.Dock = System.Windows.Forms.DockStyle.Left
        Me.mnuLkLeftLine.Image = Global.TELDARA.HumanResource.My.Resources.Resources.left_line
        Me.mnuLkLeftLine.Location = New System.Drawing.Point(0, 0)
        Me.mnuLkLeftLine.Name = "mnuLkLeftLine"
        Me.mnuLkLeftLine.Size = New System.Drawing.Size(2, 16)
        Me.mnuLkLeftLine.TabIndex = 1
        Me.mnuLkLeftLine.TabStop = False
        '
        'mnuLkRightLine
        '
        Me.mnuLkRightLine.BackColor = System.Drawing.Color.Transparent
        Me.mnuLkRightLine.Dock = System.Windows.Forms.DockStyle.Right
        Me.mnuLkRightLine.Image = Global.TELDARA.HumanResource.My.Resources.Resources.right_line
        Me.mnuLkRightLine.Location = New System.Drawing.Point(110, 0)
        Me.mnuLkRightLine.Name = "mnuLkRightLine"
        Me.mnuLkRightLine.Size = New System.Drawing.Size(2, 16)
        Me.mnuLkRightLine.TabIndex = 2
        Me.mnuLkRightLine.TabStop = False
        '
        'mnuLkButtons16
        '
        Me.mnuLkButtons16.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.mnuLkButtons16.BackColor = System.Drawing.Color.Transparent
        Me.mnuLkButtons16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mnuLkButtons16.DropDownArrows = True
        Me.mnuLkButtons16.ImageList = Me.tbImages16
        Me.mnuLkButtons16.Location = New System.Drawing.Point(0, 0)
        Me.mnuLkButtons16.Name = "mnuLkButtons16"
        Me.mnuLkButtons16.Size = New System.Drawing.Size(112, 16)
        Me.mnuLkButtons16.TabIndex = 0
        '
        'tbImages16
        '
        Me.tbImages16.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.tbImages16.ImageSize = New System.Drawing.Size(16, 16)
        Me.tbImages16.TransparentColor = System.Drawing.Color.Transparent
        '
        'ErrorHiden
        '
        Me.ErrorHiden.ContainerControl = Me
        '
        'QuaTrinhBHXHForm
        '
        Me.ClientSize = New System.Drawing.Size(797, 647)
        Me.Controls.Add(Me.tabDuLieuChung)
        Me.Controls.Add(Me.tabDuLieuDetail)
        Me.Controls.Add(Me.pnViewInfo)
        Me.Controls.Add(Me.pnViewHeader)
        Me.Location = New System.Drawing.Point(0, 622)
        Me.MinSkinSize = New System.Drawing.Size(547, 569)
        Me.Name = "QuaTrinhBHXHForm"
        Me.SkinSizeConfig = True
        Me.ToolBar = Me.tlsMenuCommon
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnViewHeader.ResumeLayout(False)
        Me.pnViewInfo.ResumeLayout(False)
        Me.pnViewInfo.PerformLayout()
        CType(Me.dtNgayGiamTheoQD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtNgayTangTheoQD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlsMenuCommon.ResumeLayout(False)
        Me.tlsMenuCommon.PerformLayout()
        Me.tabDuLieuDetail.ResumeLayout(False)
        CType(Me.calendarEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabDuLieuChung, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDuLieuChung.ResumeLayout(False)
        Me.tabDuLieuChungPage1.ResumeLayout(False)
        CType(Me.txQuocTich, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuLookup16.ResumeLayout(False)
        InitLayoutNames()
        Me.ResumeLayout(False)

    End Sub

#End Region

    Private WithEvents pnViewHeader As System.Windows.Forms.Panel

    Private WithEvents lsHeader_Name As System.Windows.Forms.Label

    Private WithEvents pnViewInfo As System.Windows.Forms.Panel

    Private WithEvents calendarEdit1 As C1.Win.C1Input.C1DateEdit

    Private WithEvents tabDuLieuChung As C1.Win.C1Command.C1DockingTab

    Private WithEvents tabDuLieuChungPage1 As C1.Win.C1Command.C1DockingTabPage

    Private WithEvents mnuClose As System.Windows.Forms.ToolStripButton

    Private WithEvents mnuSaveNew As System.Windows.Forms.ToolStripButton

    Private WithEvents mnuSave As System.Windows.Forms.ToolStripButton

    Private WithEvents mnuLookup As System.Windows.Forms.ToolStripButton

    Private WithEvents mnuFindNext As System.Windows.Forms.ToolStripButton

    Private WithEvents mnuFind As System.Windows.Forms.ToolStripButton

    Private WithEvents mnuDelete As System.Windows.Forms.ToolStripButton

    Private WithEvents mnuRefesh As System.Windows.Forms.ToolStripButton

    Private WithEvents mnuAddNew As System.Windows.Forms.ToolStripButton

    Private WithEvents Separator1 As System.Windows.Forms.ToolStripSeparator

    Private WithEvents Separator2 As System.Windows.Forms.ToolStripSeparator

    Private WithEvents Separator3 As System.Windows.Forms.ToolStripSeparator

    Private WithEvents Separator4 As System.Windows.Forms.ToolStripSeparator

    Private WithEvents Separator5 As System.Windows.Forms.ToolStripSeparator

    Private WithEvents Separator6 As System.Windows.Forms.ToolStripSeparator

    Private WithEvents Separator7 As System.Windows.Forms.ToolStripSeparator

    Private WithEvents txID As System.Windows.Forms.TextBox

    Private WithEvents tlsMenuCommon As System.Windows.Forms.ToolStrip

    Private WithEvents tabDuLieuDetail As C1.Win.C1Command.C1DockingTabPage

    Private WithEvents grDanhSach As TELDARA.Controls.GridControl

    Private WithEvents cbTrangThai As System.Windows.Forms.CheckBox

    Private WithEvents Label6 As System.Windows.Forms.Label

    Private WithEvents txQuocTich As TELDARA.Controls.GridControl

    Private WithEvents mnuLookup16 As System.Windows.Forms.Panel

    Private WithEvents tbImages16 As System.Windows.Forms.ImageList

    Private WithEvents mnuLkButtons16 As System.Windows.Forms.ToolBar

    Private WithEvents mnuLkLeftLine As System.Windows.Forms.PictureBox

    Private WithEvents mnuLkRightLine As System.Windows.Forms.PictureBox

    Private WithEvents Label18 As System.Windows.Forms.Label

    Private WithEvents txToThamGia As System.Windows.Forms.TextBox

    Private WithEvents Label17 As System.Windows.Forms.Label

    Private WithEvents txPhongBanThamGia As System.Windows.Forms.TextBox

    Private WithEvents txChucVuThamGia As System.Windows.Forms.TextBox

    Private WithEvents Label16 As System.Windows.Forms.Label

    Private WithEvents Label19 As System.Windows.Forms.Label

    Private WithEvents tbCongTyThamGia As System.Windows.Forms.TextBox

    Private WithEvents txDoiTuong As System.Windows.Forms.TextBox

    Private WithEvents txMaSoThe As System.Windows.Forms.TextBox

    Private WithEvents Label5 As System.Windows.Forms.Label

    Private WithEvents txTrangThai As System.Windows.Forms.TextBox

    Private WithEvents Label12 As System.Windows.Forms.Label

    Private WithEvents txHuyen As System.Windows.Forms.TextBox

    Private WithEvents Label3 As System.Windows.Forms.Label

    Private WithEvents txTinhTrang As System.Windows.Forms.TextBox

    Private WithEvents Label1 As System.Windows.Forms.Label

    Private WithEvents Label4 As System.Windows.Forms.Label

    Private WithEvents txNoiKhamChua As System.Windows.Forms.TextBox

    Private WithEvents Label2 As System.Windows.Forms.Label

    Private WithEvents lkNoiKC As TELDARA.Controls.BitsComboBox

    Private WithEvents Label8 As System.Windows.Forms.Label

    Private WithEvents lkLoaiThe As TELDARA.Controls.BitsComboBox

    Private WithEvents Label7 As System.Windows.Forms.Label

    Private WithEvents txNgayGiamTheoQD As System.Windows.Forms.TextBox

    Private WithEvents Label13 As System.Windows.Forms.Label

    Private WithEvents dtNgayTangTheoQD As C1.Win.C1Input.C1DateEdit

    Private WithEvents Label9 As System.Windows.Forms.Label

    Private WithEvents dtNgayGiamTheoQD As C1.Win.C1Input.C1DateEdit

    Private WithEvents Label14 As System.Windows.Forms.Label

    Private WithEvents txToTT As System.Windows.Forms.TextBox

    Private WithEvents ErrorHiden As ErrorProvider
End Class
