Imports C1.Win.C1Input
Imports C1.Win.C1List
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports C1.Win.C1FlexGrid
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KiemTraLoiForm
    Inherits FormBase16

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(KiemTraLoiForm))
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.btnShowHideConditional = New System.Windows.Forms.ToolStripButton()
        Me.btnFilter = New System.Windows.Forms.ToolStripButton()
        Me.lblRecNo = New System.Windows.Forms.ToolStripLabel()
        Me.btnOption = New System.Windows.Forms.ToolStripButton()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.btnSaveGrid = New System.Windows.Forms.ToolStripButton()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnView = New System.Windows.Forms.ToolStripButton()
        Me.c1dDEN_NGAY = New C1.Win.C1Input.C1DateEdit()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.c1dTU_NGAY = New C1.Win.C1Input.C1DateEdit()
        Me.TableLayoutPanelSearchConditional = New System.Windows.Forms.TableLayoutPanel()
        Me.btnSearch2 = New System.Windows.Forms.Button()
        Me.C1SuperTooltip1 = New C1.Win.C1SuperTooltip.C1SuperTooltip(Me.components)
        Me.chkBIT_VV = New System.Windows.Forms.CheckBox()
        Me.chkBIT_KM = New System.Windows.Forms.CheckBox()
        Me.chkBIT_CT = New System.Windows.Forms.CheckBox()
        Me.chkBIT_SP = New System.Windows.Forms.CheckBox()
        Me.chkBIT_DT = New System.Windows.Forms.CheckBox()
        Me.chkBIT_KHAC = New System.Windows.Forms.CheckBox()
        Me.chkBIT_TKDU = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanelErrorConditional = New System.Windows.Forms.TableLayoutPanel()
        Me.chkBIT_YTP = New System.Windows.Forms.CheckBox()
        Me.FlexGroupData = New TELDARA.Controls.FlexGroupControl()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbDonVi = New TELDARA.Dictionary.DonViComboList()
        Me.ToolStrip.SuspendLayout()
        CType(Me.c1dDEN_NGAY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1dTU_NGAY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanelSearchConditional.SuspendLayout()
        Me.TableLayoutPanelErrorConditional.SuspendLayout()
        CType(Me.FlexGroupData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FlexGroupData.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDonVi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnShowHideConditional, Me.btnFilter, Me.lblRecNo, Me.btnOption, Me.btnHelp, Me.btnDelete, Me.btnClose, Me.btnSaveGrid, Me.btnSave, Me.btnPrint, Me.ToolStripSeparator1, Me.btnView})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 518)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.ShowItemToolTips = False
        Me.ToolStrip.Size = New System.Drawing.Size(1043, 25)
        Me.ToolStrip.TabIndex = 0
        Me.ToolStrip.Text = "ToolStrip"
        '
        'btnShowHideConditional
        '
        Me.btnShowHideConditional.CheckOnClick = True
        Me.btnShowHideConditional.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnShowHideConditional.Image = CType(resources.GetObject("btnShowHideConditional.Image"), System.Drawing.Image)
        Me.btnShowHideConditional.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnShowHideConditional.Name = "btnShowHideConditional"
        Me.btnShowHideConditional.Size = New System.Drawing.Size(79, 22)
        Me.btnShowHideConditional.Text = "Kiểm tra lỗi"
        Me.btnShowHideConditional.Visible = False
        '
        'btnFilter
        '
        Me.btnFilter.Image = CType(resources.GetObject("btnFilter.Image"), System.Drawing.Image)
        Me.btnFilter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(83, 22)
        Me.btnFilter.Text = "Lọc nhanh"
        '
        'lblRecNo
        '
        Me.lblRecNo.Name = "lblRecNo"
        Me.lblRecNo.Size = New System.Drawing.Size(113, 22)
        Me.lblRecNo.Tag = "Tìm thấy {0} bản ghi"
        Me.lblRecNo.Text = "Tìm thấy {0} bản ghi"
        Me.lblRecNo.Visible = False
        '
        'btnOption
        '
        Me.btnOption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOption.Image = CType(resources.GetObject("btnOption.Image"), System.Drawing.Image)
        Me.btnOption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOption.Name = "btnOption"
        Me.btnOption.Size = New System.Drawing.Size(91, 22)
        Me.btnOption.Text = "Tùy &chọn(F9)"
        Me.btnOption.Visible = False
        '
        'btnHelp
        '
        Me.btnHelp.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(86, 22)
        Me.btnHelp.Text = "T&rợ giúp(F1)"
        Me.btnHelp.Visible = False
        '
        'btnDelete
        '
        Me.btnDelete.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(79, 22)
        Me.btnDelete.Text = "&Xóa đk(F8)"
        Me.btnDelete.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(53, 22)
        Me.btnClose.Text = "Đón&g"
        Me.btnClose.ToolTipText = "Đóng(ESC)"
        '
        'btnSaveGrid
        '
        Me.btnSaveGrid.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSaveGrid.Image = My.Resources.Resources.Excel16x16
        Me.btnSaveGrid.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnSaveGrid.Name = "btnSaveGrid"
        Me.btnSaveGrid.Size = New System.Drawing.Size(107, 22)
        Me.btnSaveGrid.Text = "&Lưu bảng Excel"
        '
        'btnSave
        '
        Me.btnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(84, 22)
        Me.btnSave.Text = "&Bản in Excel"
        '
        'btnPrint
        '
        Me.btnPrint.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnPrint.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(98, 22)
        Me.btnPrint.Text = "&In bảng kê(F2)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnView
        '
        Me.btnView.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnView.Image = CType(resources.GetObject("btnView.Image"), System.Drawing.Image)
        Me.btnView.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(86, 22)
        Me.btnView.Text = "X&em(Enter)"
        '
        'c1dDEN_NGAY
        '
        Me.c1dDEN_NGAY.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.c1dDEN_NGAY.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dDEN_NGAY.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dDEN_NGAY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1dDEN_NGAY.FormatType = C1.Win.C1Input.FormatTypeEnum.ShortDate
        Me.c1dDEN_NGAY.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1dDEN_NGAY.Location = New System.Drawing.Point(419, 3)
        Me.c1dDEN_NGAY.Name = "c1dDEN_NGAY"
        Me.c1dDEN_NGAY.Size = New System.Drawing.Size(281, 22)
        Me.c1dDEN_NGAY.TabIndex = 3
        Me.c1dDEN_NGAY.Tag = Nothing
        Me.c1dDEN_NGAY.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Location = New System.Drawing.Point(351, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(62, 31)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "đến ngày"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Location = New System.Drawing.Point(3, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(55, 31)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Từ ngày"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'c1dTU_NGAY
        '
        Me.c1dTU_NGAY.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.c1dTU_NGAY.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dTU_NGAY.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dTU_NGAY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1dTU_NGAY.FormatType = C1.Win.C1Input.FormatTypeEnum.ShortDate
        Me.c1dTU_NGAY.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1dTU_NGAY.Location = New System.Drawing.Point(64, 3)
        Me.c1dTU_NGAY.Name = "c1dTU_NGAY"
        Me.c1dTU_NGAY.Size = New System.Drawing.Size(281, 22)
        Me.c1dTU_NGAY.TabIndex = 1
        Me.c1dTU_NGAY.Tag = Nothing
        Me.c1dTU_NGAY.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'TableLayoutPanelSearchConditional
        '
        Me.TableLayoutPanelSearchConditional.AutoSize = True
        Me.TableLayoutPanelSearchConditional.ColumnCount = 6
        Me.TableLayoutPanelSearchConditional.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelSearchConditional.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanelSearchConditional.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelSearchConditional.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanelSearchConditional.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelSearchConditional.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.c1dTU_NGAY, 1, 0)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.Label9, 0, 0)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.Label8, 2, 0)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.c1dDEN_NGAY, 3, 0)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.Label1, 4, 0)
        Me.TableLayoutPanelSearchConditional.Controls.Add(Me.cmbDonVi, 5, 0)
        Me.TableLayoutPanelSearchConditional.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanelSearchConditional.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanelSearchConditional.Name = "TableLayoutPanelSearchConditional"
        Me.TableLayoutPanelSearchConditional.RowCount = 3
        Me.TableLayoutPanelSearchConditional.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelSearchConditional.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelSearchConditional.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelSearchConditional.Size = New System.Drawing.Size(1043, 31)
        Me.TableLayoutPanelSearchConditional.TabIndex = 0
        '
        'btnSearch2
        '
        Me.btnSearch2.Image = My.Resources.Resources.Search32x32
        Me.btnSearch2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSearch2.Location = New System.Drawing.Point(909, 3)
        Me.btnSearch2.Name = "btnSearch2"
        Me.TableLayoutPanelErrorConditional.SetRowSpan(Me.btnSearch2, 2)
        Me.btnSearch2.Size = New System.Drawing.Size(131, 50)
        Me.btnSearch2.TabIndex = 8
        Me.btnSearch2.Text = "Kiểm tra"
        Me.btnSearch2.UseVisualStyleBackColor = True
        '
        'C1SuperTooltip1
        '
        Me.C1SuperTooltip1.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.C1SuperTooltip1.RightToLeft = System.Windows.Forms.RightToLeft.Inherit
        '
        'chkBIT_VV
        '
        Me.chkBIT_VV.AutoSize = True
        Me.chkBIT_VV.Checked = True
        Me.chkBIT_VV.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBIT_VV.Location = New System.Drawing.Point(347, 30)
        Me.chkBIT_VV.Name = "chkBIT_VV"
        Me.chkBIT_VV.Size = New System.Drawing.Size(101, 21)
        Me.chkBIT_VV.TabIndex = 5
        Me.chkBIT_VV.Tag = "8"
        Me.chkBIT_VV.Text = "Thiếu vụ việc"
        Me.chkBIT_VV.UseVisualStyleBackColor = True
        '
        'chkBIT_KM
        '
        Me.chkBIT_KM.AutoSize = True
        Me.chkBIT_KM.Checked = True
        Me.chkBIT_KM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBIT_KM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkBIT_KM.Location = New System.Drawing.Point(347, 3)
        Me.chkBIT_KM.Name = "chkBIT_KM"
        Me.chkBIT_KM.Size = New System.Drawing.Size(125, 21)
        Me.chkBIT_KM.TabIndex = 4
        Me.chkBIT_KM.Tag = "4"
        Me.chkBIT_KM.Text = "Thiếu khoản mục"
        Me.chkBIT_KM.UseVisualStyleBackColor = True
        '
        'chkBIT_CT
        '
        Me.chkBIT_CT.AutoSize = True
        Me.chkBIT_CT.Checked = True
        Me.chkBIT_CT.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBIT_CT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkBIT_CT.Location = New System.Drawing.Point(3, 30)
        Me.chkBIT_CT.Name = "chkBIT_CT"
        Me.chkBIT_CT.Size = New System.Drawing.Size(212, 23)
        Me.chkBIT_CT.TabIndex = 1
        Me.chkBIT_CT.Tag = "0"
        Me.chkBIT_CT.Text = "Tài khoản không phải TK chi tiết"
        Me.chkBIT_CT.UseVisualStyleBackColor = True
        '
        'chkBIT_SP
        '
        Me.chkBIT_SP.AutoSize = True
        Me.chkBIT_SP.Checked = True
        Me.chkBIT_SP.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBIT_SP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkBIT_SP.Location = New System.Drawing.Point(221, 30)
        Me.chkBIT_SP.Name = "chkBIT_SP"
        Me.chkBIT_SP.Size = New System.Drawing.Size(120, 23)
        Me.chkBIT_SP.TabIndex = 3
        Me.chkBIT_SP.Tag = "2"
        Me.chkBIT_SP.Text = "Thiếu sản phẩm"
        Me.chkBIT_SP.UseVisualStyleBackColor = True
        '
        'chkBIT_DT
        '
        Me.chkBIT_DT.AutoSize = True
        Me.chkBIT_DT.Checked = True
        Me.chkBIT_DT.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBIT_DT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkBIT_DT.Location = New System.Drawing.Point(221, 3)
        Me.chkBIT_DT.Name = "chkBIT_DT"
        Me.chkBIT_DT.Size = New System.Drawing.Size(120, 21)
        Me.chkBIT_DT.TabIndex = 2
        Me.chkBIT_DT.Tag = "1"
        Me.chkBIT_DT.Text = "Thiếu đối tượng"
        Me.chkBIT_DT.UseVisualStyleBackColor = True
        '
        'chkBIT_KHAC
        '
        Me.chkBIT_KHAC.AutoSize = True
        Me.chkBIT_KHAC.Checked = True
        Me.chkBIT_KHAC.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBIT_KHAC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkBIT_KHAC.Location = New System.Drawing.Point(478, 30)
        Me.chkBIT_KHAC.Name = "chkBIT_KHAC"
        Me.chkBIT_KHAC.Size = New System.Drawing.Size(148, 23)
        Me.chkBIT_KHAC.TabIndex = 7
        Me.chkBIT_KHAC.Tag = "0"
        Me.chkBIT_KHAC.Text = "Các lỗi khác"
        Me.chkBIT_KHAC.UseVisualStyleBackColor = True
        '
        'chkBIT_TKDU
        '
        Me.chkBIT_TKDU.AutoSize = True
        Me.chkBIT_TKDU.Checked = True
        Me.chkBIT_TKDU.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBIT_TKDU.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkBIT_TKDU.Enabled = False
        Me.chkBIT_TKDU.Location = New System.Drawing.Point(3, 3)
        Me.chkBIT_TKDU.Name = "chkBIT_TKDU"
        Me.chkBIT_TKDU.Size = New System.Drawing.Size(212, 21)
        Me.chkBIT_TKDU.TabIndex = 0
        Me.chkBIT_TKDU.Tag = "0"
        Me.chkBIT_TKDU.Text = "Thiếu tài khoản đối ứng"
        Me.chkBIT_TKDU.UseVisualStyleBackColor = True
        '
        'TableLayoutPanelErrorConditional
        '
        Me.TableLayoutPanelErrorConditional.AutoSize = True
        Me.TableLayoutPanelErrorConditional.ColumnCount = 7
        Me.TableLayoutPanelErrorConditional.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelErrorConditional.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelErrorConditional.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelErrorConditional.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelErrorConditional.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanelErrorConditional.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelErrorConditional.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelErrorConditional.Controls.Add(Me.chkBIT_YTP, 3, 0)
        Me.TableLayoutPanelErrorConditional.Controls.Add(Me.btnSearch2, 6, 0)
        Me.TableLayoutPanelErrorConditional.Controls.Add(Me.chkBIT_TKDU, 0, 0)
        Me.TableLayoutPanelErrorConditional.Controls.Add(Me.chkBIT_KHAC, 3, 1)
        Me.TableLayoutPanelErrorConditional.Controls.Add(Me.chkBIT_SP, 1, 1)
        Me.TableLayoutPanelErrorConditional.Controls.Add(Me.chkBIT_CT, 0, 1)
        Me.TableLayoutPanelErrorConditional.Controls.Add(Me.chkBIT_KM, 2, 0)
        Me.TableLayoutPanelErrorConditional.Controls.Add(Me.chkBIT_DT, 1, 0)
        Me.TableLayoutPanelErrorConditional.Controls.Add(Me.chkBIT_VV, 2, 1)
        Me.TableLayoutPanelErrorConditional.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanelErrorConditional.Location = New System.Drawing.Point(0, 31)
        Me.TableLayoutPanelErrorConditional.Name = "TableLayoutPanelErrorConditional"
        Me.TableLayoutPanelErrorConditional.RowCount = 2
        Me.TableLayoutPanelErrorConditional.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelErrorConditional.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelErrorConditional.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanelErrorConditional.Size = New System.Drawing.Size(1043, 56)
        Me.TableLayoutPanelErrorConditional.TabIndex = 1
        '
        'chkBIT_YTP
        '
        Me.chkBIT_YTP.AutoSize = True
        Me.chkBIT_YTP.Checked = True
        Me.chkBIT_YTP.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBIT_YTP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkBIT_YTP.Location = New System.Drawing.Point(478, 3)
        Me.chkBIT_YTP.Name = "chkBIT_YTP"
        Me.chkBIT_YTP.Size = New System.Drawing.Size(148, 21)
        Me.chkBIT_YTP.TabIndex = 6
        Me.chkBIT_YTP.Tag = "16"
        Me.chkBIT_YTP.Text = "Thiếu Yếu tố quản trị"
        Me.chkBIT_YTP.UseVisualStyleBackColor = True
        '
        'FlexGroupData
        '
        Me.FlexGroupData.BackColor = System.Drawing.SystemColors.ControlDark
        Me.FlexGroupData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FlexGroupData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlexGroupData.ForeColor = System.Drawing.SystemColors.ControlLightLight
        '
        'FlexGroupData.Grid
        '
        Me.FlexGroupData.Grid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Nodes
        Me.FlexGroupData.Grid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.FlexGroupData.Grid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.FlexGroupData.Grid.ColumnInfo = "10,1,0,0,0,100,Columns:0{Width:19;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.FlexGroupData.Grid.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FlexGroupData.Grid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.FlexGroupData.Grid.Location = New System.Drawing.Point(0, 36)
        Me.FlexGroupData.Grid.Name = ""
        Me.FlexGroupData.Grid.Rows.Count = 51
        Me.FlexGroupData.Grid.Rows.DefaultSize = 20
        Me.FlexGroupData.Grid.ShowCursor = True
        Me.FlexGroupData.Grid.Size = New System.Drawing.Size(1039, 391)
        Me.FlexGroupData.Grid.StyleInfo = resources.GetString("FlexGroupData.Grid.StyleInfo")
        Me.FlexGroupData.Grid.TabIndex = 1
        Me.FlexGroupData.Grid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Symbols
        Me.FlexGroupData.GroupMessage = "Kéo thả cột trên bảng vào khu vực này để xem theo nhóm"
        Me.FlexGroupData.Image = Nothing
        Me.FlexGroupData.Location = New System.Drawing.Point(0, 87)
        Me.FlexGroupData.Name = "FlexGroupData"
        Me.FlexGroupData.ShowGroups = True
        Me.FlexGroupData.Size = New System.Drawing.Size(1043, 431)
        Me.FlexGroupData.TabIndex = 3
        Me.FlexGroupData.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(706, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 31)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Đơn vị"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbDonVi
        '
        Me.cmbDonVi.AutoCompletion = True
        Me.cmbDonVi.AutoDropDown = True
        Me.cmbDonVi.AutoSelect = True
        Me.cmbDonVi.Caption = ""
        Me.cmbDonVi.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbDonVi.DataSourceType = TELDARA.Dictionary.DonViClass.LoadingEnum.Load_BanDau
        Me.cmbDonVi.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbDonVi.DisplayColumns = "TEN_DV:Tên đơn vị;MA_DV:Mã"
        Me.cmbDonVi.DisplayFields = Nothing
        Me.cmbDonVi.DisplayMember = "MA_DV"
        Me.cmbDonVi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbDonVi.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbDonVi.FilterString = ""
        Me.cmbDonVi.Images.Add(CType(resources.GetObject("cmbDonVi.Images"), System.Drawing.Image))
        Me.cmbDonVi.IsBusy = True
        Me.cmbDonVi.LinkControl = Nothing
        Me.cmbDonVi.LinkControl2 = Nothing
        Me.cmbDonVi.LinkControl2Value = Nothing
        Me.cmbDonVi.LinkControlValue = Nothing
        Me.cmbDonVi.LinkField = "TEN_DV"
        Me.cmbDonVi.LinkField2 = Nothing
        Me.cmbDonVi.Location = New System.Drawing.Point(757, 3)
        Me.cmbDonVi.MatchEntryTimeout = CType(2000, Long)
        Me.cmbDonVi.MaxDropDownItems = CType(5, Short)
        Me.cmbDonVi.MaxLength = 32767
        Me.cmbDonVi.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbDonVi.Name = "cmbDonVi"
        Me.cmbDonVi.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbDonVi.SelectListMode = TELDARA.Controls.SelectListModeEnum.LIST
        Me.cmbDonVi.Size = New System.Drawing.Size(283, 25)
        Me.cmbDonVi.TabIndex = 8
        Me.cmbDonVi.TableName = "bit1DonVi"
        Me.cmbDonVi.Text = "Chọn đơn vị"
        Me.cmbDonVi.UsingBindingSource = False
        Me.cmbDonVi.ValueMember = "ID_DV"
        Me.cmbDonVi.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbDonVi.PropBag = resources.GetString("cmbDonVi.PropBag")
        '
        'KiemTraLoiForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1043, 543)
        Me.Controls.Add(Me.FlexGroupData)
        Me.Controls.Add(Me.TableLayoutPanelErrorConditional)
        Me.Controls.Add(Me.TableLayoutPanelSearchConditional)
        Me.Controls.Add(Me.ToolStrip)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "KiemTraLoiForm"
        Me.Text = "Báo cáo tùy biến"
        Me.Title = "Tìm kiếm và tổng hợp dữ liệu"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        CType(Me.c1dDEN_NGAY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1dTU_NGAY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanelSearchConditional.ResumeLayout(False)
        Me.TableLayoutPanelSearchConditional.PerformLayout()
        Me.TableLayoutPanelErrorConditional.ResumeLayout(False)
        Me.TableLayoutPanelErrorConditional.PerformLayout()
        CType(Me.FlexGroupData.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FlexGroupData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDonVi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOption As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnShowHideConditional As System.Windows.Forms.ToolStripButton
    Friend WithEvents c1dDEN_NGAY As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents c1dTU_NGAY As C1.Win.C1Input.C1DateEdit
    Friend WithEvents btnView As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblRecNo As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnSearch2 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanelSearchConditional As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlexGroupData As TELDARA.Controls.FlexGroupControl
    Friend WithEvents btnFilter As System.Windows.Forms.ToolStripButton
    Protected WithEvents btnSaveGrid As ToolStripButton
    Friend WithEvents C1SuperTooltip1 As C1.Win.C1SuperTooltip.C1SuperTooltip
    Friend WithEvents TableLayoutPanelErrorConditional As TableLayoutPanel
    Friend WithEvents chkBIT_TKDU As CheckBox
    Friend WithEvents chkBIT_KHAC As CheckBox
    Friend WithEvents chkBIT_DT As CheckBox
    Friend WithEvents chkBIT_SP As CheckBox
    Friend WithEvents chkBIT_CT As CheckBox
    Friend WithEvents chkBIT_KM As CheckBox
    Friend WithEvents chkBIT_VV As CheckBox
    Friend WithEvents chkBIT_YTP As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents cmbDonVi As DonViComboList
End Class
