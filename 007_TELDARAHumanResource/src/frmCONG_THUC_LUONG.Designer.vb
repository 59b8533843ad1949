Partial Class frmCONG_THUC_LUONG
    Inherits TELDARA.CoreLib.FormBase16

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCONG_THUC_LUONG))
        Me.components = New System.ComponentModel.Container()
        Me.lblCONG_THUC = New System.Windows.Forms.Label()
        Me.grpMain = New System.Windows.Forms.GroupBox()
        Me.cboDON_VI = New TELDARA.Controls.BitsComboBox()
        Me.lblDON_VI = New System.Windows.Forms.Label()
        Me.cboCAP_BAC = New TELDARA.Controls.BitsComboBox()
        Me.lblCAP_BAC = New System.Windows.Forms.Label()
        Me.grdCONG_THUC_LUONG = New TELDARA.Controls.GridControl()
        Me.LabelControl5 = New System.Windows.Forms.Label()
        Me.LabelControl1 = New System.Windows.Forms.Label()
        Me.cmdEditCON_THUC_NGHI_PHEP = New System.Windows.Forms.Button()
        Me.cmdEditBANG_LUONG_DU_SINH = New System.Windows.Forms.Button()
        Me.cmdEditCON_THUC_TT = New System.Windows.Forms.Button()
        Me.lblTU_DEN = New System.Windows.Forms.Label()
        Me.lblTINH_THUE = New System.Windows.Forms.Label()
        Me.cmdEditCONG_THUC_LV = New System.Windows.Forms.Button()
        Me.cmdEditTINH_THUE = New System.Windows.Forms.Button()
        Me.cmdEditBAO_HIEM = New System.Windows.Forms.Button()
        Me.LabelControl6 = New System.Windows.Forms.Label()
        Me.btnEDIT_CAP_BAC = New System.Windows.Forms.Button()
        Me.lblBAO_HIEM = New System.Windows.Forms.Label()
        Me.cmdEditCONG_THUC_TT = New System.Windows.Forms.Button()
        Me.lblCHEDO = New System.Windows.Forms.Label()
        Me.lblLOAI2 = New System.Windows.Forms.Label()
        Me.lblGIOI_HAN_THAI_SAN = New System.Windows.Forms.Label()
        Me.cmdEditCONG_THUC_CD = New System.Windows.Forms.Button()
        Me.lblGIO_LAM_THEM = New System.Windows.Forms.Label()
        Me.lblCONG_THUC_TT = New System.Windows.Forms.Label()
        Me.lblCONG_THUC_LAM_VIEC = New System.Windows.Forms.Label()
        Me.cmdXoaCONG_THUC_TT = New System.Windows.Forms.Button()
        Me.cmdXoaCONG_THUC_CD = New System.Windows.Forms.Button()
        Me.cmdXoaCONG_THUC_LV = New System.Windows.Forms.Button()
        Me.cmdXoaTINH_THUE = New System.Windows.Forms.Button()
        Me.cmdXoaBAO_HIEM = New System.Windows.Forms.Button()
        Me.cmdXoaLOAI_HINH_LAM_VIEC = New System.Windows.Forms.Button()
        Me.txtGHI_CHU = New System.Windows.Forms.TextBox()
        Me.lblGHI_CHU = New System.Windows.Forms.Label()
        Me.cboNGHI_PHEP_BU = New TELDARA.Controls.BitsComboBox()
        Me.cboNGHI_BAO_HIEM = New TELDARA.Controls.BitsComboBox()
        Me.lblNGHI_PHEP_BU = New System.Windows.Forms.Label()
        Me.lblNGHI_BAO_HIEM = New System.Windows.Forms.Label()
        Me.cmdEditCONG_THUC_CODE = New System.Windows.Forms.Button()
        Me.txtCONG_THUC_CODE = New System.Windows.Forms.TextBox()
        Me.lblCONG_THUC_CODE = New System.Windows.Forms.Label()
        Me.cboGIO_LAM_VIEC = New TELDARA.Controls.BitsComboBox()
        Me.grpChedoLuong = New System.Windows.Forms.GroupBox()
        Me.cmdEditGIOI_HAN_THAI_SAN = New System.Windows.Forms.Button()
        Me.lblGIO_LON_NHAT = New System.Windows.Forms.Label()
        Me.cboGIO_LN = New TELDARA.Controls.BitsComboBox()
        Me.dtpDEN_NGAY = New TELDARA.Controls.BitsDate()
        Me.dtpTU_NGAY = New TELDARA.Controls.BitsDate()
        Me.lblTEN_CHE_DO_LUONG = New System.Windows.Forms.Label()
        Me.cboCHE_DO_LUONG = New TELDARA.Controls.BitsComboBox()
        Me.cmdEditCHE_DO_LUONG = New System.Windows.Forms.Button()
        Me.btnEXECUTE = New System.Windows.Forms.Button()
        Me.grpLoaiCongThuc = New System.Windows.Forms.GroupBox()
        Me.cmdDelCONG_THUC_LUONG = New System.Windows.Forms.Button()
        Me.cmdEditCONG_THUC_LUONG = New System.Windows.Forms.Button()
        Me.cmdAddNewLOAI_HINH_LAM_VIEC = New System.Windows.Forms.Button()
        Me.imgIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdToolBarTask = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.grpMain.SuspendLayout()
        CType(Me.grdCONG_THUC_LUONG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpLoaiCongThuc.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCONG_THUC
        '
        Me.lblCONG_THUC.AutoSize = True
        Me.lblCONG_THUC.Location = New System.Drawing.Point(4, 20)
        Me.lblCONG_THUC.Name = "lblCONG_THUC"
        Me.lblCONG_THUC.Size = New System.Drawing.Size(94, 16)
        Me.lblCONG_THUC.TabIndex = 0
        Me.lblCONG_THUC.Text = "Công thức chính"
        Me.lblCONG_THUC.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'grpMain
        '
        Me.grpMain.BackColor = System.Drawing.Color.Transparent
        Me.grpMain.Controls.Add(Me.cboDON_VI)
        Me.grpMain.Controls.Add(Me.lblDON_VI)
        Me.grpMain.Controls.Add(Me.cboCAP_BAC)
        Me.grpMain.Controls.Add(Me.lblCAP_BAC)
        Me.grpMain.Controls.Add(Me.grdCONG_THUC_LUONG)
        Me.grpMain.Controls.Add(Me.LabelControl5)
        Me.grpMain.Controls.Add(Me.LabelControl1)
        Me.grpMain.Controls.Add(Me.cmdEditCON_THUC_NGHI_PHEP)
        Me.grpMain.Controls.Add(Me.cmdEditBANG_LUONG_DU_SINH)
        Me.grpMain.Controls.Add(Me.cmdEditCON_THUC_TT)
        Me.grpMain.Controls.Add(Me.lblTU_DEN)
        Me.grpMain.Controls.Add(Me.lblTINH_THUE)
        Me.grpMain.Controls.Add(Me.cmdEditCONG_THUC_LV)
        Me.grpMain.Controls.Add(Me.cmdEditTINH_THUE)
        Me.grpMain.Controls.Add(Me.cmdEditBAO_HIEM)
        Me.grpMain.Controls.Add(Me.LabelControl6)
        Me.grpMain.Controls.Add(Me.btnEDIT_CAP_BAC)
        Me.grpMain.Controls.Add(Me.lblBAO_HIEM)
        Me.grpMain.Controls.Add(Me.cmdEditCONG_THUC_TT)
        Me.grpMain.Controls.Add(Me.lblCHEDO)
        Me.grpMain.Controls.Add(Me.lblLOAI2)
        Me.grpMain.Controls.Add(Me.lblGIOI_HAN_THAI_SAN)
        Me.grpMain.Controls.Add(Me.cmdEditCONG_THUC_CD)
        Me.grpMain.Controls.Add(Me.lblGIO_LAM_THEM)
        Me.grpMain.Controls.Add(Me.lblCONG_THUC_TT)
        Me.grpMain.Controls.Add(Me.lblCONG_THUC_LAM_VIEC)
        Me.grpMain.Controls.Add(Me.cmdXoaCONG_THUC_TT)
        Me.grpMain.Controls.Add(Me.cmdXoaCONG_THUC_CD)
        Me.grpMain.Controls.Add(Me.cmdXoaCONG_THUC_LV)
        Me.grpMain.Controls.Add(Me.cmdXoaTINH_THUE)
        Me.grpMain.Controls.Add(Me.cmdXoaBAO_HIEM)
        Me.grpMain.Controls.Add(Me.cmdXoaLOAI_HINH_LAM_VIEC)
        Me.grpMain.Controls.Add(Me.txtGHI_CHU)
        Me.grpMain.Controls.Add(Me.lblGHI_CHU)
        Me.grpMain.Controls.Add(Me.cboNGHI_PHEP_BU)
        Me.grpMain.Controls.Add(Me.cboNGHI_BAO_HIEM)
        Me.grpMain.Controls.Add(Me.lblNGHI_PHEP_BU)
        Me.grpMain.Controls.Add(Me.lblNGHI_BAO_HIEM)
        Me.grpMain.Controls.Add(Me.cmdEditCONG_THUC_CODE)
        Me.grpMain.Controls.Add(Me.txtCONG_THUC_CODE)
        Me.grpMain.Controls.Add(Me.lblCONG_THUC_CODE)
        Me.grpMain.Controls.Add(Me.cboGIO_LAM_VIEC)
        Me.grpMain.Location = New System.Drawing.Point(4, 488)
        Me.grpMain.Name = "grpMain"
        Me.grpMain.Size = New System.Drawing.Size(780, 52)
        Me.grpMain.TabIndex = 1
        Me.grpMain.TabStop = False
        '
        'cboDON_VI
        '
        Me.cboDON_VI.BoundDataMember = Nothing
        Me.cboDON_VI.DataSource = Nothing
        Me.cboDON_VI.FillMode = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Manual
        Me.cboDON_VI.Location = New System.Drawing.Point(240, 416)
        Me.cboDON_VI.Name = "cboDON_VI"
        Me.cboDON_VI.OutputMember = Nothing
        Me.cboDON_VI.Size = New System.Drawing.Size(96, 28)
        Me.cboDON_VI.TabIndex = 25
        Me.cboDON_VI.TextDataMember = Nothing
        '
        'lblDON_VI
        '
        Me.lblDON_VI.AutoSize = True
        Me.lblDON_VI.Location = New System.Drawing.Point(240, 396)
        Me.lblDON_VI.Name = "lblDON_VI"
        Me.lblDON_VI.Size = New System.Drawing.Size(40, 16)
        Me.lblDON_VI.TabIndex = 24
        Me.lblDON_VI.Text = "Theo"
        '
        'cboCAP_BAC
        '
        Me.cboCAP_BAC.BoundDataMember = Nothing
        Me.cboCAP_BAC.DataSource = Nothing
        Me.cboCAP_BAC.FillMode = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Manual
        Me.cboCAP_BAC.Location = New System.Drawing.Point(712, 132)
        Me.cboCAP_BAC.Name = "cboCAP_BAC"
        Me.cboCAP_BAC.OutputMember = Nothing
        Me.cboCAP_BAC.Size = New System.Drawing.Size(99, 16)
        Me.cboCAP_BAC.TabIndex = 23
        Me.cboCAP_BAC.TextDataMember = Nothing
        Me.cboCAP_BAC.Visible = False
        '
        'lblCAP_BAC
        '
        Me.lblCAP_BAC.AutoSize = True
        Me.lblCAP_BAC.Location = New System.Drawing.Point(712, 112)
        Me.lblCAP_BAC.Name = "lblCAP_BAC"
        Me.lblCAP_BAC.Size = New System.Drawing.Size(64, 16)
        Me.lblCAP_BAC.TabIndex = 22
        Me.lblCAP_BAC.Text = "Cấp bậc"
        Me.lblCAP_BAC.Visible = False
        '
        'grdCONG_THUC_LUONG
        '
        Me.grdCONG_THUC_LUONG.AllowSelection = False
        Me.grdCONG_THUC_LUONG.ColumnInfo = resources.GetString("grdCONG_THUC_LUONG.ColumnInfo")
        Me.grdCONG_THUC_LUONG.Col = 0
        Me.grdCONG_THUC_LUONG.CultureType = TELDARA.Controls.GridControl.enmCultureType.US
        Me.grdCONG_THUC_LUONG.DataMember = Nothing
        Me.grdCONG_THUC_LUONG.DataSource = Nothing
        Me.grdCONG_THUC_LUONG.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.grdCONG_THUC_LUONG.HighLightRow = True
        Me.grdCONG_THUC_LUONG.Location = New System.Drawing.Point(4, 20)
        Me.grdCONG_THUC_LUONG.Name = "grdCONG_THUC_LUONG"
        Me.grdCONG_THUC_LUONG.NumberFormat = TELDARA.Controls.GridControl.enmNumberFormat.Standard
        Me.grdCONG_THUC_LUONG.Row = 0
        Me.grdCONG_THUC_LUONG.RowAutoSizing = True
        Me.grdCONG_THUC_LUONG.SearchAllCols = False
        Me.grdCONG_THUC_LUONG.SearchColumn = Nothing
        Me.grdCONG_THUC_LUONG.SearchString = Nothing
        Me.grdCONG_THUC_LUONG.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdCONG_THUC_LUONG.ShowColumnHeader = True
        Me.grdCONG_THUC_LUONG.ShowSearchPanel = False
        Me.grdCONG_THUC_LUONG.Size = New System.Drawing.Size(288, 392)
        Me.grdCONG_THUC_LUONG.SortCompareEnable = False
        Me.grdCONG_THUC_LUONG.SortedColumnIndex = -1
        Me.grdCONG_THUC_LUONG.TabIndex = 0
        '
        'LabelControl5
        '
        Me.LabelControl5.AutoSize = True
        Me.LabelControl5.BackColor = System.Drawing.Color.Transparent
        Me.LabelControl5.Location = New System.Drawing.Point(4, 0)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(88, 16)
        Me.LabelControl5.TabIndex = 0
        Me.LabelControl5.Text = "Danh sách cột"
        '
        'LabelControl1
        '
        Me.LabelControl1.AutoSize = True
        Me.LabelControl1.Location = New System.Drawing.Point(888, 20)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(18, 16)
        Me.LabelControl1.TabIndex = 28
        Me.LabelControl1.Text = "Từ"
        '
        'cmdEditCON_THUC_NGHI_PHEP
        '
        Me.cmdEditCON_THUC_NGHI_PHEP.Image = CType(resources.GetObject("cmdEditCON_THUC_NGHI_PHEP.Image"), System.Drawing.Image)
        Me.cmdEditCON_THUC_NGHI_PHEP.Location = New System.Drawing.Point(108, 416)
        Me.cmdEditCON_THUC_NGHI_PHEP.Name = "cmdEditCON_THUC_NGHI_PHEP"
        Me.cmdEditCON_THUC_NGHI_PHEP.Size = New System.Drawing.Size(28, 28)
        Me.cmdEditCON_THUC_NGHI_PHEP.TabIndex = 15
        Me.cmdEditCON_THUC_NGHI_PHEP.Tag = "5"
        '
        'cmdEditBANG_LUONG_DU_SINH
        '
        Me.cmdEditBANG_LUONG_DU_SINH.Image = CType(resources.GetObject("cmdEditBANG_LUONG_DU_SINH.Image"), System.Drawing.Image)
        Me.cmdEditBANG_LUONG_DU_SINH.Location = New System.Drawing.Point(240, 136)
        Me.cmdEditBANG_LUONG_DU_SINH.Name = "cmdEditBANG_LUONG_DU_SINH"
        Me.cmdEditBANG_LUONG_DU_SINH.Size = New System.Drawing.Size(28, 28)
        Me.cmdEditBANG_LUONG_DU_SINH.TabIndex = 11
        Me.cmdEditBANG_LUONG_DU_SINH.Tag = "6"
        '
        'cmdEditCON_THUC_TT
        '
        Me.cmdEditCON_THUC_TT.Image = CType(resources.GetObject("cmdEditCON_THUC_TT.Image"), System.Drawing.Image)
        Me.cmdEditCON_THUC_TT.Location = New System.Drawing.Point(436, 416)
        Me.cmdEditCON_THUC_TT.Name = "cmdEditCON_THUC_TT"
        Me.cmdEditCON_THUC_TT.Size = New System.Drawing.Size(28, 28)
        Me.cmdEditCON_THUC_TT.TabIndex = 19
        Me.cmdEditCON_THUC_TT.Tag = "8"
        '
        'lblTU_DEN
        '
        Me.lblTU_DEN.AutoSize = True
        Me.lblTU_DEN.Location = New System.Drawing.Point(836, 20)
        Me.lblTU_DEN.Name = "lblTU_DEN"
        Me.lblTU_DEN.Size = New System.Drawing.Size(50, 16)
        Me.lblTU_DEN.TabIndex = 20
        Me.lblTU_DEN.Text = "Hiệu lực"
        '
        'lblTINH_THUE
        '
        Me.lblTINH_THUE.AutoSize = True
        Me.lblTINH_THUE.Location = New System.Drawing.Point(440, 372)
        Me.lblTINH_THUE.Name = "lblTINH_THUE"
        Me.lblTINH_THUE.Size = New System.Drawing.Size(33, 16)
        Me.lblTINH_THUE.TabIndex = 16
        Me.lblTINH_THUE.Text = "Thuế"
        '
        'cmdEditCONG_THUC_LV
        '
        Me.cmdEditCONG_THUC_LV.Image = CType(resources.GetObject("cmdEditCONG_THUC_LV.Image"), System.Drawing.Image)
        Me.cmdEditCONG_THUC_LV.Location = New System.Drawing.Point(616, 136)
        Me.cmdEditCONG_THUC_LV.Name = "cmdEditCONG_THUC_LV"
        Me.cmdEditCONG_THUC_LV.Size = New System.Drawing.Size(28, 28)
        Me.cmdEditCONG_THUC_LV.TabIndex = 9
        Me.cmdEditCONG_THUC_LV.Tag = "4"
        '
        'cmdEditTINH_THUE
        '
        Me.cmdEditTINH_THUE.Image = CType(resources.GetObject("cmdEditTINH_THUE.Image"), System.Drawing.Image)
        Me.cmdEditTINH_THUE.Location = New System.Drawing.Point(536, 368)
        Me.cmdEditTINH_THUE.Name = "cmdEditTINH_THUE"
        Me.cmdEditTINH_THUE.Size = New System.Drawing.Size(28, 28)
        Me.cmdEditTINH_THUE.TabIndex = 17
        Me.cmdEditTINH_THUE.Tag = "7"
        '
        'cmdEditBAO_HIEM
        '
        Me.cmdEditBAO_HIEM.Image = CType(resources.GetObject("cmdEditBAO_HIEM.Image"), System.Drawing.Image)
        Me.cmdEditBAO_HIEM.Location = New System.Drawing.Point(536, 312)
        Me.cmdEditBAO_HIEM.Name = "cmdEditBAO_HIEM"
        Me.cmdEditBAO_HIEM.Size = New System.Drawing.Size(28, 28)
        Me.cmdEditBAO_HIEM.TabIndex = 13
        Me.cmdEditBAO_HIEM.Tag = "3"
        '
        'LabelControl6
        '
        Me.LabelControl6.AutoSize = True
        Me.LabelControl6.Location = New System.Drawing.Point(764, 20)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(65, 16)
        Me.LabelControl6.TabIndex = 26
        Me.LabelControl6.Text = "Loại/Cấp "
        '
        'btnEDIT_CAP_BAC
        '
        Me.btnEDIT_CAP_BAC.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnEDIT_CAP_BAC.Image = CType(resources.GetObject("btnEDIT_CAP_BAC.Image"), System.Drawing.Image)
        Me.btnEDIT_CAP_BAC.Location = New System.Drawing.Point(752, 16)
        Me.btnEDIT_CAP_BAC.Name = "btnEDIT_CAP_BAC"
        Me.btnEDIT_CAP_BAC.Size = New System.Drawing.Size(28, 32)
        Me.btnEDIT_CAP_BAC.TabIndex = 27
        Me.btnEDIT_CAP_BAC.Tag = "14"
        Me.btnEDIT_CAP_BAC.Visible = False
        '
        'lblBAO_HIEM
        '
        Me.lblBAO_HIEM.AutoSize = True
        Me.lblBAO_HIEM.Location = New System.Drawing.Point(440, 300)
        Me.lblBAO_HIEM.Name = "lblBAO_HIEM"
        Me.lblBAO_HIEM.Size = New System.Drawing.Size(55, 16)
        Me.lblBAO_HIEM.TabIndex = 8
        Me.lblBAO_HIEM.Text = "Bảo hiểm"
        '
        'cmdEditCONG_THUC_TT
        '
        Me.cmdEditCONG_THUC_TT.Image = CType(resources.GetObject("cmdEditCONG_THUC_TT.Image"), System.Drawing.Image)
        Me.cmdEditCONG_THUC_TT.Location = New System.Drawing.Point(504, 416)
        Me.cmdEditCONG_THUC_TT.Name = "cmdEditCONG_THUC_TT"
        Me.cmdEditCONG_THUC_TT.Size = New System.Drawing.Size(28, 28)
        Me.cmdEditCONG_THUC_TT.TabIndex = 21
        Me.cmdEditCONG_THUC_TT.Tag = "9"
        '
        'lblCHEDO
        '
        Me.lblCHEDO.AutoSize = True
        Me.lblCHEDO.Location = New System.Drawing.Point(308, 372)
        Me.lblCHEDO.Name = "lblCHEDO"
        Me.lblCHEDO.Size = New System.Drawing.Size(56, 16)
        Me.lblCHEDO.TabIndex = 14
        Me.lblCHEDO.Text = "Nghỉ P/B"
        '
        'lblLOAI2
        '
        Me.lblLOAI2.AutoSize = True
        Me.lblLOAI2.Location = New System.Drawing.Point(440, 412)
        Me.lblLOAI2.Name = "lblLOAI2"
        Me.lblLOAI2.Size = New System.Drawing.Size(59, 16)
        Me.lblLOAI2.TabIndex = 18
        Me.lblLOAI2.Text = "Thực tế 2"
        '
        'lblGIOI_HAN_THAI_SAN
        '
        Me.lblGIOI_HAN_THAI_SAN.AutoSize = True
        Me.lblGIOI_HAN_THAI_SAN.Location = New System.Drawing.Point(708, 300)
        Me.lblGIOI_HAN_THAI_SAN.Name = "lblGIOI_HAN_THAI_SAN"
        Me.lblGIOI_HAN_THAI_SAN.Size = New System.Drawing.Size(46, 16)
        Me.lblGIOI_HAN_THAI_SAN.TabIndex = 26
        Me.lblGIOI_HAN_THAI_SAN.Text = "Thai sản"
        Me.lblGIOI_HAN_THAI_SAN.Visible = False
        '
        'cmdEditCONG_THUC_CD
        '
        Me.cmdEditCONG_THUC_CD.Image = CType(resources.GetObject("cmdEditCONG_THUC_CD.Image"), System.Drawing.Image)
        Me.cmdEditCONG_THUC_CD.Location = New System.Drawing.Point(408, 16)
        Me.cmdEditCONG_THUC_CD.Name = "cmdEditCONG_THUC_CD"
        Me.cmdEditCONG_THUC_CD.Size = New System.Drawing.Size(28, 28)
        Me.cmdEditCONG_THUC_CD.TabIndex = 3
        Me.cmdEditCONG_THUC_CD.Tag = "2"
        '
        'lblGIO_LAM_THEM
        '
        Me.lblGIO_LAM_THEM.AutoSize = True
        Me.lblGIO_LAM_THEM.Location = New System.Drawing.Point(612, 440)
        Me.lblGIO_LAM_THEM.Name = "lblGIO_LAM_THEM"
        Me.lblGIO_LAM_THEM.Size = New System.Drawing.Size(51, 16)
        Me.lblGIO_LAM_THEM.TabIndex = 24
        Me.lblGIO_LAM_THEM.Text = "Loại h/c"
        '
        'lblCONG_THUC_TT
        '
        Me.lblCONG_THUC_TT.AutoSize = True
        Me.lblCONG_THUC_TT.Location = New System.Drawing.Point(440, 392)
        Me.lblCONG_THUC_TT.Name = "lblCONG_THUC_TT"
        Me.lblCONG_THUC_TT.Size = New System.Drawing.Size(59, 16)
        Me.lblCONG_THUC_TT.TabIndex = 20
        Me.lblCONG_THUC_TT.Text = "Thực tế 1"
        '
        'lblCONG_THUC_LAM_VIEC
        '
        Me.lblCONG_THUC_LAM_VIEC.AutoSize = True
        Me.lblCONG_THUC_LAM_VIEC.Location = New System.Drawing.Point(612, 116)
        Me.lblCONG_THUC_LAM_VIEC.Name = "lblCONG_THUC_LAM_VIEC"
        Me.lblCONG_THUC_LAM_VIEC.Size = New System.Drawing.Size(33, 16)
        Me.lblCONG_THUC_LAM_VIEC.TabIndex = 6
        Me.lblCONG_THUC_LAM_VIEC.Text = "R/C"
        '
        'cmdXoaCONG_THUC_TT
        '
        Me.cmdXoaCONG_THUC_TT.Image = CType(resources.GetObject("cmdXoaCONG_THUC_TT.Image"), System.Drawing.Image)
        Me.cmdXoaCONG_THUC_TT.Location = New System.Drawing.Point(504, 388)
        Me.cmdXoaCONG_THUC_TT.Name = "cmdXoaCONG_THUC_TT"
        Me.cmdXoaCONG_THUC_TT.Size = New System.Drawing.Size(28, 24)
        Me.cmdXoaCONG_THUC_TT.TabIndex = 22
        Me.cmdXoaCONG_THUC_TT.Tag = "13"
        '
        'cmdXoaCONG_THUC_CD
        '
        Me.cmdXoaCONG_THUC_CD.Image = CType(resources.GetObject("cmdXoaCONG_THUC_CD.Image"), System.Drawing.Image)
        Me.cmdXoaCONG_THUC_CD.Location = New System.Drawing.Point(308, 344)
        Me.cmdXoaCONG_THUC_CD.Name = "cmdXoaCONG_THUC_CD"
        Me.cmdXoaCONG_THUC_CD.Size = New System.Drawing.Size(28, 24)
        Me.cmdXoaCONG_THUC_CD.TabIndex = 10
        Me.cmdXoaCONG_THUC_CD.Tag = "12"
        '
        'cmdXoaCONG_THUC_LV
        '
        Me.cmdXoaCONG_THUC_LV.Image = CType(resources.GetObject("cmdXoaCONG_THUC_LV.Image"), System.Drawing.Image)
        Me.cmdXoaCONG_THUC_LV.Location = New System.Drawing.Point(648, 112)
        Me.cmdXoaCONG_THUC_LV.Name = "cmdXoaCONG_THUC_LV"
        Me.cmdXoaCONG_THUC_LV.Size = New System.Drawing.Size(28, 24)
        Me.cmdXoaCONG_THUC_LV.TabIndex = 7
        Me.cmdXoaCONG_THUC_LV.Tag = "10"
        '
        'cmdXoaTINH_THUE
        '
        Me.cmdXoaTINH_THUE.Image = CType(resources.GetObject("cmdXoaTINH_THUE.Image"), System.Drawing.Image)
        Me.cmdXoaTINH_THUE.Location = New System.Drawing.Point(568, 364)
        Me.cmdXoaTINH_THUE.Name = "cmdXoaTINH_THUE"
        Me.cmdXoaTINH_THUE.Size = New System.Drawing.Size(28, 24)
        Me.cmdXoaTINH_THUE.TabIndex = 18
        Me.cmdXoaTINH_THUE.Tag = "14"
        '
        'cmdXoaBAO_HIEM
        '
        Me.cmdXoaBAO_HIEM.Image = CType(resources.GetObject("cmdXoaBAO_HIEM.Image"), System.Drawing.Image)
        Me.cmdXoaBAO_HIEM.Location = New System.Drawing.Point(568, 308)
        Me.cmdXoaBAO_HIEM.Name = "cmdXoaBAO_HIEM"
        Me.cmdXoaBAO_HIEM.Size = New System.Drawing.Size(28, 24)
        Me.cmdXoaBAO_HIEM.TabIndex = 14
        Me.cmdXoaBAO_HIEM.Tag = "11"
        '
        'cmdXoaLOAI_HINH_LAM_VIEC
        '
        Me.cmdXoaLOAI_HINH_LAM_VIEC.Image = CType(resources.GetObject("cmdXoaLOAI_HINH_LAM_VIEC.Image"), System.Drawing.Image)
        Me.cmdXoaLOAI_HINH_LAM_VIEC.Location = New System.Drawing.Point(648, 436)
        Me.cmdXoaLOAI_HINH_LAM_VIEC.Name = "cmdXoaLOAI_HINH_LAM_VIEC"
        Me.cmdXoaLOAI_HINH_LAM_VIEC.Size = New System.Drawing.Size(28, 24)
        Me.cmdXoaLOAI_HINH_LAM_VIEC.TabIndex = 25
        Me.cmdXoaLOAI_HINH_LAM_VIEC.Tag = "15"
        '
        'txtGHI_CHU
        '
        Me.txtGHI_CHU.BackColor = System.Drawing.SystemColors.Window
        Me.txtGHI_CHU.Location = New System.Drawing.Point(240, 56)
        Me.txtGHI_CHU.Multiline = True
        Me.txtGHI_CHU.Name = "txtGHI_CHU"
        Me.txtGHI_CHU.Size = New System.Drawing.Size(296, 448)
        Me.txtGHI_CHU.TabIndex = 5
        '
        'lblGHI_CHU
        '
        Me.lblGHI_CHU.AutoSize = True
        Me.lblGHI_CHU.Location = New System.Drawing.Point(240, 36)
        Me.lblGHI_CHU.Name = "lblGHI_CHU"
        Me.lblGHI_CHU.Size = New System.Drawing.Size(45, 16)
        Me.lblGHI_CHU.TabIndex = 4
        Me.lblGHI_CHU.Text = "Ghi chú"
        '
        'cboNGHI_PHEP_BU
        '
        Me.cboNGHI_PHEP_BU.BoundDataMember = Nothing
        Me.cboNGHI_PHEP_BU.DataSource = Nothing
        Me.cboNGHI_PHEP_BU.FillMode = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Manual
        Me.cboNGHI_PHEP_BU.Location = New System.Drawing.Point(136, 416)
        Me.cboNGHI_PHEP_BU.Name = "cboNGHI_PHEP_BU"
        Me.cboNGHI_PHEP_BU.OutputMember = Nothing
        Me.cboNGHI_PHEP_BU.Size = New System.Drawing.Size(96, 28)
        Me.cboNGHI_PHEP_BU.TabIndex = 16
        Me.cboNGHI_PHEP_BU.TextDataMember = Nothing
        '
        'cboNGHI_BAO_HIEM
        '
        Me.cboNGHI_BAO_HIEM.BoundDataMember = Nothing
        Me.cboNGHI_BAO_HIEM.DataSource = Nothing
        Me.cboNGHI_BAO_HIEM.FillMode = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Manual
        Me.cboNGHI_BAO_HIEM.Location = New System.Drawing.Point(16, 416)
        Me.cboNGHI_BAO_HIEM.Name = "cboNGHI_BAO_HIEM"
        Me.cboNGHI_BAO_HIEM.OutputMember = Nothing
        Me.cboNGHI_BAO_HIEM.Size = New System.Drawing.Size(96, 28)
        Me.cboNGHI_BAO_HIEM.TabIndex = 13
        Me.cboNGHI_BAO_HIEM.TextDataMember = Nothing
        '
        'lblNGHI_PHEP_BU
        '
        Me.lblNGHI_PHEP_BU.AutoSize = True
        Me.lblNGHI_PHEP_BU.Location = New System.Drawing.Point(136, 396)
        Me.lblNGHI_PHEP_BU.Name = "lblNGHI_PHEP_BU"
        Me.lblNGHI_PHEP_BU.Size = New System.Drawing.Size(56, 16)
        Me.lblNGHI_PHEP_BU.TabIndex = 24
        Me.lblNGHI_PHEP_BU.Text = "Nghỉ P/B"
        '
        'lblNGHI_BAO_HIEM
        '
        Me.lblNGHI_BAO_HIEM.AutoSize = True
        Me.lblNGHI_BAO_HIEM.Location = New System.Drawing.Point(16, 396)
        Me.lblNGHI_BAO_HIEM.Name = "lblNGHI_BAO_HIEM"
        Me.lblNGHI_BAO_HIEM.Size = New System.Drawing.Size(64, 16)
        Me.lblNGHI_BAO_HIEM.TabIndex = 12
        Me.lblNGHI_BAO_HIEM.Text = "Nghỉ b/hiểm"
        '
        'cmdEditCONG_THUC_CODE
        '
        Me.cmdEditCONG_THUC_CODE.Image = CType(resources.GetObject("cmdEditCONG_THUC_CODE.Image"), System.Drawing.Image)
        Me.cmdEditCONG_THUC_CODE.Location = New System.Drawing.Point(208, 16)
        Me.cmdEditCONG_THUC_CODE.Name = "cmdEditCONG_THUC_CODE"
        Me.cmdEditCONG_THUC_CODE.Size = New System.Drawing.Size(28, 28)
        Me.cmdEditCONG_THUC_CODE.TabIndex = 1
        Me.cmdEditCONG_THUC_CODE.Tag = "1"
        '
        'txtCONG_THUC_CODE
        '
        Me.txtCONG_THUC_CODE.BackColor = System.Drawing.SystemColors.Window
        Me.txtCONG_THUC_CODE.Location = New System.Drawing.Point(308, 16)
        Me.txtCONG_THUC_CODE.Name = "txtCONG_THUC_CODE"
        Me.txtCONG_THUC_CODE.Size = New System.Drawing.Size(100, 20)
        Me.txtCONG_THUC_CODE.TabIndex = 2
        Me.txtCONG_THUC_CODE.Text = ""
        '
        'lblCONG_THUC_CODE
        '
        Me.lblCONG_THUC_CODE.AutoSize = True
        Me.lblCONG_THUC_CODE.Location = New System.Drawing.Point(308, 0)
        Me.lblCONG_THUC_CODE.Name = "lblCONG_THUC_CODE"
        Me.lblCONG_THUC_CODE.Size = New System.Drawing.Size(97, 16)
        Me.lblCONG_THUC_CODE.TabIndex = 2
        Me.lblCONG_THUC_CODE.Text = "Mã công thức"
        '
        'cboGIO_LAM_VIEC
        '
        Me.cboGIO_LAM_VIEC.BoundDataMember = Nothing
        Me.cboGIO_LAM_VIEC.DataSource = Nothing
        Me.cboGIO_LAM_VIEC.FillMode = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Manual
        Me.cboGIO_LAM_VIEC.Location = New System.Drawing.Point(508, 16)
        Me.cboGIO_LAM_VIEC.Name = "cboGIO_LAM_VIEC"
        Me.cboGIO_LAM_VIEC.OutputMember = Nothing
        Me.cboGIO_LAM_VIEC.Size = New System.Drawing.Size(96, 28)
        Me.cboGIO_LAM_VIEC.TabIndex = 4
        Me.cboGIO_LAM_VIEC.TextDataMember = Nothing
        '
        'grpChedoLuong
        '
        Me.grpChedoLuong.BackColor = System.Drawing.Color.Transparent
        Me.grpChedoLuong.Controls.Add(Me.cmdEditGIOI_HAN_THAI_SAN)
        Me.grpChedoLuong.Controls.Add(Me.lblGIO_LON_NHAT)
        Me.grpChedoLuong.Controls.Add(Me.cboGIO_LN)
        Me.grpChedoLuong.Controls.Add(Me.dtpDEN_NGAY)
        Me.grpChedoLuong.Controls.Add(Me.dtpTU_NGAY)
        Me.grpChedoLuong.Controls.Add(Me.lblTEN_CHE_DO_LUONG)
        Me.grpChedoLuong.Controls.Add(Me.cboCHE_DO_LUONG)
        Me.grpChedoLuong.Location = New System.Drawing.Point(780, 544)
        Me.grpChedoLuong.Name = "grpChedoLuong"
        Me.grpChedoLuong.Size = New System.Drawing.Size(272, 22)
        Me.grpChedoLuong.TabIndex = 2
        Me.grpChedoLuong.TabStop = False
        Me.grpChedoLuong.Visible = False
        '
        'cmdEditGIOI_HAN_THAI_SAN
        '
        Me.cmdEditGIOI_HAN_THAI_SAN.Image = CType(resources.GetObject("cmdEditGIOI_HAN_THAI_SAN.Image"), System.Drawing.Image)
        Me.cmdEditGIOI_HAN_THAI_SAN.Location = New System.Drawing.Point(732, 16)
        Me.cmdEditGIOI_HAN_THAI_SAN.Name = "cmdEditGIOI_HAN_THAI_SAN"
        Me.cmdEditGIOI_HAN_THAI_SAN.Size = New System.Drawing.Size(28, 28)
        Me.cmdEditGIOI_HAN_THAI_SAN.TabIndex = 3
        Me.cmdEditGIOI_HAN_THAI_SAN.Tag = "0"
        Me.cmdEditGIOI_HAN_THAI_SAN.Visible = False
        '
        'lblGIO_LON_NHAT
        '
        Me.lblGIO_LON_NHAT.AutoSize = True
        Me.lblGIO_LON_NHAT.Location = New System.Drawing.Point(716, 36)
        Me.lblGIO_LON_NHAT.Name = "lblGIO_LON_NHAT"
        Me.lblGIO_LON_NHAT.Size = New System.Drawing.Size(50, 16)
        Me.lblGIO_LON_NHAT.TabIndex = 4
        Me.lblGIO_LON_NHAT.Text = "giờ ngày"
        Me.lblGIO_LON_NHAT.Visible = False
        '
        'cboGIO_LN
        '
        Me.cboGIO_LN.BoundDataMember = Nothing
        Me.cboGIO_LN.DataSource = Nothing
        Me.cboGIO_LN.FillMode = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Manual
        Me.cboGIO_LN.Location = New System.Drawing.Point(688, 16)
        Me.cboGIO_LN.Name = "cboGIO_LN"
        Me.cboGIO_LN.OutputMember = Nothing
        Me.cboGIO_LN.Size = New System.Drawing.Size(40, 24)
        Me.cboGIO_LN.TabIndex = 2
        Me.cboGIO_LN.TextDataMember = Nothing
        Me.cboGIO_LN.Visible = False
        '
        'dtpDEN_NGAY
        '
        Me.dtpDEN_NGAY.CurrentDate = New Date(CType(0, Long))
        Me.dtpDEN_NGAY.FillMode = TELDARA.Controls.BitsDate.enmAutoFillStyle.Manual
        Me.dtpDEN_NGAY.Location = New System.Drawing.Point(836, 16)
        Me.dtpDEN_NGAY.Name = "dtpDEN_NGAY"
        Me.dtpDEN_NGAY.Size = New System.Drawing.Size(56, 28)
        Me.dtpDEN_NGAY.TabIndex = 3
        Me.dtpDEN_NGAY.TextDataMember = Nothing
        Me.dtpDEN_NGAY.ValueDataMember = Nothing
        '
        'dtpTU_NGAY
        '
        Me.dtpTU_NGAY.CurrentDate = New Date(CType(0, Long))
        Me.dtpTU_NGAY.FillMode = TELDARA.Controls.BitsDate.enmAutoFillStyle.Manual
        Me.dtpTU_NGAY.Location = New System.Drawing.Point(712, 16)
        Me.dtpTU_NGAY.Name = "dtpTU_NGAY"
        Me.dtpTU_NGAY.Size = New System.Drawing.Size(60, 28)
        Me.dtpTU_NGAY.TabIndex = 1
        Me.dtpTU_NGAY.TextDataMember = Nothing
        Me.dtpTU_NGAY.ValueDataMember = Nothing
        '
        'lblTEN_CHE_DO_LUONG
        '
        Me.lblTEN_CHE_DO_LUONG.AutoSize = True
        Me.lblTEN_CHE_DO_LUONG.Location = New System.Drawing.Point(452, 0)
        Me.lblTEN_CHE_DO_LUONG.Name = "lblTEN_CHE_DO_LUONG"
        Me.lblTEN_CHE_DO_LUONG.Size = New System.Drawing.Size(83, 16)
        Me.lblTEN_CHE_DO_LUONG.TabIndex = 0
        Me.lblTEN_CHE_DO_LUONG.Text = "Chế độ lương"
        '
        'cboCHE_DO_LUONG
        '
        Me.cboCHE_DO_LUONG.BoundDataMember = Nothing
        Me.cboCHE_DO_LUONG.DataSource = Nothing
        Me.cboCHE_DO_LUONG.FillMode = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Manual
        Me.cboCHE_DO_LUONG.Location = New System.Drawing.Point(452, 16)
        Me.cboCHE_DO_LUONG.Name = "cboCHE_DO_LUONG"
        Me.cboCHE_DO_LUONG.OutputMember = Nothing
        Me.cboCHE_DO_LUONG.Size = New System.Drawing.Size(256, 28)
        Me.cboCHE_DO_LUONG.TabIndex = 0
        Me.cboCHE_DO_LUONG.TextDataMember = Nothing
        '
        'cmdEditCHE_DO_LUONG
        '
        Me.cmdEditCHE_DO_LUONG.Image = CType(resources.GetObject("cmdEditCHE_DO_LUONG.Image"), System.Drawing.Image)
        Me.cmdEditCHE_DO_LUONG.Location = New System.Drawing.Point(136, 16)
        Me.cmdEditCHE_DO_LUONG.Name = "cmdEditCHE_DO_LUONG"
        Me.cmdEditCHE_DO_LUONG.Size = New System.Drawing.Size(28, 28)
        Me.cmdEditCHE_DO_LUONG.TabIndex = 0
        Me.cmdEditCHE_DO_LUONG.Tag = "13"
        Me.cmdEditCHE_DO_LUONG.Visible = False
        '
        'btnEXECUTE
        '
        Me.btnEXECUTE.Location = New System.Drawing.Point(560, 416)
        Me.btnEXECUTE.Name = "btnEXECUTE"
        Me.btnEXECUTE.Size = New System.Drawing.Size(76, 28)
        Me.btnEXECUTE.TabIndex = 20
        Me.btnEXECUTE.Tag = "17"
        Me.btnEXECUTE.Text = "Thực thi"
        '
        'grpLoaiCongThuc
        '
        Me.grpLoaiCongThuc.BackColor = System.Drawing.Color.Transparent
        Me.grpLoaiCongThuc.Controls.Add(Me.cmdDelCONG_THUC_LUONG)
        Me.grpLoaiCongThuc.Controls.Add(Me.cmdEditCONG_THUC_LUONG)
        Me.grpLoaiCongThuc.Controls.Add(Me.cmdAddNewLOAI_HINH_LAM_VIEC)
        Me.grpLoaiCongThuc.Location = New System.Drawing.Point(8, 416)
        Me.grpLoaiCongThuc.Name = "grpLoaiCongThuc"
        Me.grpLoaiCongThuc.Size = New System.Drawing.Size(124, 32)
        Me.grpLoaiCongThuc.TabIndex = 2
        Me.grpLoaiCongThuc.TabStop = False
        '
        'cmdDelCONG_THUC_LUONG
        '
        Me.cmdDelCONG_THUC_LUONG.BackgroundImage = CType(resources.GetObject("cmdDelCONG_THUC_LUONG.BackgroundImage"), System.Drawing.Image)
        Me.cmdDelCONG_THUC_LUONG.Location = New System.Drawing.Point(88, 4)
        Me.cmdDelCONG_THUC_LUONG.Name = "cmdDelCONG_THUC_LUONG"
        Me.cmdDelCONG_THUC_LUONG.Size = New System.Drawing.Size(28, 24)
        Me.cmdDelCONG_THUC_LUONG.TabIndex = 2
        '
        'cmdEditCONG_THUC_LUONG
        '
        Me.cmdEditCONG_THUC_LUONG.Image = CType(resources.GetObject("cmdEditCONG_THUC_LUONG.Image"), System.Drawing.Image)
        Me.cmdEditCONG_THUC_LUONG.Location = New System.Drawing.Point(56, 4)
        Me.cmdEditCONG_THUC_LUONG.Name = "cmdEditCONG_THUC_LUONG"
        Me.cmdEditCONG_THUC_LUONG.Size = New System.Drawing.Size(28, 24)
        Me.cmdEditCONG_THUC_LUONG.TabIndex = 1
        '
        'cmdAddNewLOAI_HINH_LAM_VIEC
        '
        Me.cmdAddNewLOAI_HINH_LAM_VIEC.Image = CType(resources.GetObject("cmdAddNewLOAI_HINH_LAM_VIEC.Image"), System.Drawing.Image)
        Me.cmdAddNewLOAI_HINH_LAM_VIEC.Location = New System.Drawing.Point(24, 4)
        Me.cmdAddNewLOAI_HINH_LAM_VIEC.Name = "cmdAddNewLOAI_HINH_LAM_VIEC"
        Me.cmdAddNewLOAI_HINH_LAM_VIEC.Size = New System.Drawing.Size(28, 24)
        Me.cmdAddNewLOAI_HINH_LAM_VIEC.TabIndex = 0
        '
        'imgIcons
        '
        Me.imgIcons.ImageStream = CType(resources.GetObject("imgIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgIcons.TransparentColor = System.Drawing.Color.GhostWhite
        Me.imgIcons.Images.SetKeyName(0, "")
        Me.imgIcons.Images.SetKeyName(1, "")
        Me.imgIcons.Images.SetKeyName(2, "")
        Me.imgIcons.Images.SetKeyName(3, "")
        Me.imgIcons.Images.SetKeyName(4, "")
        Me.imgIcons.Images.SetKeyName(5, "")
        Me.imgIcons.Images.SetKeyName(6, "")
        Me.imgIcons.Images.SetKeyName(7, "")
        Me.imgIcons.Images.SetKeyName(8, "")
        Me.imgIcons.Images.SetKeyName(9, "")
        '
        'cmdToolBarTask
        '
        Me.cmdToolBarTask.Location = New System.Drawing.Point(1072, 560)
        Me.cmdToolBarTask.Name = "cmdToolBarTask"
        Me.cmdToolBarTask.Size = New System.Drawing.Size(76, 28)
        Me.cmdToolBarTask.TabIndex = 3
        Me.cmdToolBarTask.Text = "Thực thi"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.BlinkRate = 0
        Me.ErrorProvider1.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.ErrorProvider1.ContainerControl = Me
        '
        'frmCONG_THUC_LUONG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PowderBlue
        Me.ClientSize = New System.Drawing.Size(787, 543)
        Me.Controls.Add(Me.grpMain)
        Me.Controls.Add(Me.btnEXECUTE)
        Me.Controls.Add(Me.grpLoaiCongThuc)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(273, 184)
        Me.Name = "frmCONG_THUC_LUONG"
        Me.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Controls.SetChildIndex(Me.grpMain, 0)
        Me.Controls.SetChildIndex(Me.btnEXECUTE, 0)
        Me.Controls.SetChildIndex(Me.grpLoaiCongThuc, 0)
        Me.grpMain.ResumeLayout(False)
        CType(Me.grdCONG_THUC_LUONG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLoaiCongThuc.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

    Friend WithEvents lblCONG_THUC As System.Windows.Forms.Label
    Friend WithEvents grpMain As System.Windows.Forms.GroupBox
    Friend WithEvents cboDON_VI As TELDARA.Controls.BitsComboBox
    Friend WithEvents lblDON_VI As System.Windows.Forms.Label
    Friend WithEvents cboCAP_BAC As TELDARA.Controls.BitsComboBox
    Friend WithEvents lblCAP_BAC As System.Windows.Forms.Label
    Friend WithEvents grdCONG_THUC_LUONG As TELDARA.Controls.GridControl
    Friend WithEvents LabelControl5 As System.Windows.Forms.Label
    Friend WithEvents LabelControl1 As System.Windows.Forms.Label
    Friend WithEvents cmdEditCON_THUC_NGHI_PHEP As System.Windows.Forms.Button
    Friend WithEvents cmdEditBANG_LUONG_DU_SINH As System.Windows.Forms.Button
    Friend WithEvents cmdEditCON_THUC_TT As System.Windows.Forms.Button
    Friend WithEvents lblTU_DEN As System.Windows.Forms.Label
    Friend WithEvents lblTINH_THUE As System.Windows.Forms.Label
    Friend WithEvents cmdEditCONG_THUC_LV As System.Windows.Forms.Button
    Friend WithEvents cmdEditTINH_THUE As System.Windows.Forms.Button
    Friend WithEvents cmdEditBAO_HIEM As System.Windows.Forms.Button
    Friend WithEvents LabelControl6 As System.Windows.Forms.Label
    Friend WithEvents btnEDIT_CAP_BAC As System.Windows.Forms.Button
    Friend WithEvents lblBAO_HIEM As System.Windows.Forms.Label
    Friend WithEvents cmdEditCONG_THUC_TT As System.Windows.Forms.Button
    Friend WithEvents lblCHEDO As System.Windows.Forms.Label
    Friend WithEvents lblLOAI2 As System.Windows.Forms.Label
    Friend WithEvents lblGIOI_HAN_THAI_SAN As System.Windows.Forms.Label
    Friend WithEvents cmdEditCONG_THUC_CD As System.Windows.Forms.Button
    Friend WithEvents lblGIO_LAM_THEM As System.Windows.Forms.Label
    Friend WithEvents lblCONG_THUC_TT As System.Windows.Forms.Label
    Friend WithEvents lblCONG_THUC_LAM_VIEC As System.Windows.Forms.Label
    Friend WithEvents cmdXoaCONG_THUC_TT As System.Windows.Forms.Button
    Friend WithEvents cmdXoaCONG_THUC_CD As System.Windows.Forms.Button
    Friend WithEvents cmdXoaCONG_THUC_LV As System.Windows.Forms.Button
    Friend WithEvents cmdXoaTINH_THUE As System.Windows.Forms.Button
    Friend WithEvents cmdXoaBAO_HIEM As System.Windows.Forms.Button
    Friend WithEvents cmdXoaLOAI_HINH_LAM_VIEC As System.Windows.Forms.Button
    Friend WithEvents txtGHI_CHU As System.Windows.Forms.TextBox
    Friend WithEvents lblGHI_CHU As System.Windows.Forms.Label
    Friend WithEvents cboNGHI_PHEP_BU As TELDARA.Controls.BitsComboBox
    Friend WithEvents cboNGHI_BAO_HIEM As TELDARA.Controls.BitsComboBox
    Friend WithEvents lblNGHI_PHEP_BU As System.Windows.Forms.Label
    Friend WithEvents lblNGHI_BAO_HIEM As System.Windows.Forms.Label
    Friend WithEvents cmdEditCONG_THUC_CODE As System.Windows.Forms.Button
    Friend WithEvents txtCONG_THUC_CODE As System.Windows.Forms.TextBox
    Friend WithEvents lblCONG_THUC_CODE As System.Windows.Forms.Label
    Friend WithEvents cboGIO_LAM_VIEC As TELDARA.Controls.BitsComboBox
    Friend WithEvents grpChedoLuong As System.Windows.Forms.GroupBox
    Friend WithEvents cmdEditGIOI_HAN_THAI_SAN As System.Windows.Forms.Button
    Friend WithEvents lblGIO_LON_NHAT As System.Windows.Forms.Label
    Friend WithEvents cboGIO_LN As TELDARA.Controls.BitsComboBox
    Friend WithEvents dtpDEN_NGAY As TELDARA.Controls.BitsDate
    Friend WithEvents dtpTU_NGAY As TELDARA.Controls.BitsDate
    Friend WithEvents lblTEN_CHE_DO_LUONG As System.Windows.Forms.Label
    Friend WithEvents cboCHE_DO_LUONG As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmdEditCHE_DO_LUONG As System.Windows.Forms.Button
    Friend WithEvents btnEXECUTE As System.Windows.Forms.Button
    Friend WithEvents grpLoaiCongThuc As System.Windows.Forms.GroupBox
    Friend WithEvents cmdDelCONG_THUC_LUONG As System.Windows.Forms.Button
    Friend WithEvents cmdEditCONG_THUC_LUONG As System.Windows.Forms.Button
    Friend WithEvents cmdAddNewLOAI_HINH_LAM_VIEC As System.Windows.Forms.Button
    Friend WithEvents imgIcons As System.Windows.Forms.ImageList
    Friend WithEvents cmdToolBarTask As System.Windows.Forms.Button
End Class
