Partial Public Class QuaTrinhKhenThuongForm
    Inherits TELDARA.CoreLib.FormBase16

    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QuaTrinhKhenThuongForm))
        Me.DateSplitter1 = New System.Windows.Forms.Label()
        Me.grdDetail = New TELDARA.Controls.GridControl()
        Me.grdData = New TELDARA.Controls.GridControl()
        Me.DateSplitter2 = New System.Windows.Forms.Label()
        Me.tvUnit = New TELDARA.Controls.TreeViewControl()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.cbCompany = New TELDARA.Controls.BitsComboBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnFilter = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.btnViewDetail = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnEdit = New System.Windows.Forms.ToolStripButton()
        Me.btnAddNew = New System.Windows.Forms.ToolStripButton()
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.btnCancel = New System.Windows.Forms.ToolStripButton()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DateSplitter1
        '
        Me.DateSplitter1.AutoSize = True
        Me.DateSplitter1.ForeColor = System.Drawing.Color.Blue
        Me.DateSplitter1.Location = New System.Drawing.Point(240, 332)
        Me.DateSplitter1.Name = "DateSplitter1"
        Me.DateSplitter1.Size = New System.Drawing.Size(210, 15)
        Me.DateSplitter1.TabIndex = 20
        Me.DateSplitter1.Text = ""
        '
        'grdDetail
        '
        Me.grdDetail.AllowEditing = False
        Me.grdDetail.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdDetail.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.grdDetail.AutoClipboard = True
        Me.grdDetail.ColumnInfo = resources.GetString("grdDetail.ColumnInfo")
        Me.grdDetail.ExtendLastCol = False
        Me.grdDetail.CultureType = TELDARA.Controls.GridControl.enmCultureType.Vietnamese
        Me.grdDetail.DateFormat = ""
        Me.grdDetail.KeyField = ""
        Me.grdDetail.AutoResize = True
        Me.grdDetail.DecimalPlaces = 2
        Me.grdDetail.NumberFormat = ""
        Me.grdDetail.ShowErrors = True
        Me.grdDetail.ShowCursor = True
        Me.grdDetail.ShowSort = False
        Me.grdDetail.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdDetail.Location = New System.Drawing.Point(236, 356)
        Me.grdDetail.Name = "grdDetail"
        Me.grdDetail.TableName = ""
        Me.grdDetail.IsReadOnly = True
        Me.grdDetail.Rows.Count = 2
        Me.grdDetail.Rows.DefaultSize = -1
        Me.grdDetail.ShowRowNumber = True
        Me.grdDetail.HeaderScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdDetail.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.grdDetail.SummaryScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdDetail.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdDetail.Size = New System.Drawing.Size(548, 144)
        Me.grdDetail.StyleInfo = resources.GetString("grdDetail.StyleInfo")
        Me.grdDetail.TabIndex = 9
        '
        'grdData
        '
        Me.grdData.AllowEditing = False
        Me.grdData.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdData.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.grdData.AutoClipboard = True
        Me.grdData.ColumnInfo = resources.GetString("grdData.ColumnInfo")
        Me.grdData.ExtendLastCol = False
        Me.grdData.CultureType = TELDARA.Controls.GridControl.enmCultureType.Vietnamese
        Me.grdData.DateFormat = ""
        Me.grdData.KeyField = ""
        Me.grdData.AutoResize = True
        Me.grdData.DecimalPlaces = 2
        Me.grdData.NumberFormat = ""
        Me.grdData.ShowErrors = True
        Me.grdData.ShowCursor = True
        Me.grdData.ShowSort = False
        Me.grdData.Location = New System.Drawing.Point(236, 40)
        Me.grdData.Name = "grdData"
        Me.grdData.TableName = ""
        Me.grdData.IsReadOnly = True
        Me.grdData.Rows.Count = 2
        Me.grdData.Rows.DefaultSize = -1
        Me.grdData.ShowRowNumber = True
        Me.grdData.HeaderScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdData.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.grdData.SummaryScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdData.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdData.ShowCellLabels = True
        Me.grdData.Size = New System.Drawing.Size(548, 284)
        Me.grdData.StyleInfo = resources.GetString("grdData.StyleInfo")
        Me.grdData.TabIndex = 2
        '
        'lblTitle
        '
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(787, 37)
        Me.lblTitle.TabIndex = 212
        Me.lblTitle.Text = ""
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tvUnit
        '
        Me.tvUnit.BackColor = System.Drawing.SystemColors.Window
        Me.tvUnit.CodeField = ""
        Me.tvUnit.DisplayField = ""
        Me.tvUnit.FilterExpression = ""
        Me.tvUnit.ForeColor = System.Drawing.Color.Black
        Me.tvUnit.IdField = ""
        Me.tvUnit.ImageIndex = 4
        Me.tvUnit.SelectedImageIndex = 7
        Me.tvUnit.KeyField = ""
        Me.tvUnit.HideSelection = False
        Me.tvUnit.Location = New System.Drawing.Point(4, 68)
        Me.tvUnit.Name = "tvUnit"
        Me.tvUnit.ParentField = ""
        Me.tvUnit.DataSource = Nothing
        Me.tvUnit.DataSource = Nothing
        Me.tvUnit.Size = New System.Drawing.Size(216, 435)
        Me.tvUnit.TableName = ""
        Me.tvUnit.TabIndex = 1
        '
        'DateSplitter2
        '
        Me.DateSplitter2.ForeColor = System.Drawing.Color.Blue
        Me.DateSplitter2.Location = New System.Drawing.Point(460, 332)
        Me.DateSplitter2.Name = "DateSplitter2"
        Me.DateSplitter2.Size = New System.Drawing.Size(256, 20)
        Me.DateSplitter2.TabIndex = 213
        '
        'cbCompany
        '
        Me.cbCompany.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cbCompany.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbCompany.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.AutoFillCode
        Me.cbCompany.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.None
        Me.cbCompany.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cbCompany.DisplayColumnIndex = 1
        Me.cbCompany.DataSource = Nothing
        Me.cbCompany.UnboundText = Nothing
        Me.cbCompany.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbCompany.FocusBackColor = System.Drawing.Color.FromArgb(193, 210, 238)
        Me.cbCompany.ForeColor = System.Drawing.Color.Black
        Me.cbCompany.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.cbCompany.SetDefaultValueWhenErr = False
        Me.cbCompany.IntegralHeight = False
        Me.cbCompany.IsReadOnly = False
        Me.cbCompany.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        Me.cbCompany.Location = New System.Drawing.Point(4, 40)
        Me.cbCompany.MultiColumn = False
        Me.cbCompany.LimitToList = True
        Me.cbCompany.MaxDropDownItems = 30
        Me.cbCompany.Name = "cbCompany"
        Me.cbCompany.SelectedValue = Nothing
        Me.cbCompany.SelectedValue = Nothing
        Me.cbCompany.Size = New System.Drawing.Size(218, 22)
        Me.cbCompany.TabIndex = 228
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnFilter, Me.btnPrint, Me.btnViewDetail, Me.btnDelete, Me.btnSave, Me.btnEdit, Me.btnAddNew, Me.btnRefresh, Me.btnCancel, Me.btnClose, Me.ToolStripLabel1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 518)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.ShowItemToolTips = False
        Me.ToolStrip1.Size = New System.Drawing.Size(787, 25)
        Me.ToolStrip1.TabIndex = 247
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnFilter
        '
        Me.btnFilter.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnFilter.Image = CType(resources.GetObject("btnFilter.Image"), System.Drawing.Image)
        Me.btnFilter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(53, 22)
        Me.btnFilter.Text = "Lọc dữ liệu..."
        Me.btnFilter.ToolTipText = ""
        '
        'btnPrint
        '
        Me.btnPrint.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnPrint.Image = My.Resources.Print
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(73, 22)
        Me.btnPrint.Text = "In"
        Me.btnPrint.Visible = False
        '
        'btnViewDetail
        '
        Me.btnViewDetail.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnViewDetail.Image = My.Resources.ViewDetail
        Me.btnViewDetail.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnViewDetail.Name = "btnViewDetail"
        Me.btnViewDetail.Size = New System.Drawing.Size(71, 22)
        Me.btnViewDetail.Text = ""
        Me.btnViewDetail.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSave.Image = My.Resources.Save
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 22)
        Me.btnSave.Text = "Lưu"
        '
        'btnEdit
        '
        Me.btnEdit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnEdit.Image = My.Resources.Edit
        Me.btnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(66, 22)
        Me.btnEdit.Text = "Hiệu chỉnh"
        '
        'btnAddNew
        '
        Me.btnAddNew.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnAddNew.Image = My.Resources.AddNew
        Me.btnAddNew.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Size = New System.Drawing.Size(73, 22)
        Me.btnAddNew.Text = "Thêm mới"
        Me.btnAddNew.Visible = False
        '
        'btnDelete
        '
        Me.btnDelete.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnDelete.Image = My.Resources.Delete
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(57, 22)
        Me.btnDelete.Text = "Xóa"
        '
        'btnRefresh
        '
        Me.btnRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRefresh.Image = My.Resources.Refresh
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(23, 22)
        Me.btnRefresh.Text = "Nạp dữ liệu"
        '
        'btnCancel
        '
        Me.btnCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnCancel.Image = My.Resources.Cancel
        Me.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(23, 22)
        Me.btnCancel.Text = "Bỏ qua"
        '
        'btnClose
        '
        Me.btnClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnClose.Image = My.Resources.Close
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(23, 22)
        Me.btnClose.Text = ""
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(13, 22)
        Me.ToolStripLabel1.Text = ""
        '
        'QuaTrinhKhenThuongForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(787, 543)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.cbCompany)
        Me.Controls.Add(Me.DateSplitter2)
        Me.Controls.Add(Me.tvUnit)
        Me.Controls.Add(Me.grdData)
        Me.Controls.Add(Me.grdDetail)
        Me.Controls.Add(Me.DateSplitter1)
        Me.Controls.Add(Me.lblTitle)
        Me.KeyPreview = True
        Me.Name = "QuaTrinhKhenThuongForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "QuaTrinhKhenThuongForm"
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DateSplitter1 As System.Windows.Forms.Label
    Friend WithEvents grdDetail As TELDARA.Controls.GridControl
    Friend WithEvents grdData As TELDARA.Controls.GridControl
    Friend WithEvents DateSplitter2 As System.Windows.Forms.Label
    Friend WithEvents tvUnit As TELDARA.Controls.TreeViewControl
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents cbCompany As TELDARA.Controls.BitsComboBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnFilter As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnViewDetail As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAddNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel

End Class
