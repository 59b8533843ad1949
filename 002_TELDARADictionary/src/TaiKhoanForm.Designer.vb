<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class TaiKhoanForm
    Inherits TELDARA.CoreLib.FormBase16

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TaiKhoanForm))
        Me.imlButtonFace1 = New System.Windows.Forms.ImageList(Me.components)
        Me.imgAcc = New System.Windows.Forms.ImageList(Me.components)
        Me.imlButtonFace2 = New System.Windows.Forms.ImageList(Me.components)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.c1gData = New TELDARA.Controls.GridControl()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnInsertBefore = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnInsertAfter = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDuplicateBefore = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnDuplicateAfter = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchPanel1 = New C1.Win.C1FlexGrid.C1FlexGridSearchPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkHTT = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.chkCN = New System.Windows.Forms.CheckBox()
        Me.chkCS = New System.Windows.Forms.CheckBox()
        Me.chkCP = New System.Windows.Forms.CheckBox()
        Me.chkDA = New System.Windows.Forms.CheckBox()
        Me.chkYTP = New System.Windows.Forms.CheckBox()
        Me.chkHD = New System.Windows.Forms.CheckBox()
        Me.chkDTHU = New System.Windows.Forms.CheckBox()
        Me.chkLO = New System.Windows.Forms.CheckBox()
        Me.chkNB = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtTen_tk = New System.Windows.Forms.TextBox()
        Me.txtMa_tk = New System.Windows.Forms.TextBox()
        Me.cmbID_tk_me = New System.Windows.Forms.ComboBox()
        Me.chkLT = New System.Windows.Forms.CheckBox()
        Me.lblBAC_TK = New TELDARA.Controls.LabelControl()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.btnOption = New System.Windows.Forms.ToolStripButton()
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.btnCancel = New System.Windows.Forms.ToolStripButton()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnEdit = New System.Windows.Forms.ToolStripButton()
        Me.btnAdd = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.btnSumary = New System.Windows.Forms.ToolStripButton()
        Me.btnCheckAndFix = New System.Windows.Forms.ToolStripButton()
        Me.lblMessage = New System.Windows.Forms.ToolStripLabel()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.c1gData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imlButtonFace1
        '
        Me.imlButtonFace1.ImageStream = CType(resources.GetObject("imlButtonFace1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlButtonFace1.TransparentColor = System.Drawing.Color.Transparent
        Me.imlButtonFace1.Images.SetKeyName(0, "")
        Me.imlButtonFace1.Images.SetKeyName(1, "")
        Me.imlButtonFace1.Images.SetKeyName(2, "")
        Me.imlButtonFace1.Images.SetKeyName(3, "")
        Me.imlButtonFace1.Images.SetKeyName(4, "")
        Me.imlButtonFace1.Images.SetKeyName(5, "")
        Me.imlButtonFace1.Images.SetKeyName(6, "")
        Me.imlButtonFace1.Images.SetKeyName(7, "")
        Me.imlButtonFace1.Images.SetKeyName(8, "")
        Me.imlButtonFace1.Images.SetKeyName(9, "")
        '
        'imgAcc
        '
        Me.imgAcc.ImageStream = CType(resources.GetObject("imgAcc.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgAcc.TransparentColor = System.Drawing.Color.Transparent
        Me.imgAcc.Images.SetKeyName(0, "")
        Me.imgAcc.Images.SetKeyName(1, "")
        Me.imgAcc.Images.SetKeyName(2, "")
        Me.imgAcc.Images.SetKeyName(3, "")
        Me.imgAcc.Images.SetKeyName(4, "")
        '
        'imlButtonFace2
        '
        Me.imlButtonFace2.ImageStream = CType(resources.GetObject("imlButtonFace2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlButtonFace2.TransparentColor = System.Drawing.Color.Transparent
        Me.imlButtonFace2.Images.SetKeyName(0, "")
        Me.imlButtonFace2.Images.SetKeyName(1, "")
        Me.imlButtonFace2.Images.SetKeyName(2, "")
        Me.imlButtonFace2.Images.SetKeyName(3, "")
        Me.imlButtonFace2.Images.SetKeyName(4, "")
        Me.imlButtonFace2.Images.SetKeyName(5, "")
        Me.imlButtonFace2.Images.SetKeyName(6, "")
        Me.imlButtonFace2.Images.SetKeyName(7, "")
        Me.imlButtonFace2.Images.SetKeyName(8, "")
        Me.imlButtonFace2.Images.SetKeyName(9, "")
        Me.imlButtonFace2.Images.SetKeyName(10, "")
        Me.imlButtonFace2.Images.SetKeyName(11, "")
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.c1gData)
        Me.SplitContainer1.Panel1.Controls.Add(Me.SearchPanel1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1016, 518)
        Me.SplitContainer1.SplitterDistance = 432
        Me.SplitContainer1.TabIndex = 1
        '
        'c1gData
        '
        Me.c1gData.AllowEditing = False
        Me.c1gData.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromTop
        Me.c1gData.AutoSearchDelay = 2.0R
        Me.c1gData.BypassNonEdit = True
        Me.SearchPanel1.SetC1FlexGridSearchPanel(Me.c1gData, Me.SearchPanel1)
        Me.c1gData.CaptionTable = Nothing
        Me.c1gData.ColumnInfo = resources.GetString("c1gData.ColumnInfo")
        Me.c1gData.ContextMenuStrip = Me.ContextMenuStrip1
        Me.c1gData.CultureCustomize = False
        Me.c1gData.CultureType = TELDARA.Controls.GridControl.enmCultureType.Vietnamese
        Me.c1gData.CurrencyGroupSeparator = "."
        Me.c1gData.DateEditButtons = ""
        Me.c1gData.DateEditorEnabled = True
        Me.c1gData.DecimalDigits = 2
        Me.c1gData.DecimalSeparator = ","
        Me.c1gData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1gData.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.c1gData.ExportExcelHotKey = True
        Me.c1gData.ExtendLastCol = True
        Me.c1gData.IDCol = ""
        Me.c1gData.IsBusy = False
        Me.c1gData.Location = New System.Drawing.Point(0, 46)
        Me.c1gData.Name = "c1gData"
        Me.c1gData.NumericEditButtons = ""
        Me.c1gData.NumericEditorEnabled = True
        Me.c1gData.Rows.DefaultSize = 24
        Me.c1gData.ScrollAutoHide = True
        Me.c1gData.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.c1gData.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
        Me.c1gData.ScrollBarsLeave = System.Windows.Forms.ScrollBars.None
        Me.c1gData.ShowCursor = True
        Me.c1gData.Size = New System.Drawing.Size(1016, 386)
        Me.c1gData.StyleInfo = resources.GetString("c1gData.StyleInfo")
        Me.c1gData.TabIndex = 0
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnInsertBefore, Me.btnInsertAfter, Me.ToolStripSeparator1, Me.btnDuplicateBefore, Me.btnDuplicateAfter})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(218, 98)
        '
        'btnInsertBefore
        '
        Me.btnInsertBefore.Name = "btnInsertBefore"
        Me.btnInsertBefore.Size = New System.Drawing.Size(217, 22)
        Me.btnInsertBefore.Text = "Thêm dòng trống bên trên"
        '
        'btnInsertAfter
        '
        Me.btnInsertAfter.Name = "btnInsertAfter"
        Me.btnInsertAfter.Size = New System.Drawing.Size(217, 22)
        Me.btnInsertAfter.Text = "Thêm dòng trống bên dưới"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(214, 6)
        '
        'btnDuplicateBefore
        '
        Me.btnDuplicateBefore.Name = "btnDuplicateBefore"
        Me.btnDuplicateBefore.Size = New System.Drawing.Size(217, 22)
        Me.btnDuplicateBefore.Text = "Chèn bản sao bên trên"
        '
        'btnDuplicateAfter
        '
        Me.btnDuplicateAfter.Name = "btnDuplicateAfter"
        Me.btnDuplicateAfter.Size = New System.Drawing.Size(217, 22)
        Me.btnDuplicateAfter.Text = "Chèn bản sao bên dưới"
        '
        'SearchPanel1
        '
        Me.SearchPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.SearchPanel1.Location = New System.Drawing.Point(0, 0)
        Me.SearchPanel1.Name = "SearchPanel1"
        Me.SearchPanel1.SearchMode = C1.Win.C1FlexGrid.SearchMode.Always
        Me.SearchPanel1.Size = New System.Drawing.Size(1016, 46)
        Me.SearchPanel1.TabIndex = 1
        Me.SearchPanel1.Watermark = "Nhập từ khóa cần tìm danh mục tại đây (F7)"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 10
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.chkHTT, 9, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkCN, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkCS, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkCP, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkDA, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkYTP, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkHD, 6, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkDTHU, 7, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkLO, 8, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkNB, 9, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTen_tk, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMa_tk, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbID_tk_me, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkLT, 8, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblBAC_TK, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1016, 82)
        Me.TableLayoutPanel1.TabIndex = 18
        '
        'chkHTT
        '
        Me.chkHTT.AutoSize = True
        Me.chkHTT.Location = New System.Drawing.Point(880, 33)
        Me.chkHTT.Name = "chkHTT"
        Me.chkHTT.Size = New System.Drawing.Size(116, 21)
        Me.chkHTT.TabIndex = 16
        Me.chkHTT.Text = "Hạn thanh toán"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Location = New System.Drawing.Point(3, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(84, 30)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Mã tài khoản"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkCN
        '
        Me.chkCN.AutoSize = True
        Me.chkCN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkCN.Location = New System.Drawing.Point(93, 33)
        Me.chkCN.Name = "chkCN"
        Me.chkCN.Size = New System.Drawing.Size(110, 21)
        Me.chkCN.TabIndex = 8
        Me.chkCN.Text = "Đối tượng"
        '
        'chkCS
        '
        Me.chkCS.AutoSize = True
        Me.chkCS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkCS.Location = New System.Drawing.Point(209, 33)
        Me.chkCS.Name = "chkCS"
        Me.chkCS.Size = New System.Drawing.Size(85, 21)
        Me.chkCS.TabIndex = 9
        Me.chkCS.Text = "Sản phẩm"
        '
        'chkCP
        '
        Me.chkCP.AutoSize = True
        Me.chkCP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkCP.Location = New System.Drawing.Point(300, 33)
        Me.chkCP.Name = "chkCP"
        Me.chkCP.Size = New System.Drawing.Size(92, 21)
        Me.chkCP.TabIndex = 10
        Me.chkCP.Text = "Khoản mục"
        '
        'chkDA
        '
        Me.chkDA.AutoSize = True
        Me.chkDA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkDA.Location = New System.Drawing.Point(398, 33)
        Me.chkDA.Name = "chkDA"
        Me.chkDA.Size = New System.Drawing.Size(85, 21)
        Me.chkDA.TabIndex = 11
        Me.chkDA.Text = "Vụ việc"
        '
        'chkYTP
        '
        Me.chkYTP.AutoSize = True
        Me.chkYTP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkYTP.Location = New System.Drawing.Point(489, 33)
        Me.chkYTP.Name = "chkYTP"
        Me.chkYTP.Size = New System.Drawing.Size(113, 21)
        Me.chkYTP.TabIndex = 12
        Me.chkYTP.Text = "Yếu tố quản trị"
        '
        'chkHD
        '
        Me.chkHD.AutoSize = True
        Me.chkHD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkHD.Location = New System.Drawing.Point(608, 33)
        Me.chkHD.Name = "chkHD"
        Me.chkHD.Size = New System.Drawing.Size(78, 21)
        Me.chkHD.TabIndex = 13
        Me.chkHD.Text = "Hóa đơn"
        '
        'chkDTHU
        '
        Me.chkDTHU.AutoSize = True
        Me.chkDTHU.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkDTHU.Location = New System.Drawing.Point(692, 33)
        Me.chkDTHU.Name = "chkDTHU"
        Me.chkDTHU.Size = New System.Drawing.Size(87, 21)
        Me.chkDTHU.TabIndex = 14
        Me.chkDTHU.Text = "Hợp đồng"
        '
        'chkLO
        '
        Me.chkLO.AutoSize = True
        Me.chkLO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkLO.Location = New System.Drawing.Point(785, 33)
        Me.chkLO.Name = "chkLO"
        Me.chkLO.Size = New System.Drawing.Size(89, 21)
        Me.chkLO.TabIndex = 15
        Me.chkLO.Text = "Lô hàng"
        '
        'chkNB
        '
        Me.chkNB.AutoSize = True
        Me.chkNB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkNB.Location = New System.Drawing.Point(880, 3)
        Me.chkNB.Name = "chkNB"
        Me.chkNB.Size = New System.Drawing.Size(133, 24)
        Me.chkNB.TabIndex = 6
        Me.chkNB.Text = "Ngoài bảng"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.Location = New System.Drawing.Point(398, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(85, 30)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "Tên tài khoản"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTen_tk
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtTen_tk, 3)
        Me.txtTen_tk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTen_tk.Location = New System.Drawing.Point(489, 3)
        Me.txtTen_tk.MaxLength = 150
        Me.txtTen_tk.Name = "txtTen_tk"
        Me.txtTen_tk.Size = New System.Drawing.Size(290, 24)
        Me.txtTen_tk.TabIndex = 4
        '
        'txtMa_tk
        '
        Me.txtMa_tk.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtMa_tk, 2)
        Me.txtMa_tk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMa_tk.Location = New System.Drawing.Point(209, 3)
        Me.txtMa_tk.MaxLength = 16
        Me.txtMa_tk.Name = "txtMa_tk"
        Me.txtMa_tk.Size = New System.Drawing.Size(183, 24)
        Me.txtMa_tk.TabIndex = 2
        '
        'cmbID_tk_me
        '
        Me.cmbID_tk_me.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbID_tk_me.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbID_tk_me.Enabled = False
        Me.cmbID_tk_me.Location = New System.Drawing.Point(93, 3)
        Me.cmbID_tk_me.Name = "cmbID_tk_me"
        Me.cmbID_tk_me.Size = New System.Drawing.Size(110, 25)
        Me.cmbID_tk_me.TabIndex = 1
        Me.cmbID_tk_me.TabStop = False
        '
        'chkLT
        '
        Me.chkLT.AutoSize = True
        Me.chkLT.Location = New System.Drawing.Point(785, 3)
        Me.chkLT.Name = "chkLT"
        Me.chkLT.Size = New System.Drawing.Size(89, 21)
        Me.chkLT.TabIndex = 5
        Me.chkLT.Text = "Lưỡng tính"
        '
        'lblBAC_TK
        '
        Me.lblBAC_TK.AutoSize = True
        Me.lblBAC_TK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBAC_TK.Location = New System.Drawing.Point(3, 30)
        Me.lblBAC_TK.Name = "lblBAC_TK"
        Me.lblBAC_TK.Size = New System.Drawing.Size(84, 27)
        Me.lblBAC_TK.TabIndex = 7
        Me.lblBAC_TK.Tag = "Bậc {0}"
        Me.lblBAC_TK.Text = "Level"
        Me.lblBAC_TK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ToolStrip
        '
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnOption, Me.btnRefresh, Me.btnClose, Me.btnCancel, Me.btnSave, Me.btnDelete, Me.btnEdit, Me.btnAdd, Me.btnPrint, Me.btnHelp, Me.btnSumary, Me.btnCheckAndFix, Me.lblMessage})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 518)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.ShowItemToolTips = False
        Me.ToolStrip.Size = New System.Drawing.Size(1016, 25)
        Me.ToolStrip.TabIndex = 1
        Me.ToolStrip.Text = "ToolStrip"
        '
        'btnOption
        '
        Me.btnOption.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnOption.Image = CType(resources.GetObject("btnOption.Image"), System.Drawing.Image)
        Me.btnOption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOption.Name = "btnOption"
        Me.btnOption.Size = New System.Drawing.Size(23, 22)
        Me.btnOption.Text = "Tùy chọn"
        Me.btnOption.Visible = False
        '
        'btnRefresh
        '
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(23, 22)
        '
        'btnClose
        '
        Me.btnClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(53, 22)
        Me.btnClose.Text = "Đóng"
        Me.btnClose.ToolTipText = "Đóng(ESC)"
        '
        'btnCancel
        '
        Me.btnCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(73, 22)
        Me.btnCancel.Text = "Hủy(ESC)"
        Me.btnCancel.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(71, 22)
        Me.btnSave.Text = "Lưu(F12)"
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
        Me.btnEdit.Text = "Sửa(F3)"
        '
        'btnAdd
        '
        Me.btnAdd.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(73, 22)
        Me.btnAdd.Text = "Thêm(F4)"
        '
        'btnPrint
        '
        Me.btnPrint.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(57, 22)
        Me.btnPrint.Text = "In(F2)"
        '
        'btnHelp
        '
        Me.btnHelp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(86, 22)
        Me.btnHelp.Text = "Trợ giúp(F1)"
        Me.btnHelp.Visible = False
        '
        'btnSumary
        '
        Me.btnSumary.Image = CType(resources.GetObject("btnSumary.Image"), System.Drawing.Image)
        Me.btnSumary.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSumary.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSumary.Name = "btnSumary"
        Me.btnSumary.Size = New System.Drawing.Size(49, 22)
        Me.btnSumary.Text = "Tree"
        Me.btnSumary.Visible = False
        '
        'btnCheckAndFix
        '
        Me.btnCheckAndFix.Image = CType(resources.GetObject("btnCheckAndFix.Image"), System.Drawing.Image)
        Me.btnCheckAndFix.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCheckAndFix.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCheckAndFix.Name = "btnCheckAndFix"
        Me.btnCheckAndFix.Size = New System.Drawing.Size(79, 22)
        Me.btnCheckAndFix.Text = "Chuẩn hóa"
        '
        'lblMessage
        '
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(163, 22)
        Me.lblMessage.Text = "Click trỏ phải để copy/chèn dòng"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'TaiKhoanForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 543)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ToolStrip)
        Me.Name = "TaiKhoanForm"
        Me.Text = "Danh mục tài khoản"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.c1gData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents chkYTP As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chkHTT As System.Windows.Forms.CheckBox
    Friend WithEvents chkCN As System.Windows.Forms.CheckBox
    Friend WithEvents txtMa_tk As System.Windows.Forms.TextBox
    Friend WithEvents txtTen_tk As System.Windows.Forms.TextBox
    Friend WithEvents chkNB As System.Windows.Forms.CheckBox
    Friend WithEvents chkCP As System.Windows.Forms.CheckBox
    Friend WithEvents chkCS As System.Windows.Forms.CheckBox
    Friend WithEvents cmbID_tk_me As ComboBox
    Friend WithEvents imgAcc As ImageList
    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents chkDA As System.Windows.Forms.CheckBox
    Friend WithEvents imlButtonFace2 As System.Windows.Forms.ImageList
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOption As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSumary As System.Windows.Forms.ToolStripButton
    Friend WithEvents c1gData As TELDARA.Controls.GridControl
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents chkLT As CheckBox
    Friend WithEvents chkHD As CheckBox
    Friend WithEvents chkDTHU As CheckBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lblBAC_TK As TELDARA.Controls.LabelControl
    Friend WithEvents btnCheckAndFix As ToolStripButton
    Friend WithEvents SearchPanel1 As C1.Win.C1FlexGrid.C1FlexGridSearchPanel
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents btnDuplicateBefore As ToolStripMenuItem
    Friend WithEvents btnInsertBefore As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents btnDuplicateAfter As ToolStripMenuItem
    Friend WithEvents btnInsertAfter As ToolStripMenuItem
    Friend WithEvents lblMessage As ToolStripLabel
    Friend WithEvents chkLO As CheckBox
End Class
