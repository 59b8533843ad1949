Partial Class QuaTrinhHopDongForm
    Inherits TELDARA.CoreLib.FormBase16
    Friend WithEvents trvBP As TELDARA.Controls.TreeViewControl
    Friend WithEvents c1gDanhSach As TELDARA.Controls.GridControl
    Friend WithEvents c1gQTHDLD As TELDARA.Controls.GridControl
    Friend WithEvents LblQT_Daotao As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblNV As System.Windows.Forms.Label
    Friend WithEvents cmbID_DV As TELDARA.Controls.BitsComboBox
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QuaTrinhHopDongForm))
        Me.trvBP = New TELDARA.Controls.TreeViewControl()
        Me.c1gDanhSach = New TELDARA.Controls.GridControl()
        Me.c1gQTHDLD = New TELDARA.Controls.GridControl()
        Me.LblQT_Daotao = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblNV = New System.Windows.Forms.Label()
        Me.cmbID_DV = New TELDARA.Controls.BitsComboBox()
        Me.ErrorProvider = New System.Windows.Forms.ErrorProvider()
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
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.lblCount = New System.Windows.Forms.ToolStripLabel()
        CType(Me.c1gDanhSach, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1gQTHDLD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'trvBP
        '
        Me.trvBP.BackColor = System.Drawing.SystemColors.Window
        Me.trvBP.CheckDetailColumn = Nothing
        Me.trvBP.CheckedColumn = Nothing
        Me.trvBP.DisplayColumn = Nothing
        Me.trvBP.Dock = System.Windows.Forms.DockStyle.None
        Me.trvBP.ForeColor = System.Drawing.Color.Black
        Me.trvBP.IdentifyColumn = Nothing
        Me.trvBP.ImageIndexLeaf = -1
        Me.trvBP.ImageIndexRoot = -1
        Me.trvBP.ImageKeyColumn = Nothing
        Me.trvBP.IsBusy = False
        Me.trvBP.ItemHeight = 40
        Me.trvBP.Location = New System.Drawing.Point(3, 79)
        Me.trvBP.Name = "trvBP"
        Me.trvBP.ParentColumn = Nothing
        Me.trvBP.SelectedInfo = Nothing
        Me.trvBP.SelectedNodeEx = Nothing
        Me.trvBP.SelectedRow = Nothing
        Me.trvBP.Size = New System.Drawing.Size(200, 468)
        Me.trvBP.SortColumns = Nothing
        Me.trvBP.TabIndex = 12
        '
        'c1gDanhSach
        '
        Me.c1gDanhSach.AllowEditing = False
        Me.c1gDanhSach.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.c1gDanhSach.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.c1gDanhSach.BypassNonEdit = False
        Me.c1gDanhSach.CaptionTable = Nothing
        Me.c1gDanhSach.ColumnInfo = resources.GetString("c1gDanhSach.ColumnInfo")
        Me.c1gDanhSach.CultureCustomize = False
        Me.c1gDanhSach.CultureType = TELDARA.Controls.GridControl.enmCultureType.Default
        Me.c1gDanhSach.CurrencyGroupSeparator = Nothing
        Me.c1gDanhSach.DateEditButtons = Nothing
        Me.c1gDanhSach.DateEditorEnabled = True
        Me.c1gDanhSach.DecimalDigits = -1
        Me.c1gDanhSach.DecimalSeparator = Nothing
        Me.c1gDanhSach.ExportExcelHotKey = False
        Me.c1gDanhSach.ExtendLastCol = True
        Me.c1gDanhSach.IDCol = Nothing
        Me.c1gDanhSach.IsBusy = False
        Me.c1gDanhSach.Location = New System.Drawing.Point(217, 217)
        Me.c1gDanhSach.Name = "c1gDanhSach"
        Me.c1gDanhSach.NumericEditButtons = Nothing
        Me.c1gDanhSach.NumericEditorEnabled = True
        Me.c1gDanhSach.Rows.Count = 1
        Me.c1gDanhSach.Rows.DefaultSize = 21
        Me.c1gDanhSach.ScrollAutoHide = True
        Me.c1gDanhSach.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.c1gDanhSach.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
        Me.c1gDanhSach.ScrollBarsLeave = System.Windows.Forms.ScrollBars.Both
        Me.c1gDanhSach.ShowCursor = True
        Me.c1gDanhSach.Size = New System.Drawing.Size(292, 80)
        Me.c1gDanhSach.StyleInfo = resources.GetString("c1gDanhSach.StyleInfo")
        Me.c1gDanhSach.TabIndex = 1
        Me.c1gDanhSach.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        '
        'c1gQTHDLD
        '
        Me.c1gQTHDLD.AllowEditing = False
        Me.c1gQTHDLD.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.c1gQTHDLD.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.c1gQTHDLD.BypassNonEdit = False
        Me.c1gQTHDLD.CaptionTable = Nothing
        Me.c1gQTHDLD.ColumnInfo = resources.GetString("c1gQTHDLD.ColumnInfo")
        Me.c1gQTHDLD.CultureCustomize = False
        Me.c1gQTHDLD.CultureType = TELDARA.Controls.GridControl.enmCultureType.Default
        Me.c1gQTHDLD.CurrencyGroupSeparator = Nothing
        Me.c1gQTHDLD.DateEditButtons = Nothing
        Me.c1gQTHDLD.DateEditorEnabled = True
        Me.c1gQTHDLD.DecimalDigits = -1
        Me.c1gQTHDLD.DecimalSeparator = Nothing
        Me.c1gQTHDLD.ExportExcelHotKey = False
        Me.c1gQTHDLD.ExtendLastCol = True
        Me.c1gQTHDLD.IDCol = Nothing
        Me.c1gQTHDLD.IsBusy = False
        Me.c1gQTHDLD.Location = New System.Drawing.Point(519, 217)
        Me.c1gQTHDLD.Name = "c1gQTHDLD"
        Me.c1gQTHDLD.NumericEditButtons = Nothing
        Me.c1gQTHDLD.NumericEditorEnabled = True
        Me.c1gQTHDLD.Rows.Count = 1
        Me.c1gQTHDLD.Rows.DefaultSize = 21
        Me.c1gQTHDLD.ScrollAutoHide = True
        Me.c1gQTHDLD.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.c1gQTHDLD.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
        Me.c1gQTHDLD.ScrollBarsLeave = System.Windows.Forms.ScrollBars.Both
        Me.c1gQTHDLD.ShowCursor = True
        Me.c1gQTHDLD.Size = New System.Drawing.Size(292, 80)
        Me.c1gQTHDLD.StyleInfo = resources.GetString("c1gQTHDLD.StyleInfo")
        Me.c1gQTHDLD.TabIndex = 1
        Me.c1gQTHDLD.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        '
        'LblQT_Daotao
        '
        Me.LblQT_Daotao.AutoSize = True
        Me.LblQT_Daotao.BackColor = System.Drawing.Color.Transparent
        Me.LblQT_Daotao.Location = New System.Drawing.Point(217, 192)
        Me.LblQT_Daotao.Name = "LblQT_Daotao"
        Me.LblQT_Daotao.Size = New System.Drawing.Size(203, 13)
        Me.LblQT_Daotao.TabIndex = 2
        Me.LblQT_Daotao.Text = "Danh sách quá trình đào tạo nhân viên"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(519, 192)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(209, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Quá trình hợp đồng lao động nhân viên"
        '
        'lblNV
        '
        Me.lblNV.AutoSize = True
        Me.lblNV.BackColor = System.Drawing.Color.Transparent
        Me.lblNV.Location = New System.Drawing.Point(217, 35)
        Me.lblNV.Name = "lblNV"
        Me.lblNV.Size = New System.Drawing.Size(40, 13)
        Me.lblNV.TabIndex = 3
        Me.lblNV.Text = "Nhân viên"
        '
        'cmbID_DV
        '
        Me.cmbID_DV.Location = New System.Drawing.Point(3, 31)
        Me.cmbID_DV.Name = "cmbID_DV"
        Me.cmbID_DV.Size = New System.Drawing.Size(200, 21)
        Me.cmbID_DV.TabIndex = 13
        '
        'ErrorProvider
        '
        Me.ErrorProvider.ContainerControl = Me
        '
        'ToolStrip
        '
        Me.ToolStrip.AllowMerge = False
        Me.ToolStrip.ImageScalingSize = New System.Drawing.Size(18, 18)
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnClose, Me.btnCancel, Me.btnSave, Me.btnDelete, Me.btnEdit, Me.btnAdd, Me.btnPrint, Me.btnHelp, Me.btnOption, Me.btnRefresh, Me.lblCount})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(861, 25)
        Me.ToolStrip.TabIndex = 0
        Me.ToolStrip.Text = "ToolStrip"
        '
        'btnClose
        '
        Me.btnClose.Image = Global.TELDARA.HumanResource.My.Resources.Resources.icon_exit
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(63, 22)
        Me.btnClose.Tag = "Close:Close(Alt+F4)|False|F4"
        Me.btnClose.Text = "Đóng"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'btnCancel
        '
        Me.btnCancel.Image = Global.TELDARA.HumanResource.My.Resources.Resources.repeat
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(71, 22)
        Me.btnCancel.Tag = "Cancel:Bỏ qua|False|F4"
        Me.btnCancel.Text = "Bỏ qua"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSave
        '
        Me.btnSave.Image = Global.TELDARA.HumanResource.My.Resources.Resources._dis
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(50, 22)
        Me.btnSave.Tag = "Save:Cất|False|F9"
        Me.btnSave.Text = "Cất"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnDelete
        '
        Me.btnDelete.Image = Global.TELDARA.HumanResource.My.Resources.Resources.delete
        Me.btnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(57, 22)
        Me.btnDelete.Tag = "Delete:Xoá(Ctrl+D)|False|CtrlD"
        Me.btnDelete.Text = "Xoá"
        Me.btnDelete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnEdit
        '
        Me.btnEdit.Image = Global.TELDARA.HumanResource.My.Resources.Resources._edit
        Me.btnEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(62, 22)
        Me.btnEdit.Tag = "Edit:Sửa|False|F4"
        Me.btnEdit.Text = "Sửa"
        Me.btnEdit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnAdd
        '
        Me.btnAdd.Image = Global.TELDARA.HumanResource.My.Resources.Resources._new
        Me.btnAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(61, 22)
        Me.btnAdd.Tag = "Add:Mới|False|F4"
        Me.btnAdd.Text = "Mới"
        Me.btnAdd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnPrint
        '
        Me.btnPrint.Image = Global.TELDARA.HumanResource.My.Resources.Resources.icon_printer
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(51, 22)
        Me.btnPrint.Tag = "Print:In(Ctrl+P)|False"
        Me.btnPrint.Text = "In"
        Me.btnPrint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnHelp
        '
        Me.btnHelp.Image = Global.TELDARA.HumanResource.My.Resources.Resources.icon_manual
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(56, 22)
        Me.btnHelp.Tag = "Help:Help(F1)|True|"
        Me.btnHelp.Text = "Help"
        Me.btnHelp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnOption
        '
        Me.btnOption.Image = CType(resources.GetObject("btnOption.Image"), System.Drawing.Image)
        Me.btnOption.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOption.Name = "btnOption"
        Me.btnOption.Size = New System.Drawing.Size(105, 22)
        Me.btnOption.Tag = "Option:Tùy chọn|false|"
        Me.btnOption.Text = "Tùy chọn"
        Me.btnOption.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnRefresh
        '
        Me.btnRefresh.Image = Global.TELDARA.HumanResource.My.Resources.Resources.Recicle
        Me.btnRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(89, 22)
        Me.btnRefresh.Tag = "Refresh:Nạp lại|False|"
        Me.btnRefresh.Text = "Nạp lại"
        Me.btnRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCount
        '
        Me.lblCount.AutoToolTip = True
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(71, 22)
        Me.lblCount.Text = "[1/1000]"
        '
        'QuaTrinhHopDongForm
        '
        Me.ClientSize = New System.Drawing.Size(861, 559)
        Me.Controls.Add(Me.cmbID_DV)
        Me.Controls.Add(Me.trvBP)
        Me.Controls.Add(Me.lblNV)
        Me.Controls.Add(Me.c1gQTHDLD)
        Me.Controls.Add(Me.c1gDanhSach)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LblQT_Daotao)
        Me.Controls.Add(Me.ToolStrip)
        Me.Name = "QuaTrinhHopDongForm"
        CType(Me.c1gDanhSach, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1gQTHDLD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
