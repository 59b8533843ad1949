Partial Class TaiKhoanTreeForm
    Inherits TELDARA.CoreLib.FormBase16

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents chkHTT As System.Windows.Forms.CheckBox
    Friend WithEvents chkCN As System.Windows.Forms.CheckBox
    Friend WithEvents txtMa_tk As System.Windows.Forms.TextBox
    Friend WithEvents txtTen_tk As System.Windows.Forms.TextBox
    Friend WithEvents chkNB As System.Windows.Forms.CheckBox
    Friend WithEvents chkCP As System.Windows.Forms.CheckBox
    Friend WithEvents chkCS As System.Windows.Forms.CheckBox
    Friend WithEvents cmbID_tk_me As System.Windows.Forms.ComboBox
    Friend WithEvents imgAcc As System.Windows.Forms.ImageList
    Friend WithEvents grbDETAIL As System.Windows.Forms.GroupBox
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
    Friend WithEvents btnOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrintPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOption As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSumary As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents trvList As TELDARA.Controls.TreeViewControl
    Friend WithEvents txtTEN_NN As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkDTHU As System.Windows.Forms.CheckBox
    Friend WithEvents chkIN_CK As System.Windows.Forms.CheckBox
    Friend WithEvents chkHD As System.Windows.Forms.CheckBox
    Friend WithEvents c1nBAC_TK As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTEN_TK_ME As System.Windows.Forms.TextBox
    Friend WithEvents btnCRDB As System.Windows.Forms.ToolStripButton
    Friend WithEvents chkExpandCollapse As CheckBox
    Friend WithEvents chkYTP As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TaiKhoanTreeForm))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node2", 2, 3)
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node1", 1, 3, New System.Windows.Forms.TreeNode() {TreeNode1})
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node0", 0, 3, New System.Windows.Forms.TreeNode() {TreeNode2})
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node3", 2, 3)
        Me.imlButtonFace1 = New System.Windows.Forms.ImageList(Me.components)
        Me.imgAcc = New System.Windows.Forms.ImageList(Me.components)
        Me.grbDETAIL = New System.Windows.Forms.GroupBox()
        Me.txtTEN_TK_ME = New System.Windows.Forms.TextBox()
        Me.txtTEN_NN = New System.Windows.Forms.TextBox()
        Me.cmbID_tk_me = New System.Windows.Forms.ComboBox()
        Me.txtMa_tk = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtTen_tk = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.c1nBAC_TK = New C1.Win.C1Input.C1NumericEdit()
        Me.chkIN_CK = New System.Windows.Forms.CheckBox()
        Me.chkHD = New System.Windows.Forms.CheckBox()
        Me.chkDTHU = New System.Windows.Forms.CheckBox()
        Me.chkYTP = New System.Windows.Forms.CheckBox()
        Me.chkNB = New System.Windows.Forms.CheckBox()
        Me.chkHTT = New System.Windows.Forms.CheckBox()
        Me.chkCN = New System.Windows.Forms.CheckBox()
        Me.chkCP = New System.Windows.Forms.CheckBox()
        Me.chkCS = New System.Windows.Forms.CheckBox()
        Me.chkDA = New System.Windows.Forms.CheckBox()
        Me.imlButtonFace2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.btnCancel = New System.Windows.Forms.ToolStripButton()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnEdit = New System.Windows.Forms.ToolStripButton()
        Me.btnAdd = New System.Windows.Forms.ToolStripButton()
        Me.btnOpen = New System.Windows.Forms.ToolStripButton()
        Me.btnPrintPreview = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.btnOption = New System.Windows.Forms.ToolStripButton()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.btnSumary = New System.Windows.Forms.ToolStripButton()
        Me.btnCRDB = New System.Windows.Forms.ToolStripButton()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.trvList = New TELDARA.Controls.TreeViewControl()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkExpandCollapse = New System.Windows.Forms.CheckBox()
        Me.grbDETAIL.SuspendLayout()
        CType(Me.c1nBAC_TK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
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
        'grbDETAIL
        '
        Me.grbDETAIL.BackColor = System.Drawing.Color.Transparent
        Me.grbDETAIL.Controls.Add(Me.txtTEN_TK_ME)
        Me.grbDETAIL.Controls.Add(Me.txtTEN_NN)
        Me.grbDETAIL.Controls.Add(Me.cmbID_tk_me)
        Me.grbDETAIL.Controls.Add(Me.txtMa_tk)
        Me.grbDETAIL.Controls.Add(Me.Label10)
        Me.grbDETAIL.Controls.Add(Me.Label2)
        Me.grbDETAIL.Controls.Add(Me.Label11)
        Me.grbDETAIL.Controls.Add(Me.txtTen_tk)
        Me.grbDETAIL.Controls.Add(Me.Label12)
        Me.grbDETAIL.Location = New System.Drawing.Point(463, 26)
        Me.grbDETAIL.Name = "grbDETAIL"
        Me.grbDETAIL.Size = New System.Drawing.Size(413, 140)
        Me.grbDETAIL.TabIndex = 2
        Me.grbDETAIL.TabStop = False
        Me.grbDETAIL.Text = "Thông tin chi tiết về tài khoản"
        '
        'txtTEN_TK_ME
        '
        Me.txtTEN_TK_ME.BackColor = System.Drawing.Color.White
        Me.txtTEN_TK_ME.Location = New System.Drawing.Point(136, 23)
        Me.txtTEN_TK_ME.MaxLength = 150
        Me.txtTEN_TK_ME.Name = "txtTEN_TK_ME"
        Me.txtTEN_TK_ME.ReadOnly = True
        Me.txtTEN_TK_ME.Size = New System.Drawing.Size(258, 21)
        Me.txtTEN_TK_ME.TabIndex = 15
        '
        'txtTEN_NN
        '
        Me.txtTEN_NN.Location = New System.Drawing.Point(56, 108)
        Me.txtTEN_NN.MaxLength = 150
        Me.txtTEN_NN.Name = "txtTEN_NN"
        Me.txtTEN_NN.Size = New System.Drawing.Size(338, 21)
        Me.txtTEN_NN.TabIndex = 14
        '
        'cmbID_tk_me
        '
        Me.cmbID_tk_me.BackColor = System.Drawing.Color.White
        Me.cmbID_tk_me.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbID_tk_me.Enabled = False
        Me.cmbID_tk_me.Location = New System.Drawing.Point(56, 23)
        Me.cmbID_tk_me.Name = "cmbID_tk_me"
        Me.cmbID_tk_me.Size = New System.Drawing.Size(74, 23)
        Me.cmbID_tk_me.TabIndex = 1
        '
        'txtMa_tk
        '
        Me.txtMa_tk.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMa_tk.Location = New System.Drawing.Point(56, 54)
        Me.txtMa_tk.MaxLength = 16
        Me.txtMa_tk.Name = "txtMa_tk"
        Me.txtMa_tk.Size = New System.Drawing.Size(338, 21)
        Me.txtMa_tk.TabIndex = 4
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(7, 56)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(41, 15)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "Mã TK"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 110)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 15)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Tên TA"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(7, 83)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(28, 15)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "Tên"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtTen_tk
        '
        Me.txtTen_tk.Location = New System.Drawing.Point(56, 81)
        Me.txtTen_tk.MaxLength = 150
        Me.txtTen_tk.Name = "txtTen_tk"
        Me.txtTen_tk.Size = New System.Drawing.Size(338, 21)
        Me.txtTen_tk.TabIndex = 6
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(7, 26)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(43, 15)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "TK mẹ"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'c1nBAC_TK
        '
        Me.c1nBAC_TK.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1nBAC_TK.Calculator.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.c1nBAC_TK.Calculator.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1nBAC_TK.Calculator.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1nBAC_TK.Enabled = False
        Me.c1nBAC_TK.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1nBAC_TK.Location = New System.Drawing.Point(137, 216)
        Me.c1nBAC_TK.Name = "c1nBAC_TK"
        Me.c1nBAC_TK.Size = New System.Drawing.Size(112, 19)
        Me.c1nBAC_TK.TabIndex = 18
        Me.c1nBAC_TK.Tag = Nothing
        Me.c1nBAC_TK.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
        '
        'chkIN_CK
        '
        Me.chkIN_CK.AutoSize = True
        Me.chkIN_CK.Enabled = False
        Me.chkIN_CK.Location = New System.Drawing.Point(56, 217)
        Me.chkIN_CK.Name = "chkIN_CK"
        Me.chkIN_CK.Size = New System.Drawing.Size(81, 19)
        Me.chkIN_CK.TabIndex = 17
        Me.chkIN_CK.Text = "chkIN_CK"
        '
        'chkHD
        '
        Me.chkHD.AutoSize = True
        Me.chkHD.Enabled = False
        Me.chkHD.Location = New System.Drawing.Point(183, 192)
        Me.chkHD.Name = "chkHD"
        Me.chkHD.Size = New System.Drawing.Size(63, 19)
        Me.chkHD.TabIndex = 16
        Me.chkHD.Text = "chkHD"
        '
        'chkDTHU
        '
        Me.chkDTHU.AutoSize = True
        Me.chkDTHU.Enabled = False
        Me.chkDTHU.Location = New System.Drawing.Point(104, 192)
        Me.chkDTHU.Name = "chkDTHU"
        Me.chkDTHU.Size = New System.Drawing.Size(79, 19)
        Me.chkDTHU.TabIndex = 15
        Me.chkDTHU.Text = "chkDTHU"
        '
        'chkYTP
        '
        Me.chkYTP.AutoSize = True
        Me.chkYTP.Location = New System.Drawing.Point(56, 192)
        Me.chkYTP.Name = "chkYTP"
        Me.chkYTP.Size = New System.Drawing.Size(48, 19)
        Me.chkYTP.TabIndex = 9
        Me.chkYTP.Text = "YTP"
        '
        'chkNB
        '
        Me.chkNB.AutoSize = True
        Me.chkNB.Location = New System.Drawing.Point(56, 167)
        Me.chkNB.Name = "chkNB"
        Me.chkNB.Size = New System.Drawing.Size(158, 19)
        Me.chkNB.TabIndex = 13
        Me.chkNB.Text = "Là tài khoản ngoài bảng"
        '
        'chkHTT
        '
        Me.chkHTT.AutoSize = True
        Me.chkHTT.Location = New System.Drawing.Point(56, 142)
        Me.chkHTT.Name = "chkHTT"
        Me.chkHTT.Size = New System.Drawing.Size(190, 19)
        Me.chkHTT.TabIndex = 12
        Me.chkHTT.Text = "Là TK theo dõi hạn thanh toán"
        '
        'chkCN
        '
        Me.chkCN.AutoSize = True
        Me.chkCN.Location = New System.Drawing.Point(56, 36)
        Me.chkCN.Name = "chkCN"
        Me.chkCN.Size = New System.Drawing.Size(141, 19)
        Me.chkCN.TabIndex = 7
        Me.chkCN.Text = "Là tài khoản công nợ"
        '
        'chkCP
        '
        Me.chkCP.AutoSize = True
        Me.chkCP.Location = New System.Drawing.Point(56, 89)
        Me.chkCP.Name = "chkCP"
        Me.chkCP.Size = New System.Drawing.Size(189, 19)
        Me.chkCP.TabIndex = 10
        Me.chkCP.Text = "Là TK theo dõi khoản mục phí"
        '
        'chkCS
        '
        Me.chkCS.AutoSize = True
        Me.chkCS.Location = New System.Drawing.Point(56, 64)
        Me.chkCS.Name = "chkCS"
        Me.chkCS.Size = New System.Drawing.Size(179, 19)
        Me.chkCS.TabIndex = 8
        Me.chkCS.Text = "Là tài khoản theo sản phẩm"
        '
        'chkDA
        '
        Me.chkDA.AutoSize = True
        Me.chkDA.Location = New System.Drawing.Point(56, 114)
        Me.chkDA.Name = "chkDA"
        Me.chkDA.Size = New System.Drawing.Size(144, 19)
        Me.chkDA.TabIndex = 11
        Me.chkDA.Text = "Là TK theo dõi vụ việc"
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
        'ToolStrip
        '
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnClose, Me.btnCancel, Me.btnSave, Me.btnDelete, Me.btnEdit, Me.btnAdd, Me.btnOpen, Me.btnPrintPreview, Me.btnPrint, Me.btnOption, Me.btnHelp, Me.btnSumary, Me.btnCRDB})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 446)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.ShowItemToolTips = False
        Me.ToolStrip.Size = New System.Drawing.Size(888, 25)
        Me.ToolStrip.TabIndex = 19
        Me.ToolStrip.Text = "ToolStrip"
        '
        'btnClose
        '
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(56, 22)
        Me.btnClose.Text = "Đón&g"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.btnClose.ToolTipText = "Đóng(ESC)"
        '
        'btnCancel
        '
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(77, 22)
        Me.btnCancel.Text = "&Hủy(ESC)"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.btnCancel.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(73, 22)
        Me.btnSave.Text = "&Lưu(F12)"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.btnSave.Visible = False
        '
        'btnDelete
        '
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(97, 22)
        Me.btnDelete.Text = "&Xóa (Ctrl+F8)"
        Me.btnDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'btnEdit
        '
        Me.btnEdit.Image = CType(resources.GetObject("btnEdit.Image"), System.Drawing.Image)
        Me.btnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(66, 22)
        Me.btnEdit.Text = "&Sửa(F3)"
        Me.btnEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'btnAdd
        '
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(78, 22)
        Me.btnAdd.Text = "&Thêm(F4)"
        Me.btnAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'btnOpen
        '
        Me.btnOpen.Image = CType(resources.GetObject("btnOpen.Image"), System.Drawing.Image)
        Me.btnOpen.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(56, 22)
        Me.btnOpen.Text = "Open"
        Me.btnOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.btnOpen.Visible = False
        '
        'btnPrintPreview
        '
        Me.btnPrintPreview.Image = CType(resources.GetObject("btnPrintPreview.Image"), System.Drawing.Image)
        Me.btnPrintPreview.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnPrintPreview.Name = "btnPrintPreview"
        Me.btnPrintPreview.Size = New System.Drawing.Size(51, 22)
        Me.btnPrintPreview.Text = "Xe&m"
        Me.btnPrintPreview.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.btnPrintPreview.ToolTipText = "Xem(F2)"
        Me.btnPrintPreview.Visible = False
        '
        'btnPrint
        '
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(37, 22)
        Me.btnPrint.Text = "&In"
        Me.btnPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'btnOption
        '
        Me.btnOption.Image = CType(resources.GetObject("btnOption.Image"), System.Drawing.Image)
        Me.btnOption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOption.Name = "btnOption"
        Me.btnOption.Size = New System.Drawing.Size(77, 22)
        Me.btnOption.Text = "Tù&y chọn"
        Me.btnOption.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.btnOption.Visible = False
        '
        'btnHelp
        '
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(71, 22)
        Me.btnHelp.Text = "Trợ giú&p"
        Me.btnHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.btnHelp.Visible = False
        '
        'btnSumary
        '
        Me.btnSumary.Image = CType(resources.GetObject("btnSumary.Image"), System.Drawing.Image)
        Me.btnSumary.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSumary.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSumary.Name = "btnSumary"
        Me.btnSumary.Size = New System.Drawing.Size(79, 22)
        Me.btnSumary.Text = "Tổng &hợp"
        '
        'btnCRDB
        '
        Me.btnCRDB.Image = CType(resources.GetObject("btnCRDB.Image"), System.Drawing.Image)
        Me.btnCRDB.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCRDB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCRDB.Name = "btnCRDB"
        Me.btnCRDB.Size = New System.Drawing.Size(57, 22)
        Me.btnCRDB.Text = "&Số dư"
        Me.btnCRDB.Visible = False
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
        '
        'trvList
        '
        Me.trvList.CheckDetailColumn = "CT"
        Me.trvList.CheckedColumn = ""
        Me.trvList.DisplayColumn = "MA_TEN_TK"
        Me.trvList.Dock = System.Windows.Forms.DockStyle.Left
        Me.trvList.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.trvList.HideSelection = False
        Me.trvList.IdentifyColumn = "ID_TK"
        Me.trvList.ImageIndex = 1
        Me.trvList.ImageIndexLeaf = 2
        Me.trvList.ImageIndexRoot = 1
        Me.trvList.ImageKeyColumn = ""
        Me.trvList.ImageList = Me.imgAcc
        Me.trvList.IsBusy = False
        Me.trvList.Location = New System.Drawing.Point(0, 0)
        Me.trvList.Name = "trvList"
        TreeNode1.ImageIndex = 2
        TreeNode1.Name = ""
        TreeNode1.SelectedImageIndex = 3
        TreeNode1.Text = "Node2"
        TreeNode2.ImageIndex = 1
        TreeNode2.Name = ""
        TreeNode2.SelectedImageIndex = 3
        TreeNode2.Text = "Node1"
        TreeNode3.ImageIndex = 0
        TreeNode3.Name = ""
        TreeNode3.SelectedImageIndex = 3
        TreeNode3.Text = "Node0"
        TreeNode4.ImageIndex = 2
        TreeNode4.Name = ""
        TreeNode4.SelectedImageIndex = 3
        TreeNode4.Text = "Node3"
        Me.trvList.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode3, TreeNode4})
        Me.trvList.ParentColumn = "ID_TK_ME"
        Me.trvList.SelectedImageIndex = 1
        Me.trvList.SelectedNodeEx = Nothing
        Me.trvList.SelectedRow = Nothing
        Me.trvList.Size = New System.Drawing.Size(463, 446)
        Me.trvList.SortColumns = ""
        Me.trvList.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.c1nBAC_TK)
        Me.GroupBox1.Controls.Add(Me.chkCN)
        Me.GroupBox1.Controls.Add(Me.chkIN_CK)
        Me.GroupBox1.Controls.Add(Me.chkDA)
        Me.GroupBox1.Controls.Add(Me.chkHD)
        Me.GroupBox1.Controls.Add(Me.chkCS)
        Me.GroupBox1.Controls.Add(Me.chkDTHU)
        Me.GroupBox1.Controls.Add(Me.chkCP)
        Me.GroupBox1.Controls.Add(Me.chkYTP)
        Me.GroupBox1.Controls.Add(Me.chkHTT)
        Me.GroupBox1.Controls.Add(Me.chkNB)
        Me.GroupBox1.Location = New System.Drawing.Point(463, 166)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(413, 256)
        Me.GroupBox1.TabIndex = 20
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Các thuộc tính"
        '
        'chkExpandCollapse
        '
        Me.chkExpandCollapse.AutoSize = True
        Me.chkExpandCollapse.Location = New System.Drawing.Point(469, 487)
        Me.chkExpandCollapse.Name = "chkExpandCollapse"
        Me.chkExpandCollapse.Size = New System.Drawing.Size(120, 19)
        Me.chkExpandCollapse.TabIndex = 21
        Me.chkExpandCollapse.Text = "Expand/Collapse"
        '
        'TaiKhoanTreeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.ClientSize = New System.Drawing.Size(888, 471)
        Me.Controls.Add(Me.chkExpandCollapse)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grbDETAIL)
        Me.Controls.Add(Me.trvList)
        Me.Controls.Add(Me.ToolStrip)
        Me.Name = "TaiKhoanTreeForm"
        Me.Text = "Danh mục tài khoản"
        Me.grbDETAIL.ResumeLayout(False)
        Me.grbDETAIL.PerformLayout()
        CType(Me.c1nBAC_TK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
