<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KyKeToanForm
    Inherits TELDARA.CoreLib.FormBase16

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(KyKeToanForm))
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblLocked = New System.Windows.Forms.Label()
        Me.lblUnLocked = New System.Windows.Forms.Label()
        Me.grdList = New TELDARA.Controls.GridControl()
        Me.grpDetail = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.dtmTU_NGAY = New C1.Win.C1Input.C1DateEdit()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtmDEN_NGAY = New C1.Win.C1Input.C1DateEdit()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtGHI_CHU = New C1.Win.C1Input.C1TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkDA_CHOT = New TELDARA.Controls.CheckBoxControl()
        Me.chkDA_KHOA = New TELDARA.Controls.CheckBoxControl()
        Me.chkDANG_HT = New TELDARA.Controls.CheckBoxControl()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.btnCancel = New System.Windows.Forms.ToolStripButton()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnEdit = New System.Windows.Forms.ToolStripButton()
        Me.btnAdd = New System.Windows.Forms.ToolStripButton()
        Me.btnOption = New System.Windows.Forms.ToolStripDropDownButton()
        Me.btnSoDuTaiKhoan = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnTonKho = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnCleanUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.btnKhoaSo = New System.Windows.Forms.ToolStripButton()
        Me.btnChonKyHachToan = New System.Windows.Forms.ToolStripButton()
        Me.cmbID_DV = New TELDARA.Dictionary.DonViComboList()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDetail.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.dtmTU_NGAY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtmDEN_NGAY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGHI_CHU, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDA_CHOT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDA_KHOA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDANG_HT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip.SuspendLayout()
        CType(Me.cmbID_DV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblLocked)
        Me.GroupBox1.Controls.Add(Me.lblUnLocked)
        Me.GroupBox1.Controls.Add(Me.grdList)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(787, 512)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'lblLocked
        '
        Me.lblLocked.BackColor = System.Drawing.Color.Transparent
        Me.lblLocked.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLocked.Image = CType(resources.GetObject("lblLocked.Image"), System.Drawing.Image)
        Me.lblLocked.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLocked.Location = New System.Drawing.Point(87, 156)
        Me.lblLocked.Name = "lblLocked"
        Me.lblLocked.Size = New System.Drawing.Size(65, 16)
        Me.lblLocked.TabIndex = 16
        Me.lblLocked.Text = "Đã khóa"
        Me.lblLocked.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblLocked.Visible = False
        '
        'lblUnLocked
        '
        Me.lblUnLocked.BackColor = System.Drawing.Color.Transparent
        Me.lblUnLocked.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnLocked.Image = CType(resources.GetObject("lblUnLocked.Image"), System.Drawing.Image)
        Me.lblUnLocked.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblUnLocked.Location = New System.Drawing.Point(152, 156)
        Me.lblUnLocked.Name = "lblUnLocked"
        Me.lblUnLocked.Size = New System.Drawing.Size(80, 16)
        Me.lblUnLocked.TabIndex = 17
        Me.lblUnLocked.Text = "Chưa khóa"
        Me.lblUnLocked.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblUnLocked.Visible = False
        '
        'grdList
        '
        Me.grdList.AllowEditing = False
        Me.grdList.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.grdList.BypassNonEdit = True
        Me.grdList.CaptionTable = Nothing
        Me.grdList.ColumnInfo = resources.GetString("grdList.ColumnInfo")
        Me.grdList.CultureCustomize = False
        Me.grdList.CultureType = TELDARA.Controls.GridControl.enmCultureType.en_US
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
        Me.grdList.Location = New System.Drawing.Point(3, 20)
        Me.grdList.Name = "grdList"
        Me.grdList.NumericEditButtons = ""
        Me.grdList.NumericEditorEnabled = False
        Me.grdList.Rows.Count = 2
        Me.grdList.Rows.DefaultSize = 20
        Me.grdList.ScrollAutoHide = True
        Me.grdList.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdList.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
        Me.grdList.ScrollBarsLeave = System.Windows.Forms.ScrollBars.None
        Me.grdList.Size = New System.Drawing.Size(781, 489)
        Me.grdList.TabIndex = 0
        '
        'grpDetail
        '
        Me.grpDetail.Controls.Add(Me.TableLayoutPanel1)
        Me.grpDetail.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grpDetail.Location = New System.Drawing.Point(0, 390)
        Me.grpDetail.Name = "grpDetail"
        Me.grpDetail.Size = New System.Drawing.Size(787, 122)
        Me.grpDetail.TabIndex = 1
        Me.grpDetail.TabStop = False
        Me.grpDetail.Text = "Thông tin kỳ kế toán"
        Me.grpDetail.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 7
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbID_DV, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.dtmTU_NGAY, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.dtmDEN_NGAY, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtGHI_CHU, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkDA_CHOT, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkDA_KHOA, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkDANG_HT, 6, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 20)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(781, 84)
        Me.TableLayoutPanel1.TabIndex = 16
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(78, 17)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Chọn đơn vị"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label7.Visible = False
        '
        'dtmTU_NGAY
        '
        Me.dtmTU_NGAY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtmTU_NGAY.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtmTU_NGAY.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.dtmTU_NGAY.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.dtmTU_NGAY.DisplayFormat.CustomFormat = "dd/MM/yyyy"
        Me.dtmTU_NGAY.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtmTU_NGAY.DisplayFormat.Inherit = CType((C1.Win.C1Input.FormatInfoInheritFlags.NegativeInRed Or (C1.Win.C1Input.FormatInfoInheritFlags.CalendarInPopup Or (C1.Win.C1Input.FormatInfoInheritFlags.AllowSpinLoop Or C1.Win.C1Input.FormatInfoInheritFlags.ClearAsBackspace))), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtmTU_NGAY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtmTU_NGAY.EditFormat.CustomFormat = "dd/MM/yyyy"
        Me.dtmTU_NGAY.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtmTU_NGAY.EditFormat.Inherit = CType((C1.Win.C1Input.FormatInfoInheritFlags.NegativeInRed Or (C1.Win.C1Input.FormatInfoInheritFlags.CalendarInPopup Or (C1.Win.C1Input.FormatInfoInheritFlags.AllowSpinLoop Or C1.Win.C1Input.FormatInfoInheritFlags.ClearAsBackspace))), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtmTU_NGAY.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtmTU_NGAY.Location = New System.Drawing.Point(87, 31)
        Me.dtmTU_NGAY.Name = "dtmTU_NGAY"
        Me.dtmTU_NGAY.Size = New System.Drawing.Size(124, 22)
        Me.dtmTU_NGAY.TabIndex = 5
        Me.dtmTU_NGAY.Tag = Nothing
        Me.dtmTU_NGAY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.dtmTU_NGAY.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(3, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 28)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Từ ngày"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtmDEN_NGAY
        '
        Me.dtmDEN_NGAY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtmDEN_NGAY.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtmDEN_NGAY.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.dtmDEN_NGAY.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.dtmDEN_NGAY.DisplayFormat.CustomFormat = "dd/MM/yyyy"
        Me.dtmDEN_NGAY.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtmDEN_NGAY.DisplayFormat.Inherit = CType((C1.Win.C1Input.FormatInfoInheritFlags.NegativeInRed Or (C1.Win.C1Input.FormatInfoInheritFlags.CalendarInPopup Or (C1.Win.C1Input.FormatInfoInheritFlags.AllowSpinLoop Or C1.Win.C1Input.FormatInfoInheritFlags.ClearAsBackspace))), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtmDEN_NGAY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtmDEN_NGAY.EditFormat.CustomFormat = "dd/MM/yyyy"
        Me.dtmDEN_NGAY.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtmDEN_NGAY.EditFormat.Inherit = CType((C1.Win.C1Input.FormatInfoInheritFlags.NegativeInRed Or (C1.Win.C1Input.FormatInfoInheritFlags.CalendarInPopup Or (C1.Win.C1Input.FormatInfoInheritFlags.AllowSpinLoop Or C1.Win.C1Input.FormatInfoInheritFlags.ClearAsBackspace))), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtmDEN_NGAY.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtmDEN_NGAY.Location = New System.Drawing.Point(289, 31)
        Me.dtmDEN_NGAY.Name = "dtmDEN_NGAY"
        Me.dtmDEN_NGAY.Size = New System.Drawing.Size(124, 22)
        Me.dtmDEN_NGAY.TabIndex = 7
        Me.dtmDEN_NGAY.Tag = Nothing
        Me.dtmDEN_NGAY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.dtmDEN_NGAY.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Location = New System.Drawing.Point(217, 28)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(66, 28)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Đến ngày"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Location = New System.Drawing.Point(3, 56)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 28)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Ghi chú"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtGHI_CHU
        '
        Me.txtGHI_CHU.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtGHI_CHU, 6)
        Me.txtGHI_CHU.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtGHI_CHU.Location = New System.Drawing.Point(87, 59)
        Me.txtGHI_CHU.Name = "txtGHI_CHU"
        Me.txtGHI_CHU.Size = New System.Drawing.Size(691, 22)
        Me.txtGHI_CHU.TabIndex = 11
        Me.txtGHI_CHU.Tag = Nothing
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(217, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Trạng thái"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label2.Visible = False
        '
        'chkDA_CHOT
        '
        Me.chkDA_CHOT.AutoSize = True
        Me.chkDA_CHOT.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkDA_CHOT.Enabled = False
        Me.chkDA_CHOT.Location = New System.Drawing.Point(500, 31)
        Me.chkDA_CHOT.Name = "chkDA_CHOT"
        Me.chkDA_CHOT.Size = New System.Drawing.Size(110, 21)
        Me.chkDA_CHOT.TabIndex = 9
        Me.chkDA_CHOT.TabStop = False
        Me.chkDA_CHOT.Text = "Đã chốt số dư"
        Me.chkDA_CHOT.UseVisualStyleBackColor = False
        Me.chkDA_CHOT.Value = Nothing
        '
        'chkDA_KHOA
        '
        Me.chkDA_KHOA.AutoSize = True
        Me.chkDA_KHOA.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkDA_KHOA.Enabled = False
        Me.chkDA_KHOA.Location = New System.Drawing.Point(419, 31)
        Me.chkDA_KHOA.Name = "chkDA_KHOA"
        Me.chkDA_KHOA.Size = New System.Drawing.Size(75, 21)
        Me.chkDA_KHOA.TabIndex = 8
        Me.chkDA_KHOA.TabStop = False
        Me.chkDA_KHOA.Text = "Khóa sổ"
        Me.chkDA_KHOA.UseVisualStyleBackColor = False
        Me.chkDA_KHOA.Value = Nothing
        '
        'chkDANG_HT
        '
        Me.chkDANG_HT.AutoSize = True
        Me.chkDANG_HT.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkDANG_HT.Enabled = False
        Me.chkDANG_HT.Location = New System.Drawing.Point(616, 31)
        Me.chkDANG_HT.Name = "chkDANG_HT"
        Me.chkDANG_HT.Size = New System.Drawing.Size(106, 21)
        Me.chkDANG_HT.TabIndex = 3
        Me.chkDANG_HT.TabStop = False
        Me.chkDANG_HT.Text = "Kỳ đang chọn"
        Me.chkDANG_HT.UseVisualStyleBackColor = False
        Me.chkDANG_HT.Value = Nothing
        '
        'ToolStrip
        '
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnClose, Me.btnCancel, Me.btnSave, Me.btnDelete, Me.btnEdit, Me.btnAdd, Me.btnRefresh, Me.btnHelp, Me.btnOption, Me.btnKhoaSo, Me.btnChonKyHachToan})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 512)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.ShowItemToolTips = False
        Me.ToolStrip.Size = New System.Drawing.Size(787, 25)
        Me.ToolStrip.TabIndex = 2
        '
        'btnClose
        '
        Me.btnClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(56, 22)
        Me.btnClose.Text = "Đón&g"
        Me.btnClose.ToolTipText = "Đóng(ESC)"
        '
        'btnCancel
        '
        Me.btnCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(77, 22)
        Me.btnCancel.Text = "&Hủy(ESC)"
        Me.btnCancel.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(73, 22)
        Me.btnSave.Text = "&Lưu(F12)"
        Me.btnSave.Visible = False
        '
        'btnDelete
        '
        Me.btnDelete.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(97, 22)
        Me.btnDelete.Text = "&Xóa (Ctrl+F8)"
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
        Me.btnAdd.Size = New System.Drawing.Size(77, 22)
        Me.btnAdd.Text = "&Thêm(F4)"
        '
        'btnOption
        '
        Me.btnOption.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSoDuTaiKhoan, Me.btnTonKho, Me.btnCleanUp})
        Me.btnOption.Image = CType(resources.GetObject("btnOption.Image"), System.Drawing.Image)
        Me.btnOption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOption.Name = "btnOption"
        Me.btnOption.Size = New System.Drawing.Size(107, 22)
        Me.btnOption.Text = "Số dư cuối kỳ"
        '
        'btnSoDuTaiKhoan
        '
        Me.btnSoDuTaiKhoan.Image = CType(resources.GetObject("btnSoDuTaiKhoan.Image"), System.Drawing.Image)
        Me.btnSoDuTaiKhoan.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSoDuTaiKhoan.Name = "btnSoDuTaiKhoan"
        Me.btnSoDuTaiKhoan.Size = New System.Drawing.Size(180, 22)
        Me.btnSoDuTaiKhoan.Text = "Số dư tài khoản"
        '
        'btnTonKho
        '
        Me.btnTonKho.Image = CType(resources.GetObject("btnTonKho.Image"), System.Drawing.Image)
        Me.btnTonKho.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnTonKho.Name = "btnTonKho"
        Me.btnTonKho.Size = New System.Drawing.Size(180, 22)
        Me.btnTonKho.Text = "Tồn kho cuối kỳ"
        '
        'btnCleanUp
        '
        Me.btnCleanUp.Image = CType(resources.GetObject("btnCleanUp.Image"), System.Drawing.Image)
        Me.btnCleanUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCleanUp.Name = "btnCleanUp"
        Me.btnCleanUp.Size = New System.Drawing.Size(180, 22)
        Me.btnCleanUp.Text = "Dọn dẹp dữ liệu"
        '
        'btnRefresh
        '
        Me.btnRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(23, 22)
        Me.btnRefresh.Text = "&Làm tươi(F5)"
        '
        'btnHelp
        '
        Me.btnHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(23, 22)
        Me.btnHelp.Text = "Trợ giú&p"
        Me.btnHelp.Visible = False
        '
        'btnKhoaSo
        '
        Me.btnKhoaSo.Image = CType(resources.GetObject("btnKhoaSo.Image"), System.Drawing.Image)
        Me.btnKhoaSo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnKhoaSo.Name = "btnKhoaSo"
        Me.btnKhoaSo.Size = New System.Drawing.Size(69, 22)
        Me.btnKhoaSo.Text = "Khóa sổ"
        '
        'btnChonKyHachToan
        '
        Me.btnChonKyHachToan.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnChonKyHachToan.Image = CType(resources.GetObject("btnChonKyHachToan.Image"), System.Drawing.Image)
        Me.btnChonKyHachToan.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnChonKyHachToan.Name = "btnChonKyHachToan"
        Me.btnChonKyHachToan.Size = New System.Drawing.Size(127, 20)
        Me.btnChonKyHachToan.Text = "&Chọn kỳ hạch toán"
        '
        'cmbID_DV
        '
        Me.cmbID_DV.Caption = ""
        Me.cmbID_DV.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbID_DV.DataSourceType = TELDARA.Dictionary.DonViClass.LoadingEnum.All
        Me.cmbID_DV.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbID_DV.DisplayColumns = "TEN_DV:Tên đơn vị;MA_DV:Mã"
        Me.cmbID_DV.DisplayFields = Nothing
        Me.cmbID_DV.DisplayMember = "MA_DV"
        Me.cmbID_DV.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbID_DV.EditorFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbID_DV.FilterString = ""
        Me.cmbID_DV.Images.Add(CType(resources.GetObject("cmbID_DV.Images"), System.Drawing.Image))
        Me.cmbID_DV.IsBusy = True
        Me.cmbID_DV.LinkControl = Nothing
        Me.cmbID_DV.LinkControl2 = Nothing
        Me.cmbID_DV.LinkControl2Value = Nothing
        Me.cmbID_DV.LinkControlValue = Nothing
        Me.cmbID_DV.LinkField = "TEN_DV"
        Me.cmbID_DV.LinkField2 = Nothing
        Me.cmbID_DV.Location = New System.Drawing.Point(87, 3)
        Me.cmbID_DV.MatchEntryTimeout = CType(2000, Long)
        Me.cmbID_DV.MaxDropDownItems = CType(5, Short)
        Me.cmbID_DV.MaxLength = 32767
        Me.cmbID_DV.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbID_DV.Name = "cmbID_DV"
        Me.cmbID_DV.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbID_DV.SelectListMode = 1
        Me.cmbID_DV.Size = New System.Drawing.Size(124, 22)
        Me.cmbID_DV.TabIndex = 1
        Me.cmbID_DV.TableName = "bit1DonVi"
        Me.cmbID_DV.Text = "cmbID_DV"
        Me.cmbID_DV.UsingBindingSource = False
        Me.cmbID_DV.ValueMember = "ID_DV"
        Me.cmbID_DV.Visible = False
        Me.cmbID_DV.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Black
        Me.cmbID_DV.PropBag = resources.GetString("cmbID_DV.PropBag")
        '
        'KyKeToanForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(787, 537)
        Me.Controls.Add(Me.grpDetail)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ToolStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "KyKeToanForm"
        Me.Text = "Kỳ kế toán"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDetail.ResumeLayout(False)
        Me.grpDetail.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.dtmTU_NGAY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtmDEN_NGAY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGHI_CHU, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDA_CHOT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDA_KHOA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDANG_HT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        CType(Me.cmbID_DV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents grpDetail As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dtmDEN_NGAY As C1.Win.C1Input.C1DateEdit
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtGHI_CHU As C1.Win.C1Input.C1TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblLocked As System.Windows.Forms.Label
    Friend WithEvents lblUnLocked As System.Windows.Forms.Label
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents grdList As TELDARA.Controls.GridControl
    Friend WithEvents cmbID_DV As DonViComboList
    Friend WithEvents Label7 As Label
    Friend WithEvents btnCleanUp As ToolStripMenuItem
    Friend WithEvents btnTonKho As ToolStripMenuItem
    Friend WithEvents dtmTU_NGAY As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label1 As Label
    Friend WithEvents chkDANG_HT As TELDARA.Controls.CheckBoxControl
    Friend WithEvents Label2 As Label
    Friend WithEvents chkDA_CHOT As TELDARA.Controls.CheckBoxControl
    Friend WithEvents chkDA_KHOA As TELDARA.Controls.CheckBoxControl
    Friend WithEvents btnOption As ToolStripDropDownButton
    Friend WithEvents btnSoDuTaiKhoan As ToolStripMenuItem
    Friend WithEvents btnChonKyHachToan As ToolStripButton
    Friend WithEvents btnKhoaSo As ToolStripButton
End Class
