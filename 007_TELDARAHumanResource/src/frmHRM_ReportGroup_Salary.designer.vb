Partial Class frmHRM_ReportGroup_Salary
    Inherits TELDARA.CoreLib.FormBase16

    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHRM_ReportGroup_Salary))
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("")
        Me.components = New System.ComponentModel.Container()
        Me.imlButtons = New System.Windows.Forms.ImageList(Me.components)
        Me.errProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.grpDetail = New System.Windows.Forms.GroupBox()
        Me.grdDetail = New TELDARA.Controls.GridControl()
        Me.grpInfo = New System.Windows.Forms.GroupBox()
        Me.lblParentGroup = New System.Windows.Forms.Label()
        Me.lblSalaryItem = New System.Windows.Forms.Label()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.chkActive = New System.Windows.Forms.CheckBox()
        Me.cboParentGroup = New TELDARA.Controls.BitsComboBox()
        Me.cboSalaryItem = New TELDARA.Controls.BitsComboBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.grpReportGroup = New System.Windows.Forms.GroupBox()
        Me.tvReportGroup = New TELDARA.Controls.TreeViewControl()
        Me.imlTree = New System.Windows.Forms.ImageList(Me.components)
        Me.btnAddNew = New System.Windows.Forms.Button()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnOption = New System.Windows.Forms.Button()
        Me.btnDetailAdd = New System.Windows.Forms.Button()
        Me.grpDetailTools = New System.Windows.Forms.GroupBox()
        Me.btnDetailDelete = New System.Windows.Forms.Button()
        Me.cboDetailItem = New TELDARA.Controls.BitsComboBox()
        Me.btnDetailInsert = New System.Windows.Forms.Button()
        CType(Me.errProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDetail.SuspendLayout()
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpInfo.SuspendLayout()
        Me.grpReportGroup.SuspendLayout()
        Me.grpDetailTools.SuspendLayout()
        Me.SuspendLayout()
        '
        'imlButtons
        '
        Me.imlButtons.ImageStream = CType(resources.GetObject("imlButtons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlButtons.TransparentColor = System.Drawing.Color.Transparent
        Me.imlButtons.Images.SetKeyName(0, "")
        Me.imlButtons.Images.SetKeyName(1, "")
        Me.imlButtons.Images.SetKeyName(2, "")
        Me.imlButtons.Images.SetKeyName(3, "")
        Me.imlButtons.Images.SetKeyName(4, "")
        Me.imlButtons.Images.SetKeyName(5, "")
        Me.imlButtons.Images.SetKeyName(6, "")
        Me.imlButtons.Images.SetKeyName(7, "")
        Me.imlButtons.Images.SetKeyName(8, "")
        Me.imlButtons.Images.SetKeyName(9, "")
        Me.imlButtons.Images.SetKeyName(10, "")
        Me.imlButtons.Images.SetKeyName(11, "")
        '
        'errProvider
        '
        Me.errProvider.ContainerControl = Me
        '
        'grpDetail
        '
        Me.grpDetail.BackColor = System.Drawing.SystemColors.Control
        Me.grpDetail.Controls.Add(Me.grdDetail)
        Me.grpDetail.Location = New System.Drawing.Point(230, 200)
        Me.grpDetail.Name = "grpDetail"
        Me.grpDetail.Size = New System.Drawing.Size(547, 268)
        Me.grpDetail.TabIndex = 2
        Me.grpDetail.TabStop = False
        Me.grpDetail.Text = ""
        '
        'grdDetail
        '
        Me.grdDetail.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.grdDetail.ColumnAutoWidth = True
        Me.grdDetail.ColumnInfo = resources.GetString("grdDetail.ColumnInfo")
        Me.grdDetail.ContextMenuEnabled = False
        Me.grdDetail.CultureType = TELDARA.Controls.GridControl.enmCultureType.English
        Me.grdDetail.CurrencySymbol = ""
        Me.grdDetail.CustomFormat = ""
        Me.grdDetail.DecimalFormatEnabled = True
        Me.grdDetail.DecimalPlaces = 2
        Me.grdDetail.DecimalSeparator = ""
        Me.grdDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDetail.EnterMoveNext = True
        Me.grdDetail.ExtendLastCol = True
        Me.grdDetail.FilterRowVisible = False
        Me.grdDetail.Location = New System.Drawing.Point(3, 17)
        Me.grdDetail.Name = "grdDetail"
        Me.grdDetail.NumberFormat = ""
        Me.grdDetail.RowHeaderVisible = True
        Me.grdDetail.Rows.DefaultSize = -1
        Me.grdDetail.SaveLayout = True
        Me.grdDetail.ScrollBarFooter = System.Windows.Forms.ScrollBars.None
        Me.grdDetail.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.grdDetail.ScrollBarsTotal = System.Windows.Forms.ScrollBars.None
        Me.grdDetail.Size = New System.Drawing.Size(541, 248)
        Me.grdDetail.StyleInfo = resources.GetString("grdDetail.StyleInfo")
        Me.grdDetail.TabIndex = 2
        '
        'grpInfo
        '
        Me.grpInfo.BackColor = System.Drawing.SystemColors.Control
        Me.grpInfo.Controls.Add(Me.lblName)
        Me.grpInfo.Controls.Add(Me.lblCode)
        Me.grpInfo.Controls.Add(Me.lblSalaryItem)
        Me.grpInfo.Controls.Add(Me.txtName)
        Me.grpInfo.Controls.Add(Me.txtCode)
        Me.grpInfo.Controls.Add(Me.chkActive)
        Me.grpInfo.Controls.Add(Me.cboSalaryItem)
        Me.grpInfo.Controls.Add(Me.cboParentGroup)
        Me.grpInfo.Controls.Add(Me.lblParentGroup)
        Me.grpInfo.Location = New System.Drawing.Point(230, 12)
        Me.grpInfo.Name = "grpInfo"
        Me.grpInfo.Size = New System.Drawing.Size(547, 182)
        Me.grpInfo.TabIndex = 1
        Me.grpInfo.TabStop = False
        Me.grpInfo.Text = ""
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(11, 122)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(66, 15)
        Me.lblName.TabIndex = 8
        Me.lblName.Text = ""
        '
        'lblCode
        '
        Me.lblCode.AutoSize = True
        Me.lblCode.Location = New System.Drawing.Point(11, 93)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(61, 15)
        Me.lblCode.TabIndex = 7
        Me.lblCode.Text = ""
        '
        'lblSalaryItem
        '
        Me.lblSalaryItem.AutoSize = True
        Me.lblSalaryItem.Location = New System.Drawing.Point(11, 62)
        Me.lblSalaryItem.Name = "lblSalaryItem"
        Me.lblSalaryItem.Size = New System.Drawing.Size(85, 15)
        Me.lblSalaryItem.TabIndex = 6
        Me.lblSalaryItem.Text = ""
        '
        'txtName
        '
        Me.txtName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.Location = New System.Drawing.Point(116, 118)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(423, 21)
        Me.txtName.TabIndex = 4
        '
        'txtCode
        '
        Me.txtCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCode.Location = New System.Drawing.Point(116, 89)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(173, 21)
        Me.txtCode.TabIndex = 3
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.Location = New System.Drawing.Point(116, 151)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(142, 19)
        Me.chkActive.TabIndex = 2
        Me.chkActive.Text = ""
        Me.chkActive.UseVisualStyleBackColor = True
        '
        'cboSalaryItem
        '
        Me.cboSalaryItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSalaryItem.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboSalaryItem.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSalaryItem.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Suggest
        Me.cboSalaryItem.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.None
        Me.cboSalaryItem.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboSalaryItem.ColumnCount = 1
        Me.cboSalaryItem.DataSource = Nothing
        Me.cboSalaryItem.DataTable = Nothing
        Me.cboSalaryItem.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboSalaryItem.FocusBackColor = System.Drawing.Color.FromArgb(193, 210, 238)
        Me.cboSalaryItem.FocusForeColor = System.Drawing.Color.Black
        Me.cboSalaryItem.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSalaryItem.HasHeader = False
        Me.cboSalaryItem.IntegralHeight = False
        Me.cboSalaryItem.IsReadOnly = False
        Me.cboSalaryItem.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        Me.cboSalaryItem.Location = New System.Drawing.Point(116, 59)
        Me.cboSalaryItem.Mandatory = False
        Me.cboSalaryItem.MatchEntry = True
        Me.cboSalaryItem.MaxDropDownItems = 30
        Me.cboSalaryItem.Name = "cboSalaryItem"
        Me.cboSalaryItem.NextControl = Nothing
        Me.cboSalaryItem.PreviousControl = Nothing
        Me.cboSalaryItem.Size = New System.Drawing.Size(425, 22)
        Me.cboSalaryItem.TabIndex = 1
        '
        'cboParentGroup
        '
        Me.cboParentGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboParentGroup.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboParentGroup.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboParentGroup.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Suggest
        Me.cboParentGroup.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.None
        Me.cboParentGroup.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboParentGroup.ColumnCount = 1
        Me.cboParentGroup.DataSource = Nothing
        Me.cboParentGroup.DataTable = Nothing
        Me.cboParentGroup.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboParentGroup.FocusBackColor = System.Drawing.Color.FromArgb(193, 210, 238)
        Me.cboParentGroup.FocusForeColor = System.Drawing.Color.Black
        Me.cboParentGroup.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboParentGroup.HasHeader = False
        Me.cboParentGroup.IntegralHeight = False
        Me.cboParentGroup.IsReadOnly = False
        Me.cboParentGroup.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        Me.cboParentGroup.Location = New System.Drawing.Point(116, 29)
        Me.cboParentGroup.Mandatory = False
        Me.cboParentGroup.MatchEntry = True
        Me.cboParentGroup.MaxDropDownItems = 30
        Me.cboParentGroup.Name = "cboParentGroup"
        Me.cboParentGroup.NextControl = Nothing
        Me.cboParentGroup.PreviousControl = Nothing
        Me.cboParentGroup.Size = New System.Drawing.Size(425, 22)
        Me.cboParentGroup.TabIndex = 0
        '
        'lblParentGroup
        '
        Me.lblParentGroup.AutoSize = True
        Me.lblParentGroup.Location = New System.Drawing.Point(11, 32)
        Me.lblParentGroup.Name = "lblParentGroup"
        Me.lblParentGroup.Size = New System.Drawing.Size(81, 15)
        Me.lblParentGroup.TabIndex = 5
        Me.lblParentGroup.Text = ""
        '
        'grpReportGroup
        '
        Me.grpReportGroup.BackColor = System.Drawing.SystemColors.Control
        Me.grpReportGroup.Controls.Add(Me.tvReportGroup)
        Me.grpReportGroup.Location = New System.Drawing.Point(3, 12)
        Me.grpReportGroup.Name = "grpReportGroup"
        Me.grpReportGroup.Size = New System.Drawing.Size(227, 493)
        Me.grpReportGroup.TabIndex = 0
        Me.grpReportGroup.TabStop = False
        '
        'tvReportGroup
        '
        Me.tvReportGroup.BackColor = System.Drawing.SystemColors.Window
        Me.tvReportGroup.CodeColumn = ""
        Me.tvReportGroup.DataMember = ""
        Me.tvReportGroup.DisplayColumn = ""
        Me.tvReportGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvReportGroup.FilterString = ""
        Me.tvReportGroup.ImageCollapsedIndex = 0
        Me.tvReportGroup.ImageExpandedIndex = 0
        Me.tvReportGroup.ImageIndex = 0
        Me.tvReportGroup.ImageKey = ""
        Me.tvReportGroup.ImageList = Me.imlTree
        Me.tvReportGroup.LoadOnDemand = False
        Me.tvReportGroup.Location = New System.Drawing.Point(3, 17)
        Me.tvReportGroup.Name = "tvReportGroup"
        TreeNode2.Name = ""
        TreeNode2.Text = ""
        TreeNode3.Name = ""
        TreeNode3.Text = ""
        TreeNode4.Name = ""
        TreeNode4.Text = ""
        Me.tvReportGroup.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode2, TreeNode3, TreeNode4})
        Me.tvReportGroup.ParentColumn = ""
        Me.tvReportGroup.PreviousControl = Nothing
        Me.tvReportGroup.SelectedImageIndex = 0
        Me.tvReportGroup.SelectedNode = Nothing
        Me.tvReportGroup.Size = New System.Drawing.Size(221, 473)
        Me.tvReportGroup.SortColumn = ""
        Me.tvReportGroup.TabIndex = 0
        '
        'imlTree
        '
        Me.imlTree.ImageStream = CType(resources.GetObject("imlTree.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlTree.TransparentColor = System.Drawing.Color.Transparent
        Me.imlTree.Images.SetKeyName(0, "")
        Me.imlTree.Images.SetKeyName(1, "")
        '
        'btnAddNew
        '
        Me.btnAddNew.BackColor = System.Drawing.Color.Transparent
        Me.btnAddNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddNew.ImageIndex = 9
        Me.btnAddNew.ImageList = Me.imlButtons
        Me.btnAddNew.Location = New System.Drawing.Point(367, 515)
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Size = New System.Drawing.Size(80, 25)
        Me.btnAddNew.TabIndex = 0
        Me.btnAddNew.Text = ""
        Me.btnAddNew.UseVisualStyleBackColor = False
        '
        'btnCopy
        '
        Me.btnCopy.BackColor = System.Drawing.Color.Transparent
        Me.btnCopy.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCopy.ImageIndex = 0
        Me.btnCopy.ImageList = Me.imlButtons
        Me.btnCopy.Location = New System.Drawing.Point(447, 515)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(80, 25)
        Me.btnCopy.TabIndex = 1
        Me.btnCopy.Text = ""
        Me.btnCopy.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.ImageIndex = 7
        Me.btnClose.ImageList = Me.imlButtons
        Me.btnClose.Location = New System.Drawing.Point(687, 515)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 25)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = ""
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnEdit
        '
        Me.btnEdit.BackColor = System.Drawing.Color.Transparent
        Me.btnEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEdit.ImageIndex = 1
        Me.btnEdit.ImageList = Me.imlButtons
        Me.btnEdit.Location = New System.Drawing.Point(527, 515)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(80, 25)
        Me.btnEdit.TabIndex = 2
        Me.btnEdit.Text = ""
        Me.btnEdit.UseVisualStyleBackColor = False
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.ImageIndex = 2
        Me.btnDelete.ImageList = Me.imlButtons
        Me.btnDelete.Location = New System.Drawing.Point(607, 515)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(80, 25)
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = ""
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.ImageIndex = 8
        Me.btnCancel.ImageList = Me.imlButtons
        Me.btnCancel.Location = New System.Drawing.Point(607, 515)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 25)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = ""
        Me.btnCancel.UseVisualStyleBackColor = False
        Me.btnCancel.Visible = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.ImageIndex = 6
        Me.btnSave.ImageList = Me.imlButtons
        Me.btnSave.Location = New System.Drawing.Point(527, 515)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(80, 25)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = ""
        Me.btnSave.UseVisualStyleBackColor = False
        Me.btnSave.Visible = False
        '
        'btnDetailDelete
        '
        Me.btnDetailDelete.BackColor = System.Drawing.Color.Transparent
        Me.btnDetailDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDetailDelete.ImageIndex = 2
        Me.btnDetailDelete.Location = New System.Drawing.Point(55, 10)
        Me.btnDetailDelete.Name = "btnDetailDelete"
        Me.btnDetailDelete.Size = New System.Drawing.Size(48, 25)
        Me.btnDetailDelete.TabIndex = 9
        Me.btnDetailDelete.Text = ""
        Me.btnDetailDelete.UseVisualStyleBackColor = False
        '
        'btnDetailAdd
        '
        Me.btnDetailAdd.BackColor = System.Drawing.Color.Transparent
        Me.btnDetailAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDetailAdd.ImageIndex = 9
        Me.btnDetailAdd.Location = New System.Drawing.Point(9, 10)
        Me.btnDetailAdd.Name = "btnDetailAdd"
        Me.btnDetailAdd.Size = New System.Drawing.Size(48, 25)
        Me.btnDetailAdd.TabIndex = 8
        Me.btnDetailAdd.Text = ""
        Me.btnDetailAdd.UseVisualStyleBackColor = False
        '
        'grpDetailTools
        '
        Me.grpDetailTools.Controls.Add(Me.btnDetailInsert)
        Me.grpDetailTools.Controls.Add(Me.cboDetailItem)
        Me.grpDetailTools.Controls.Add(Me.btnDetailAdd)
        Me.grpDetailTools.Controls.Add(Me.btnDetailDelete)
        Me.grpDetailTools.Location = New System.Drawing.Point(230, 464)
        Me.grpDetailTools.Name = "grpDetailTools"
        Me.grpDetailTools.Size = New System.Drawing.Size(542, 38)
        Me.grpDetailTools.TabIndex = 10
        Me.grpDetailTools.TabStop = False
        '
        'btnDetailInsert
        '
        Me.btnDetailInsert.BackColor = System.Drawing.Color.Transparent
        Me.btnDetailInsert.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDetailInsert.ImageIndex = 9
        Me.btnDetailInsert.Location = New System.Drawing.Point(473, 10)
        Me.btnDetailInsert.Name = "btnDetailInsert"
        Me.btnDetailInsert.Size = New System.Drawing.Size(63, 25)
        Me.btnDetailInsert.TabIndex = 11
        Me.btnDetailInsert.Text = ""
        Me.btnDetailInsert.UseVisualStyleBackColor = False
        '
        'cboDetailItem
        '
        Me.cboDetailItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDetailItem.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboDetailItem.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboDetailItem.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Suggest
        Me.cboDetailItem.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.None
        Me.cboDetailItem.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboDetailItem.ColumnCount = 1
        Me.cboDetailItem.DataSource = Nothing
        Me.cboDetailItem.DataTable = Nothing
        Me.cboDetailItem.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboDetailItem.FocusBackColor = System.Drawing.Color.FromArgb(193, 210, 238)
        Me.cboDetailItem.FocusForeColor = System.Drawing.Color.Black
        Me.cboDetailItem.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDetailItem.HasHeader = False
        Me.cboDetailItem.IntegralHeight = False
        Me.cboDetailItem.IsReadOnly = False
        Me.cboDetailItem.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        Me.cboDetailItem.Location = New System.Drawing.Point(217, 10)
        Me.cboDetailItem.Mandatory = False
        Me.cboDetailItem.MatchEntry = True
        Me.cboDetailItem.MaxDropDownItems = 30
        Me.cboDetailItem.Name = "cboDetailItem"
        Me.cboDetailItem.NextControl = Nothing
        Me.cboDetailItem.PreviousControl = Nothing
        Me.cboDetailItem.Size = New System.Drawing.Size(250, 22)
        Me.cboDetailItem.TabIndex = 10
        '
        'btnOption
        '
        Me.btnOption.Location = New System.Drawing.Point(12, 515)
        Me.btnOption.Name = "btnOption"
        Me.btnOption.Size = New System.Drawing.Size(132, 24)
        Me.btnOption.TabIndex = 11
        Me.btnOption.Text = ""
        Me.btnOption.UseVisualStyleBackColor = True
        '
        'frmHRM_ReportGroup_Salary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(789, 545)
        Me.Controls.Add(Me.btnOption)
        Me.Controls.Add(Me.grpDetail)
        Me.Controls.Add(Me.grpInfo)
        Me.Controls.Add(Me.grpReportGroup)
        Me.Controls.Add(Me.btnAddNew)
        Me.Controls.Add(Me.btnCopy)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.grpDetailTools)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmHRM_ReportGroup_Salary"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        CType(Me.errProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDetail.ResumeLayout(False)
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpInfo.ResumeLayout(False)
        Me.grpInfo.PerformLayout()
        Me.grpReportGroup.ResumeLayout(False)
        Me.grpDetailTools.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents imlButtons As System.Windows.Forms.ImageList
    Friend WithEvents errProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents grpDetail As System.Windows.Forms.GroupBox
    Friend WithEvents grdDetail As TELDARA.Controls.GridControl
    Friend WithEvents grpInfo As System.Windows.Forms.GroupBox
    Friend WithEvents lblParentGroup As System.Windows.Forms.Label
    Friend WithEvents lblSalaryItem As System.Windows.Forms.Label
    Friend WithEvents lblCode As System.Windows.Forms.Label
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents cboParentGroup As TELDARA.Controls.BitsComboBox
    Friend WithEvents cboSalaryItem As TELDARA.Controls.BitsComboBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents grpReportGroup As System.Windows.Forms.GroupBox
    Friend WithEvents tvReportGroup As TELDARA.Controls.TreeViewControl
    Friend WithEvents imlTree As System.Windows.Forms.ImageList
    Friend WithEvents btnAddNew As System.Windows.Forms.Button
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnOption As System.Windows.Forms.Button
    Friend WithEvents btnDetailAdd As System.Windows.Forms.Button
    Friend WithEvents grpDetailTools As System.Windows.Forms.GroupBox
    Friend WithEvents btnDetailDelete As System.Windows.Forms.Button
    Friend WithEvents cboDetailItem As TELDARA.Controls.BitsComboBox
    Friend WithEvents btnDetailInsert As System.Windows.Forms.Button
End Class
