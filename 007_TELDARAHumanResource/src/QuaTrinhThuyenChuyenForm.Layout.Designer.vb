Imports TELDARA.Controls
Partial Class QuaTrinhThuyenChuyenForm
    Inherits TELDARA.CoreLib.FormBase16

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QuaTrinhThuyenChuyenForm))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TreeView = New TELDARA.Controls.TreeViewControl()
        Me.errorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbIDThuyenChuyen = New TELDARA.Controls.BitsComboBox()
        Me.grdQuaTrinhThuyenChuyen = New TELDARA.Controls.GridControl()
        Me.grdDinhKem = New TELDARA.Controls.GridControl()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.dtpNgayQuyetDinh = New C1.Win.C1Input.C1DateEdit()
        Me.dtpNgayHieuLuc = New C1.Win.C1Input.C1DateEdit()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.btClose = New System.Windows.Forms.ToolStripButton()
        Me.btSave = New System.Windows.Forms.ToolStripButton()
        Me.btCancel = New System.Windows.Forms.ToolStripButton()
        Me.btEdit = New System.Windows.Forms.ToolStripButton()
        Me.btPrintList = New System.Windows.Forms.ToolStripButton()
        Me.btDelete = New System.Windows.Forms.ToolStripButton()
        Me.btAdd = New System.Windows.Forms.ToolStripButton()
        Me.btRefresh = New System.Windows.Forms.ToolStripButton()
        Me.btExcel = New System.Windows.Forms.ToolStripButton()
        Me.btPrint = New System.Windows.Forms.ToolStripButton()
        Me.lblCount = New System.Windows.Forms.ToolStripLabel()
        CType(Me.errorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdQuaTrinhThuyenChuyen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDinhKem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpNgayQuyetDinh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpNgayHieuLuc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(787, 42)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Thông tin quá trình thuyên chuyển"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TreeView
        '
        Me.TreeView.BackColor = System.Drawing.SystemColors.Window
        Me.TreeView.DataMember = ""
        Me.TreeView.DisplayMember = ""
        Me.TreeView.FilterString = ""
        Me.TreeView.ForeColor = System.Drawing.Color.Black
        Me.TreeView.ImageMember = ""
        Me.TreeView.ImageIndex = 4
        Me.TreeView.SelectedImageIndex = 7
        Me.TreeView.KeyMember = ""
        Me.TreeView.LabelEdit = False
        Me.TreeView.ItemHeight = 18
        Me.TreeView.Location = New System.Drawing.Point(4, 75)
        Me.TreeView.Name = "TreeView"
        Me.TreeView.ParentMember = ""
        Me.TreeView.SelectedValue = Nothing
        Me.TreeView.SelectedValue = Nothing
        Me.TreeView.Size = New System.Drawing.Size(216, 359)
        Me.TreeView.SortMember = ""
        Me.TreeView.TabIndex = 2
        '
        'errorProvider
        '
        Me.errorProvider.ContainerControl = Me
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Location = New System.Drawing.Point(464, 240)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(308, 20)
        Me.Label14.TabIndex = 5
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(240, 240)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(218, 15)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = ""
        '
        'cmbIDThuyenChuyen
        '
        Me.cmbIDThuyenChuyen.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cmbIDThuyenChuyen.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbIDThuyenChuyen.AutoFillMode = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Suggest
        Me.cmbIDThuyenChuyen.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.None
        Me.cmbIDThuyenChuyen.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbIDThuyenChuyen.ColumnCount = 1
        Me.cmbIDThuyenChuyen.DataSource = Nothing
        Me.cmbIDThuyenChuyen.DisplayFields = Nothing
        Me.cmbIDThuyenChuyen.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbIDThuyenChuyen.FocusBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cmbIDThuyenChuyen.FocusForeColor = System.Drawing.Color.Black
        Me.cmbIDThuyenChuyen.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbIDThuyenChuyen.FormattingEnabled = False
        Me.cmbIDThuyenChuyen.HeaderVisible = False
        Me.cmbIDThuyenChuyen.IntegralHeight = False
        Me.cmbIDThuyenChuyen.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.PopulateMember
        Me.cmbIDThuyenChuyen.Location = New System.Drawing.Point(4, 45)
        Me.cmbIDThuyenChuyen.LimitToList = False
        Me.cmbIDThuyenChuyen.MatchFirstChar = True
        Me.cmbIDThuyenChuyen.MaxDropDownItems = 30
        Me.cmbIDThuyenChuyen.Name = "cmbIDThuyenChuyen"
        Me.cmbIDThuyenChuyen.SelectedValue = Nothing
        Me.cmbIDThuyenChuyen.SelectedValue = Nothing
        Me.cmbIDThuyenChuyen.Size = New System.Drawing.Size(218, 22)
        Me.cmbIDThuyenChuyen.TabIndex = 228
        '
        'grdQuaTrinhThuyenChuyen
        '
        Me.grdQuaTrinhThuyenChuyen.AllowEditing = False
        Me.grdQuaTrinhThuyenChuyen.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdQuaTrinhThuyenChuyen.AutoResize = False
        Me.grdQuaTrinhThuyenChuyen.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.grdQuaTrinhThuyenChuyen.ColumnAutoSize = True
        Me.grdQuaTrinhThuyenChuyen.ColumnInfo = resources.GetString("grdQuaTrinhThuyenChuyen.ColumnInfo")
        Me.grdQuaTrinhThuyenChuyen.ContextMenuEnabled = False
        Me.grdQuaTrinhThuyenChuyen.CultureType = TELDARA.Controls.GridControl.enmCultureType.vi_VN
        Me.grdQuaTrinhThuyenChuyen.DateFormat = "dd/MM/yyyy"
        Me.grdQuaTrinhThuyenChuyen.DefaultFilter = ""
        Me.grdQuaTrinhThuyenChuyen.DoubleClickToEdit = True
        Me.grdQuaTrinhThuyenChuyen.DecimalPlaces = 2
        Me.grdQuaTrinhThuyenChuyen.NumberFormat = "#,##0"
        Me.grdQuaTrinhThuyenChuyen.ExtendLastCol = True
        Me.grdQuaTrinhThuyenChuyen.HighlightCurrentRow = True
        Me.grdQuaTrinhThuyenChuyen.FilterRowVisible = False
        Me.grdQuaTrinhThuyenChuyen.Location = New System.Drawing.Point(226, 45)
        Me.grdQuaTrinhThuyenChuyen.Name = "grdQuaTrinhThuyenChuyen"
        Me.grdQuaTrinhThuyenChuyen.NullText = ""
        Me.grdQuaTrinhThuyenChuyen.RowHeaderVisible = True
        Me.grdQuaTrinhThuyenChuyen.Rows.Count = 2
        Me.grdQuaTrinhThuyenChuyen.Rows.DefaultSize = -1
        Me.grdQuaTrinhThuyenChuyen.SaveColumnLayout = True
        Me.grdQuaTrinhThuyenChuyen.ScrollBarsDefault = System.Windows.Forms.ScrollBars.None
        Me.grdQuaTrinhThuyenChuyen.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.grdQuaTrinhThuyenChuyen.ScrollBarsEdit = System.Windows.Forms.ScrollBars.None
        Me.grdQuaTrinhThuyenChuyen.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdQuaTrinhThuyenChuyen.ShowCursor = True
        Me.grdQuaTrinhThuyenChuyen.Size = New System.Drawing.Size(554, 183)
        Me.grdQuaTrinhThuyenChuyen.StyleInfo = resources.GetString("grdQuaTrinhThuyenChuyen.StyleInfo")
        Me.grdQuaTrinhThuyenChuyen.TabIndex = 231
        '
        'grdDinhKem
        '
        Me.grdDinhKem.AllowEditing = False
        Me.grdDinhKem.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdDinhKem.AutoResize = False
        Me.grdDinhKem.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.grdDinhKem.ColumnAutoSize = True
        Me.grdDinhKem.ColumnInfo = resources.GetString("grdDinhKem.ColumnInfo")
        Me.grdDinhKem.ContextMenuEnabled = False
        Me.grdDinhKem.CultureType = TELDARA.Controls.GridControl.enmCultureType.vi_VN
        Me.grdDinhKem.DateFormat = "dd/MM/yyyy"
        Me.grdDinhKem.DefaultFilter = ""
        Me.grdDinhKem.DoubleClickToEdit = True
        Me.grdDinhKem.DecimalPlaces = 2
        Me.grdDinhKem.NumberFormat = "#,##0"
        Me.grdDinhKem.ExtendLastCol = True
        Me.grdDinhKem.HighlightCurrentRow = True
        Me.grdDinhKem.FilterRowVisible = False
        Me.grdDinhKem.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdDinhKem.Location = New System.Drawing.Point(226, 263)
        Me.grdDinhKem.Name = "grdDinhKem"
        Me.grdDinhKem.NullText = ""
        Me.grdDinhKem.RowHeaderVisible = True
        Me.grdDinhKem.Rows.Count = 2
        Me.grdDinhKem.Rows.DefaultSize = -1
        Me.grdDinhKem.SaveColumnLayout = True
        Me.grdDinhKem.ScrollBarsDefault = System.Windows.Forms.ScrollBars.None
        Me.grdDinhKem.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.grdDinhKem.ScrollBarsEdit = System.Windows.Forms.ScrollBars.None
        Me.grdDinhKem.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdDinhKem.Size = New System.Drawing.Size(554, 241)
        Me.grdDinhKem.StyleInfo = resources.GetString("grdDinhKem.StyleInfo")
        Me.grdDinhKem.TabIndex = 232
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.ImageIndex = 0
        Me.Button1.Location = New System.Drawing.Point(28, 443)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(156, 25)
        Me.Button1.TabIndex = 18
        Me.Button1.Text = ""
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.ImageIndex = 0
        Me.Button2.Location = New System.Drawing.Point(28, 479)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(156, 25)
        Me.Button2.TabIndex = 19
        Me.Button2.Text = ""
        Me.Button2.UseVisualStyleBackColor = False
        '
        'dtpNgayQuyetDinh
        '
        Me.dtpNgayQuyetDinh.BackColor = System.Drawing.SystemColors.Window
        Me.dtpNgayQuyetDinh.Culture = 1066
        Me.dtpNgayQuyetDinh.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.dtpNgayQuyetDinh.Location = New System.Drawing.Point(372, 24)
        Me.dtpNgayQuyetDinh.Name = "dtpNgayQuyetDinh"
        Me.dtpNgayQuyetDinh.Size = New System.Drawing.Size(148, 21)
        Me.dtpNgayQuyetDinh.TabIndex = 11
        Me.dtpNgayQuyetDinh.Tag = Nothing
        '
        'dtpNgayHieuLuc
        '
        Me.dtpNgayHieuLuc.BackColor = System.Drawing.SystemColors.Window
        Me.dtpNgayHieuLuc.Culture = 1066
        Me.dtpNgayHieuLuc.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.dtpNgayHieuLuc.Location = New System.Drawing.Point(372, 132)
        Me.dtpNgayHieuLuc.Name = "dtpNgayHieuLuc"
        Me.dtpNgayHieuLuc.Size = New System.Drawing.Size(148, 21)
        Me.dtpNgayHieuLuc.TabIndex = 17
        Me.dtpNgayHieuLuc.Tag = Nothing
        '
        'ToolStrip
        '
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btClose, Me.btSave, Me.btCancel, Me.btEdit, Me.btPrintList, Me.btDelete, Me.btAdd, Me.btRefresh, Me.btExcel, Me.btPrint, Me.lblCount})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 518)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.ShowItemToolTips = False
        Me.ToolStrip.Size = New System.Drawing.Size(787, 25)
        Me.ToolStrip.TabIndex = 267
        Me.ToolStrip.Text = "ToolStrip"
        '
        'btClose
        '
        Me.btClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btClose.Image = CType(resources.GetObject("btClose.Image"), System.Drawing.Image)
        Me.btClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btClose.Name = "btClose"
        Me.btClose.Size = New System.Drawing.Size(53, 22)
        Me.btClose.Text = ""
        Me.btClose.ToolTipText = ""
        '
        'btSave
        '
        Me.btSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btSave.Image = My.Resources.save
        Me.btSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(73, 22)
        Me.btSave.Text = ""
        Me.btSave.Visible = False
        '
        'btCancel
        '
        Me.btCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btCancel.Image = My.Resources.cancel
        Me.btCancel.ImageTransparentColor = System.Drawing.Color.Black
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(71, 22)
        Me.btCancel.Text = ""
        Me.btCancel.Visible = False
        '
        'btEdit
        '
        Me.btEdit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btEdit.Image = My.Resources.edit
        Me.btEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btEdit.Name = "btEdit"
        Me.btEdit.Size = New System.Drawing.Size(90, 22)
        Me.btEdit.Text = ""
        '
        'btPrintList
        '
        Me.btPrintList.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btPrintList.Image = My.Resources.print
        Me.btPrintList.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btPrintList.Name = "btPrintList"
        Me.btPrintList.Size = New System.Drawing.Size(66, 22)
        Me.btPrintList.Text = ""
        '
        'btDelete
        '
        Me.btDelete.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btDelete.Image = My.Resources.delete
        Me.btDelete.ImageTransparentColor = System.Drawing.Color.Black
        Me.btDelete.Name = "btDelete"
        Me.btDelete.Size = New System.Drawing.Size(73, 22)
        Me.btDelete.Text = ""
        Me.btDelete.Visible = False
        '
        'btAdd
        '
        Me.btAdd.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btAdd.Image = My.Resources.add
        Me.btAdd.ImageTransparentColor = System.Drawing.Color.Black
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(57, 22)
        Me.btAdd.Text = ""
        '
        'btRefresh
        '
        Me.btRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btRefresh.Image = My.Resources.refresh
        Me.btRefresh.ImageTransparentColor = System.Drawing.Color.Black
        Me.btRefresh.Name = "btRefresh"
        Me.btRefresh.Size = New System.Drawing.Size(23, 22)
        Me.btRefresh.Text = ""
        '
        'btExcel
        '
        Me.btExcel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btExcel.Image = My.Resources.excel
        Me.btExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btExcel.Name = "btExcel"
        Me.btExcel.Size = New System.Drawing.Size(23, 22)
        Me.btExcel.Text = ""
        '
        'btPrint
        '
        Me.btPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btPrint.Image = My.Resources.printer
        Me.btPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btPrint.Name = "btPrint"
        Me.btPrint.Size = New System.Drawing.Size(23, 22)
        Me.btPrint.Text = ""
        '
        'lblCount
        '
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(13, 22)
        Me.lblCount.Text = ""
        '
        'QuaTrinhThuyenChuyenForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(787, 543)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.grdDinhKem)
        Me.Controls.Add(Me.grdQuaTrinhThuyenChuyen)
        Me.Controls.Add(Me.cmbIDThuyenChuyen)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TreeView)
        Me.KeyPreview = True
        Me.Name = "QuaTrinhThuyenChuyenForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "QuaTrinhThuyenChuyenForm"
        CType(Me.errorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdQuaTrinhThuyenChuyen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDinhKem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpNgayQuyetDinh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpNgayHieuLuc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private components As System.ComponentModel.IContainer
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents TreeView As TELDARA.Controls.TreeViewControl
    Private WithEvents errorProvider As System.Windows.Forms.ErrorProvider
    Private WithEvents Label14 As System.Windows.Forms.Label
    Private WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbIDThuyenChuyen As TELDARA.Controls.BitsComboBox
    Private WithEvents grdQuaTrinhThuyenChuyen As TELDARA.Controls.GridControl
    Friend WithEvents grdDinhKem As TELDARA.Controls.GridControl
    Private WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Private WithEvents dtpNgayQuyetDinh As C1.Win.C1Input.C1DateEdit
    Friend WithEvents dtpNgayHieuLuc As C1.Win.C1Input.C1DateEdit
    Private WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Private WithEvents btClose As System.Windows.Forms.ToolStripButton
    Private WithEvents btSave As System.Windows.Forms.ToolStripButton
    Private WithEvents btCancel As System.Windows.Forms.ToolStripButton
    Private WithEvents btEdit As System.Windows.Forms.ToolStripButton
    Private WithEvents btPrintList As System.Windows.Forms.ToolStripButton
    Private WithEvents btDelete As System.Windows.Forms.ToolStripButton
    Private WithEvents btAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents btRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents btExcel As System.Windows.Forms.ToolStripButton
    Private WithEvents btPrint As System.Windows.Forms.ToolStripButton
    Private WithEvents lblCount As System.Windows.Forms.ToolStripLabel
End Class
