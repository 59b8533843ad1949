Partial Public Class QuaTrinhThangGiamCapForm
    Inherits TELDARA.CoreLib.FormBase16

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QuaTrinhThangGiamCapForm))
        Me.tvwDonVi = New TELDARA.Controls.TreeViewControl()
        Me.lblTieuDe = New System.Windows.Forms.Label()
        Me.lblQuaTrinh = New System.Windows.Forms.Label()
        Me.lblNhanVien = New System.Windows.Forms.Label()
        Me.cboDonVi = New TELDARA.Controls.BitsComboBox()
        Me.grdQuaTrinh = New TELDARA.Controls.GridControl()
        Me.grdNhanVien = New TELDARA.Controls.GridControl()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnEdit = New System.Windows.Forms.ToolStripButton()
        Me.btnAddNew = New System.Windows.Forms.ToolStripButton()
        Me.btnSearch = New System.Windows.Forms.ToolStripButton()
        Me.btnExpand = New System.Windows.Forms.ToolStripButton()
        Me.btnCollapse = New System.Windows.Forms.ToolStripButton()
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.lblSeparator = New System.Windows.Forms.ToolStripLabel()
        CType(Me.grdQuaTrinh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdNhanVien, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tvwDonVi
        '
        Me.tvwDonVi.BackColor = System.Drawing.Color.White
        Me.tvwDonVi.ColumnKey = ""
        Me.tvwDonVi.ColumnParent = ""
        Me.tvwDonVi.ColumnText = ""
        Me.tvwDonVi.ForeColor = System.Drawing.Color.Black
        Me.tvwDonVi.ImageKey = ""
        Me.tvwDonVi.ImageIndex = 4
        Me.tvwDonVi.Indent = 7
        Me.tvwDonVi.KeyField = ""
        Me.tvwDonVi.LabelEdit = False
        Me.tvwDonVi.ItemHeight = 18
        Me.tvwDonVi.Location = New System.Drawing.Point(4, 83)
        Me.tvwDonVi.Name = "tvwDonVi"
        Me.tvwDonVi.ParentField = ""
        Me.tvwDonVi.DataTable = Nothing
        Me.tvwDonVi.DataTable = Nothing
        Me.tvwDonVi.Size = New System.Drawing.Size(216, 424)
        Me.tvwDonVi.SortField = ""
        Me.tvwDonVi.TabIndex = 2
        '
        'lblQuaTrinh
        '
        Me.lblQuaTrinh.AutoSize = True
        Me.lblQuaTrinh.BackColor = System.Drawing.Color.Transparent
        Me.lblQuaTrinh.Location = New System.Drawing.Point(240, 296)
        Me.lblQuaTrinh.Name = "lblQuaTrinh"
        Me.lblQuaTrinh.Size = New System.Drawing.Size(192, 15)
        Me.lblQuaTrinh.TabIndex = 4
        Me.lblQuaTrinh.Text = ""
        '
        'lblTieuDe
        '
        Me.lblTieuDe.BackColor = System.Drawing.Color.Transparent
        Me.lblTieuDe.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTieuDe.Location = New System.Drawing.Point(0, 0)
        Me.lblTieuDe.Name = "lblTieuDe"
        Me.lblTieuDe.Size = New System.Drawing.Size(787, 39)
        Me.lblTieuDe.TabIndex = 0
        Me.lblTieuDe.Text = ""
        Me.lblTieuDe.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNhanVien
        '
        Me.lblNhanVien.BackColor = System.Drawing.Color.Transparent
        Me.lblNhanVien.Location = New System.Drawing.Point(440, 296)
        Me.lblNhanVien.Name = "lblNhanVien"
        Me.lblNhanVien.Size = New System.Drawing.Size(260, 20)
        Me.lblNhanVien.TabIndex = 5
        '
        'cboDonVi
        '
        Me.cboDonVi.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboDonVi.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboDonVi.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.AutoFill
        Me.cboDonVi.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.Etched
        Me.cboDonVi.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cboDonVi.DisplayColumn = 1
        Me.cboDonVi.DataSource = Nothing
        Me.cboDonVi.DataView = Nothing
        Me.cboDonVi.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboDonVi.HeaderBackColor = System.Drawing.Color.FromArgb(193, 210, 238)
        Me.cboDonVi.HeaderForeColor = System.Drawing.Color.Black
        Me.cboDonVi.SelectedBackColor = System.Drawing.SystemColors.Highlight
        Me.cboDonVi.DisplayValue = False
        Me.cboDonVi.EditableGrid = False
        Me.cboDonVi.FilterGrid = False
        Me.cboDonVi.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        Me.cboDonVi.Location = New System.Drawing.Point(4, 42)
        Me.cboDonVi.MultiSelect = False
        Me.cboDonVi.MultiColumn = True
        Me.cboDonVi.MaxDropDownItems = 30
        Me.cboDonVi.Name = "cboDonVi"
        Me.cboDonVi.Value = Nothing
        Me.cboDonVi.Value = Nothing
        Me.cboDonVi.Size = New System.Drawing.Size(218, 22)
        Me.cboDonVi.TabIndex = 228
        '
        'grdQuaTrinh
        '
        Me.grdQuaTrinh.AllowEditing = False
        Me.grdQuaTrinh.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdQuaTrinh.AutoGenerateColumns = False
        Me.grdQuaTrinh.EnableFilter = True
        Me.grdQuaTrinh.ColumnInfo = resources.GetString("grdQuaTrinh.ColumnInfo")
        Me.grdQuaTrinh.ShowContextMenu = False
        Me.grdQuaTrinh.CultureName = TELDARA.Controls.GridControl.enmCultureType.Vietnamese
        Me.grdQuaTrinh.KeyColumn = ""
        Me.grdQuaTrinh.DataMember = ""
        Me.grdQuaTrinh.ShowRowNumber = True
        Me.grdQuaTrinh.DecimalPlaces = 2
        Me.grdQuaTrinh.SumColumns = ""
        Me.grdQuaTrinh.HighlightSelectedRow = True
        Me.grdQuaTrinh.ShowToolTip = True
        Me.grdQuaTrinh.AllowPaging = False
        Me.grdQuaTrinh.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdQuaTrinh.Location = New System.Drawing.Point(233, 319)
        Me.grdQuaTrinh.Name = "grdQuaTrinh"
        Me.grdQuaTrinh.ParentColumn = ""
        Me.grdQuaTrinh.ReadOnlyGrid = True
        Me.grdQuaTrinh.Rows.Count = 2
        Me.grdQuaTrinh.Rows.DefaultSize = -1
        Me.grdQuaTrinh.ShowRowHeader = True
        Me.grdQuaTrinh.PanelScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdQuaTrinh.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.grdQuaTrinh.FooterScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdQuaTrinh.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdQuaTrinh.Size = New System.Drawing.Size(544, 188)
        Me.grdQuaTrinh.StyleInfo = resources.GetString("grdQuaTrinh.StyleInfo")
        Me.grdQuaTrinh.TabIndex = 229
        '
        'grdNhanVien
        '
        Me.grdNhanVien.AllowEditing = False
        Me.grdNhanVien.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdNhanVien.AutoGenerateColumns = False
        Me.grdNhanVien.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.grdNhanVien.EnableFilter = True
        Me.grdNhanVien.ColumnInfo = resources.GetString("grdNhanVien.ColumnInfo")
        Me.grdNhanVien.ShowContextMenu = False
        Me.grdNhanVien.CultureName = TELDARA.Controls.GridControl.enmCultureType.Vietnamese
        Me.grdNhanVien.KeyColumn = ""
        Me.grdNhanVien.DataMember = ""
        Me.grdNhanVien.ShowRowNumber = True
        Me.grdNhanVien.DecimalPlaces = 2
        Me.grdNhanVien.SumColumns = ""
        Me.grdNhanVien.HighlightSelectedRow = True
        Me.grdNhanVien.ShowToolTip = True
        Me.grdNhanVien.AllowPaging = False
        Me.grdNhanVien.Location = New System.Drawing.Point(233, 42)
        Me.grdNhanVien.Name = "grdNhanVien"
        Me.grdNhanVien.ParentColumn = ""
        Me.grdNhanVien.ReadOnlyGrid = True
        Me.grdNhanVien.Rows.Count = 2
        Me.grdNhanVien.Rows.DefaultSize = -1
        Me.grdNhanVien.ShowRowHeader = True
        Me.grdNhanVien.PanelScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdNhanVien.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.grdNhanVien.FooterScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdNhanVien.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdNhanVien.SetDefaultPageSizeWhenBind = True
        Me.grdNhanVien.Size = New System.Drawing.Size(544, 239)
        Me.grdNhanVien.StyleInfo = resources.GetString("grdNhanVien.StyleInfo")
        Me.grdNhanVien.TabIndex = 230
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnClose, Me.btnPrint, Me.btnDelete, Me.btnSave, Me.btnEdit, Me.btnAddNew, Me.btnSearch, Me.btnExpand, Me.btnCollapse, Me.btnRefresh, Me.lblSeparator})
        Me.btnCancel = New System.Windows.Forms.ToolStripButton()
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.ToolTipText = "Hủy thao tác dữ liệu (Esc)"
        Me.ToolStrip1.Items.Insert(4, Me.btnCancel)
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 518)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.ShowItemToolTips = False
        Me.ToolStrip1.Size = New System.Drawing.Size(787, 25)
        Me.ToolStrip1.TabIndex = 266
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnClose
        '
        Me.btnClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(53, 22)
        Me.btnClose.Text = ""
        Me.btnClose.ToolTipText = ""
        '
        'btnPrint
        '
        Me.btnPrint.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnPrint.Image = My.Resources.Print
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(73, 22)
        Me.btnPrint.Text = ""
        Me.btnPrint.Visible = False
        '
        'btnDelete
        '
        Me.btnDelete.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnDelete.Image = My.Resources.Delete
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(71, 22)
        Me.btnDelete.Text = ""
        Me.btnDelete.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSave.Image = My.Resources.Save
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 22)
        Me.btnSave.Text = ""
        '
        'btnEdit
        '
        Me.btnEdit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnEdit.Image = My.Resources.Edit
        Me.btnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(66, 22)
        Me.btnEdit.Text = ""
        '
        'btnAddNew
        '
        Me.btnAddNew.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnAddNew.Image = My.Resources.AddNew
        Me.btnAddNew.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Size = New System.Drawing.Size(73, 22)
        Me.btnAddNew.Text = ""
        Me.btnAddNew.Visible = False
        '
        'btnSearch
        '
        Me.btnSearch.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSearch.Image = My.Resources.Search
        Me.btnSearch.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(57, 22)
        Me.btnSearch.Text = ""
        '
        'btnExpand
        '
        Me.btnExpand.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnExpand.Image = My.Resources.Expand
        Me.btnExpand.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnExpand.Name = "btnExpand"
        Me.btnExpand.Size = New System.Drawing.Size(23, 22)
        Me.btnExpand.Text = ""
        '
        'btnCollapse
        '
        Me.btnCollapse.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnCollapse.Image = My.Resources.Collapse
        Me.btnCollapse.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCollapse.Name = "btnCollapse"
        Me.btnCollapse.Size = New System.Drawing.Size(23, 22)
        Me.btnCollapse.Text = ""
        '
        'btnRefresh
        '
        Me.btnRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRefresh.Image = My.Resources.Refresh
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(23, 22)
        Me.btnRefresh.Text = ""
        '
        'lblSeparator
        '
        Me.lblSeparator.Name = "lblSeparator"
        Me.lblSeparator.Size = New System.Drawing.Size(13, 22)
        Me.lblSeparator.Text = ""
        '
        'QuaTrinhThangGiamCapForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(787, 543)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.grdNhanVien)
        Me.Controls.Add(Me.grdQuaTrinh)
        Me.Controls.Add(Me.cboDonVi)
        Me.Controls.Add(Me.lblNhanVien)
        Me.Controls.Add(Me.lblQuaTrinh)
        Me.Controls.Add(Me.lblTieuDe)
        Me.Controls.Add(Me.tvwDonVi)
        Me.KeyPreview = True
        Me.Name = "QuaTrinhThangGiamCapForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "QuaTrinhThangGiamCapForm"
        CType(Me.grdQuaTrinh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdNhanVien, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
