Imports TELDARA.AppPermission
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class KhoForm
    Inherits TELDARA.CoreLib.FormBase16

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtTEN_KHO As System.Windows.Forms.TextBox
    Friend WithEvents txtMA_KHO As System.Windows.Forms.TextBox
    Friend WithEvents txtDIA_DIEM As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtThu_kho As System.Windows.Forms.TextBox
    Friend WithEvents txtfax As System.Windows.Forms.TextBox
    Friend WithEvents txttel As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtdien_giai As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbPP_TINH_GIA As TELDARA.Controls.ComboListControl
    Friend WithEvents cmbDonVi As DonViComboList
    Friend WithEvents cmbID_KHO_NHAN As TELDARA.Controls.ComboListControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grdList As TELDARA.Controls.GridControl
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbBoPhan As BoPhanComboList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents C1FlexGridSearchPanel1 As C1.Win.C1FlexGrid.C1FlexGridSearchPanel
    Private components As System.ComponentModel.IContainer

  <System.Diagnostics.DebuggerStepThrough()>
  Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(KhoForm))
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtdien_giai = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtMA_KHO = New System.Windows.Forms.TextBox()
        Me.txtDIA_DIEM = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtTEN_KHO = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbDonVi = New TELDARA.Dictionary.DonViComboList()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbBoPhan = New TELDARA.Dictionary.BoPhanComboList()
        Me.cmbID_KHO_NHAN = New TELDARA.Controls.ComboListControl()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtThu_kho = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txttel = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbPP_TINH_GIA = New TELDARA.Controls.ComboListControl()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtfax = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grdList = New TELDARA.Controls.GridControl()
        Me.C1FlexGridSearchPanel1 = New C1.Win.C1FlexGrid.C1FlexGridSearchPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.btnCancel = New System.Windows.Forms.ToolStripButton()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnEdit = New System.Windows.Forms.ToolStripButton()
        Me.btnAdd = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.btnOption = New System.Windows.Forms.ToolStripButton()
        Me.btnSearch = New System.Windows.Forms.ToolStripButton()
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.cmbDonVi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbBoPhan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbID_KHO_NHAN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPP_TINH_GIA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 29)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 17)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "FAX"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label6.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtdien_giai, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMA_KHO, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtDIA_DIEM, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTEN_KHO, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbDonVi, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbBoPhan, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbID_KHO_NHAN, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 325)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(888, 121)
        Me.TableLayoutPanel1.TabIndex = 20
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 30)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Mã kho"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtdien_giai
        '
        Me.txtdien_giai.BackColor = System.Drawing.SystemColors.Window
        Me.txtdien_giai.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtdien_giai.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtdien_giai.Location = New System.Drawing.Point(514, 94)
        Me.txtdien_giai.MaxLength = 199
        Me.txtdien_giai.Name = "txtdien_giai"
        Me.txtdien_giai.Size = New System.Drawing.Size(371, 24)
        Me.txtdien_giai.TabIndex = 13
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Location = New System.Drawing.Point(449, 91)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(59, 30)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Diễn giải"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMA_KHO
        '
        Me.txtMA_KHO.BackColor = System.Drawing.SystemColors.Window
        Me.txtMA_KHO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMA_KHO.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMA_KHO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMA_KHO.Location = New System.Drawing.Point(72, 3)
        Me.txtMA_KHO.MaxLength = 20
        Me.txtMA_KHO.Name = "txtMA_KHO"
        Me.txtMA_KHO.Size = New System.Drawing.Size(371, 24)
        Me.txtMA_KHO.TabIndex = 1
        '
        'txtDIA_DIEM
        '
        Me.txtDIA_DIEM.BackColor = System.Drawing.SystemColors.Window
        Me.txtDIA_DIEM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtDIA_DIEM, 3)
        Me.txtDIA_DIEM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDIA_DIEM.Location = New System.Drawing.Point(72, 33)
        Me.txtDIA_DIEM.MaxLength = 199
        Me.txtDIA_DIEM.Name = "txtDIA_DIEM"
        Me.txtDIA_DIEM.Size = New System.Drawing.Size(813, 24)
        Me.txtDIA_DIEM.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(449, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 30)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Tên kho"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTEN_KHO
        '
        Me.txtTEN_KHO.BackColor = System.Drawing.SystemColors.Window
        Me.txtTEN_KHO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTEN_KHO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTEN_KHO.Location = New System.Drawing.Point(514, 3)
        Me.txtTEN_KHO.MaxLength = 99
        Me.txtTEN_KHO.Name = "txtTEN_KHO"
        Me.txtTEN_KHO.Size = New System.Drawing.Size(371, 24)
        Me.txtTEN_KHO.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(3, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 30)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Địa chỉ"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Location = New System.Drawing.Point(3, 60)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(63, 31)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "Đơn vị"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbDonVi
        '
        Me.cmbDonVi.AutoCompletion = True
        Me.cmbDonVi.AutoDropDown = True
        Me.cmbDonVi.Caption = "Đơn vị"
        Me.cmbDonVi.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbDonVi.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbDonVi.DisplayColumns = "TEN_DV:Tên đơn vị;MA_DV:Mã"
        Me.cmbDonVi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbDonVi.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbDonVi.EditorFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDonVi.Images.Add(CType(resources.GetObject("cmbDonVi.Images"), System.Drawing.Image))
        Me.cmbDonVi.IsBusy = True
        Me.cmbDonVi.LinkControl = Nothing
        Me.cmbDonVi.LinkControl2 = Nothing
        Me.cmbDonVi.LinkControl2Value = Nothing
        Me.cmbDonVi.LinkControlValue = Nothing
        Me.cmbDonVi.LinkField = "TEN_DV"
        Me.cmbDonVi.LinkField2 = Nothing
        Me.cmbDonVi.Location = New System.Drawing.Point(72, 63)
        Me.cmbDonVi.MatchEntryTimeout = CType(2000, Long)
        Me.cmbDonVi.MaxDropDownItems = CType(5, Short)
        Me.cmbDonVi.MaxLength = 32767
        Me.cmbDonVi.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbDonVi.Name = "cmbDonVi"
        Me.cmbDonVi.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbDonVi.Size = New System.Drawing.Size(371, 22)
        Me.cmbDonVi.TabIndex = 7
        Me.cmbDonVi.Text = "C1Combo1"
        Me.cmbDonVi.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbDonVi.PropBag = resources.GetString("cmbDonVi.PropBag")
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.Location = New System.Drawing.Point(449, 60)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(59, 31)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "Bộ phận"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbBoPhan
        '
        Me.cmbBoPhan.Caption = ""
        Me.cmbBoPhan.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbBoPhan.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbBoPhan.DisplayColumns = "TEN_BP:Tên bộ phận;MA_BP:Mã"
        Me.cmbBoPhan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbBoPhan.EditorBackColor = System.Drawing.Color.White
        Me.cmbBoPhan.Images.Add(CType(resources.GetObject("cmbBoPhan.Images"), System.Drawing.Image))
        Me.cmbBoPhan.IsBusy = True
        Me.cmbBoPhan.LinkControl = Nothing
        Me.cmbBoPhan.LinkControl2 = Nothing
        Me.cmbBoPhan.LinkControl2Value = Nothing
        Me.cmbBoPhan.LinkControlValue = Nothing
        Me.cmbBoPhan.LinkField = "TEN_BP"
        Me.cmbBoPhan.LinkField2 = Nothing
        Me.cmbBoPhan.Location = New System.Drawing.Point(514, 63)
        Me.cmbBoPhan.MatchEntryTimeout = CType(2000, Long)
        Me.cmbBoPhan.MaxDropDownItems = CType(5, Short)
        Me.cmbBoPhan.MaxLength = 32767
        Me.cmbBoPhan.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbBoPhan.Name = "cmbBoPhan"
        Me.cmbBoPhan.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbBoPhan.Size = New System.Drawing.Size(371, 25)
        Me.cmbBoPhan.TabIndex = 9
        Me.cmbBoPhan.Text = "BoPhanComboList1"
        Me.cmbBoPhan.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbBoPhan.PropBag = resources.GetString("cmbBoPhan.PropBag")
        '
        'cmbID_KHO_NHAN
        '
        Me.cmbID_KHO_NHAN.AutoCompletion = True
        Me.cmbID_KHO_NHAN.AutoDropDown = True
        Me.cmbID_KHO_NHAN.Caption = "Đơn vị"
        Me.cmbID_KHO_NHAN.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbID_KHO_NHAN.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbID_KHO_NHAN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbID_KHO_NHAN.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbID_KHO_NHAN.EditorFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbID_KHO_NHAN.Images.Add(CType(resources.GetObject("cmbID_KHO_NHAN.Images"), System.Drawing.Image))
        Me.cmbID_KHO_NHAN.IsBusy = False
        Me.cmbID_KHO_NHAN.LinkControl = Nothing
        Me.cmbID_KHO_NHAN.LinkControl2 = Nothing
        Me.cmbID_KHO_NHAN.LinkControl2Value = Nothing
        Me.cmbID_KHO_NHAN.LinkControlValue = Nothing
        Me.cmbID_KHO_NHAN.LinkField = Nothing
        Me.cmbID_KHO_NHAN.LinkField2 = Nothing
        Me.cmbID_KHO_NHAN.Location = New System.Drawing.Point(72, 94)
        Me.cmbID_KHO_NHAN.MatchEntryTimeout = CType(2000, Long)
        Me.cmbID_KHO_NHAN.MaxDropDownItems = CType(5, Short)
        Me.cmbID_KHO_NHAN.MaxLength = 32767
        Me.cmbID_KHO_NHAN.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbID_KHO_NHAN.Name = "cmbID_KHO_NHAN"
        Me.cmbID_KHO_NHAN.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbID_KHO_NHAN.Size = New System.Drawing.Size(371, 22)
        Me.cmbID_KHO_NHAN.TabIndex = 11
        Me.cmbID_KHO_NHAN.Text = "C1Combo1"
        Me.cmbID_KHO_NHAN.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbID_KHO_NHAN.PropBag = resources.GetString("cmbID_KHO_NHAN.PropBag")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(3, 91)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 30)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Kho nhận"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtThu_kho
        '
        Me.txtThu_kho.BackColor = System.Drawing.SystemColors.Window
        Me.txtThu_kho.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtThu_kho.Location = New System.Drawing.Point(94, 88)
        Me.txtThu_kho.MaxLength = 199
        Me.txtThu_kho.Name = "txtThu_kho"
        Me.txtThu_kho.Size = New System.Drawing.Size(130, 24)
        Me.txtThu_kho.TabIndex = 9
        Me.txtThu_kho.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 94)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 17)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Thủ kho"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label5.Visible = False
        '
        'txttel
        '
        Me.txttel.BackColor = System.Drawing.SystemColors.Window
        Me.txttel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txttel.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txttel.Location = New System.Drawing.Point(94, 111)
        Me.txttel.MaxLength = 20
        Me.txttel.Name = "txttel"
        Me.txttel.Size = New System.Drawing.Size(273, 24)
        Me.txttel.TabIndex = 11
        Me.txttel.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 115)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(67, 17)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Điện thoại"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label7.Visible = False
        '
        'cmbPP_TINH_GIA
        '
        Me.cmbPP_TINH_GIA.AutoCompletion = True
        Me.cmbPP_TINH_GIA.AutoDropDown = True
        Me.cmbPP_TINH_GIA.AutoSelect = True
        Me.cmbPP_TINH_GIA.Caption = ""
        Me.cmbPP_TINH_GIA.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbPP_TINH_GIA.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbPP_TINH_GIA.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbPP_TINH_GIA.EditorFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPP_TINH_GIA.Images.Add(CType(resources.GetObject("cmbPP_TINH_GIA.Images"), System.Drawing.Image))
        Me.cmbPP_TINH_GIA.IsBusy = False
        Me.cmbPP_TINH_GIA.LinkControl = Nothing
        Me.cmbPP_TINH_GIA.LinkControl2 = Nothing
        Me.cmbPP_TINH_GIA.LinkControl2Value = Nothing
        Me.cmbPP_TINH_GIA.LinkControlValue = Nothing
        Me.cmbPP_TINH_GIA.LinkField = Nothing
        Me.cmbPP_TINH_GIA.LinkField2 = Nothing
        Me.cmbPP_TINH_GIA.Location = New System.Drawing.Point(94, 52)
        Me.cmbPP_TINH_GIA.MatchEntryTimeout = CType(2000, Long)
        Me.cmbPP_TINH_GIA.MaxDropDownItems = CType(5, Short)
        Me.cmbPP_TINH_GIA.MaxLength = 32767
        Me.cmbPP_TINH_GIA.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbPP_TINH_GIA.Name = "cmbPP_TINH_GIA"
        Me.cmbPP_TINH_GIA.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbPP_TINH_GIA.Size = New System.Drawing.Size(117, 22)
        Me.cmbPP_TINH_GIA.TabIndex = 5
        Me.cmbPP_TINH_GIA.Visible = False
        Me.cmbPP_TINH_GIA.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbPP_TINH_GIA.PropBag = resources.GetString("cmbPP_TINH_GIA.PropBag")
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, 61)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 17)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "PP Tính giá"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label10.Visible = False
        '
        'txtfax
        '
        Me.txtfax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtfax.Location = New System.Drawing.Point(94, 22)
        Me.txtfax.MaxLength = 99
        Me.txtfax.Name = "txtfax"
        Me.txtfax.Size = New System.Drawing.Size(102, 24)
        Me.txtfax.TabIndex = 13
        Me.txtfax.Visible = False
        '
        'grdList
        '
        Me.grdList.BypassNonEdit = True
        Me.C1FlexGridSearchPanel1.SetC1FlexGridSearchPanel(Me.grdList, Me.C1FlexGridSearchPanel1)
        Me.grdList.CaptionTable = Nothing
        Me.grdList.ColumnInfo = resources.GetString("grdList.ColumnInfo")
        Me.grdList.CultureCustomize = False
        Me.grdList.CultureType = TELDARA.Controls.GridControl.enmCultureType.Normal
        Me.grdList.CurrencyGroupSeparator = "."
        Me.grdList.DateEditButtons = ""
        Me.grdList.DateEditorEnabled = True
        Me.grdList.DecimalDigits = 2
        Me.grdList.DecimalSeparator = ","
        Me.grdList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdList.ExportExcelHotKey = True
        Me.grdList.ExtendLastCol = True
        Me.grdList.IDCol = ""
        Me.grdList.IsBusy = False
        Me.grdList.Location = New System.Drawing.Point(0, 49)
        Me.grdList.Name = "grdList"
        Me.grdList.NumericEditButtons = ""
        Me.grdList.NumericEditorEnabled = True
        Me.grdList.ScrollAutoHide = True
        Me.grdList.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdList.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
        Me.grdList.ScrollBarsLeave = System.Windows.Forms.ScrollBars.None
        Me.grdList.ShowCursor = True
        Me.grdList.Size = New System.Drawing.Size(888, 276)
        Me.grdList.TabIndex = 1
        '
        'C1FlexGridSearchPanel1
        '
        Me.C1FlexGridSearchPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.C1FlexGridSearchPanel1.Location = New System.Drawing.Point(0, 0)
        Me.C1FlexGridSearchPanel1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.C1FlexGridSearchPanel1.Name = "C1FlexGridSearchPanel1"
        Me.C1FlexGridSearchPanel1.SearchMode = CType(0, C1.Win.C1FlexGrid.SearchMode)
        Me.C1FlexGridSearchPanel1.Size = New System.Drawing.Size(888, 49)
        Me.C1FlexGridSearchPanel1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.txtfax)
        Me.Panel1.Controls.Add(Me.cmbPP_TINH_GIA)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtThu_kho)
        Me.Panel1.Controls.Add(Me.txttel)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Location = New System.Drawing.Point(258, 81)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(408, 151)
        Me.Panel1.TabIndex = 6
        Me.Panel1.Visible = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        Me.ImageList1.Images.SetKeyName(6, "")
        Me.ImageList1.Images.SetKeyName(7, "")
        Me.ImageList1.Images.SetKeyName(8, "")
        Me.ImageList1.Images.SetKeyName(9, "")
        Me.ImageList1.Images.SetKeyName(10, "")
        Me.ImageList1.Images.SetKeyName(11, "")
        Me.ImageList1.Images.SetKeyName(12, "")
        '
        'ToolStrip
        '
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnClose, Me.btnCancel, Me.btnSave, Me.btnDelete, Me.btnEdit, Me.btnAdd, Me.btnPrint, Me.btnHelp, Me.btnOption, Me.btnSearch, Me.btnRefresh})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 446)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.ShowItemToolTips = False
        Me.ToolStrip.Size = New System.Drawing.Size(888, 25)
        Me.ToolStrip.TabIndex = 21
        Me.ToolStrip.Text = "ToolStrip"
        '
        'btnClose
        '
        Me.btnClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(53, 22)
        Me.btnClose.Text = "Đón&g"
        Me.btnClose.ToolTipText = "Đóng(ESC)"
        '
        'btnCancel
        '
        Me.btnCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(73, 22)
        Me.btnCancel.Text = "&Hủy(ESC)"
        Me.btnCancel.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(71, 22)
        Me.btnSave.Text = "&Lưu(F12)"
        Me.btnSave.Visible = False
        '
        'btnDelete
        '
        Me.btnDelete.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(90, 22)
        Me.btnDelete.Text = "Xóa(Ctrl+F8)"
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
        Me.btnAdd.Size = New System.Drawing.Size(73, 22)
        Me.btnAdd.Text = "&Thêm(F4)"
        '
        'btnPrint
        '
        Me.btnPrint.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(57, 22)
        Me.btnPrint.Text = "&In(F2)"
        Me.btnPrint.Visible = False
        '
        'btnHelp
        '
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(86, 22)
        Me.btnHelp.Text = "T&rợ giúp(F1)"
        Me.btnHelp.Visible = False
        '
        'btnOption
        '
        Me.btnOption.Image = CType(resources.GetObject("btnOption.Image"), System.Drawing.Image)
        Me.btnOption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOption.Name = "btnOption"
        Me.btnOption.Size = New System.Drawing.Size(91, 22)
        Me.btnOption.Text = "Tùy &chọn(F9)"
        Me.btnOption.Visible = False
        '
        'btnSearch
        '
        Me.btnSearch.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSearch.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
        Me.btnSearch.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(87, 22)
        Me.btnSearch.Text = "Tìm &kiếm(F7)"
        Me.btnSearch.Visible = False
        '
        'btnRefresh
        '
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(88, 22)
        Me.btnRefresh.Text = "&Làm tươi(F5)"
        Me.btnRefresh.Visible = False
        '
        'KhoForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.ClientSize = New System.Drawing.Size(888, 471)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.grdList)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.C1FlexGridSearchPanel1)
        Me.Controls.Add(Me.ToolStrip)
        Me.IsBusy = False
        Me.Name = "KhoForm"
        Me.Text = "Danh mục kho"
        Me.Title = "Danh mục kho"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.cmbDonVi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbBoPhan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbID_KHO_NHAN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPP_TINH_GIA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

  End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOption As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
End Class
