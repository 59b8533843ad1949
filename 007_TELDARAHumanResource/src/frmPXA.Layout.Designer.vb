<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Public Class frmPXA
    Inherits TELDARA.CoreLib.FormBase16

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPXA))
        Me.lblTitle = New System.Windows.Forms.Label
        Me.groupBox1 = New System.Windows.Forms.GroupBox
        Me.cboSearchField = New TELDARA.Controls.BitsComboBox
        Me.lblSearchField = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.txtCode = New System.Windows.Forms.TextBox
        Me.lblCode = New System.Windows.Forms.Label
        Me.imgListSmall = New System.Windows.Forms.ImageList(Me.components)
        Me.imgListButton = New System.Windows.Forms.ImageList(Me.components)
        Me.imgListToolbarNormal = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.dgdMain = New TELDARA.Controls.ListViewControl
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.tlsMain = New System.Windows.Forms.ToolStrip
        Me.tstClose = New System.Windows.Forms.ToolStripButton
        Me.tstDelete = New System.Windows.Forms.ToolStripButton
        Me.tstSave = New System.Windows.Forms.ToolStripButton
        Me.tstSearch = New System.Windows.Forms.ToolStripButton
        Me.tstNext = New System.Windows.Forms.ToolStripButton
        Me.tstNew = New System.Windows.Forms.ToolStripButton
        Me.tstPrint = New System.Windows.Forms.ToolStripButton
        Me.tstEdit = New System.Windows.Forms.ToolStripButton
        Me.tstExport = New System.Windows.Forms.ToolStripButton
        Me.tstImport = New System.Windows.Forms.ToolStripButton
        Me.tstRefresh = New System.Windows.Forms.ToolStripButton
        Me.groupBox1.SuspendLayout()
        Me.tlsMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(544, 24)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = ""
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'groupBox1
        '
        Me.groupBox1.BackColor = System.Drawing.Color.Transparent
        Me.groupBox1.Controls.Add(Me.cboSearchField)
        Me.groupBox1.Controls.Add(Me.lblSearchField)
        Me.groupBox1.Controls.Add(Me.lblName)
        Me.groupBox1.Controls.Add(Me.txtName)
        Me.groupBox1.Controls.Add(Me.txtCode)
        Me.groupBox1.Controls.Add(Me.lblCode)
        Me.groupBox1.Location = New System.Drawing.Point(8, 222)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(528, 62)
        Me.groupBox1.TabIndex = 2
        Me.groupBox1.TabStop = False
        '
        'cboSearchField
        '
        Me.cboSearchField.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Suggest
        Me.cboSearchField.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.FixedSingle
        Me.cboSearchField.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboSearchField.ColumnCount = 1
        Me.cboSearchField.DataSource = Nothing
        Me.cboSearchField.DefaultValue = Nothing
        Me.cboSearchField.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboSearchField.DropDownBorderColor = System.Drawing.Color.FromArgb(CType(CType(136, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.cboSearchField.DropDownHighlightBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cboSearchField.DropDownHighlightForeColor = System.Drawing.Color.Black
        Me.cboSearchField.DropDownWidth = 141
        Me.cboSearchField.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSearchField.HotKey = False
        Me.cboSearchField.IntegralHeight = False
        Me.cboSearchField.ItemBackColor = System.Drawing.SystemColors.Window
        Me.cboSearchField.LimitToList = False
        Me.cboSearchField.ListAutoRefresh = False
        Me.cboSearchField.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.Query
        Me.cboSearchField.Location = New System.Drawing.Point(8, 32)
        Me.cboSearchField.Locked = False
        Me.cboSearchField.LookUpEnabled = True
        Me.cboSearchField.MaxLength = 30
        Me.cboSearchField.Name = "cboSearchField"
        Me.cboSearchField.ReadOnlyForeColor = System.Drawing.Color.Black
        Me.cboSearchField.SelectedText = Nothing
        Me.cboSearchField.SelectedValue = Nothing
        Me.cboSearchField.Size = New System.Drawing.Size(132, 22)
        Me.cboSearchField.TabIndex = 1
        Me.cboSearchField.Tag = 1
        '
        'lblSearchField
        '
        Me.lblSearchField.Location = New System.Drawing.Point(8, 12)
        Me.lblSearchField.Name = "lblSearchField"
        Me.lblSearchField.Size = New System.Drawing.Size(132, 16)
        Me.lblSearchField.TabIndex = 0
        Me.lblSearchField.Text = ""
        Me.lblSearchField.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(288, 12)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(232, 16)
        Me.lblName.TabIndex = 4
        Me.lblName.Text = "@en;Employtype Name||@vi;msg_EMP_NAME_caption"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.Color.White
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtName.Location = New System.Drawing.Point(288, 32)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(232, 21)
        Me.txtName.TabIndex = 5
        '
        'txtCode
        '
        Me.txtCode.BackColor = System.Drawing.Color.White
        Me.txtCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCode.Location = New System.Drawing.Point(148, 32)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(136, 21)
        Me.txtCode.TabIndex = 3
        '
        'lblCode
        '
        Me.lblCode.Location = New System.Drawing.Point(148, 12)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(136, 16)
        Me.lblCode.TabIndex = 2
        Me.lblCode.Text = "@en;Emp. No.||@vi;msg_EMP_NO_caption"
        Me.lblCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'imgListSmall
        '
        Me.imgListSmall.ImageStream = CType(resources.GetObject("imgListSmall.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgListSmall.TransparentColor = System.Drawing.Color.Transparent
        Me.imgListSmall.Images.SetKeyName(0, "")
        Me.imgListSmall.Images.SetKeyName(1, "")
        Me.imgListSmall.Images.SetKeyName(2, "")
        Me.imgListSmall.Images.SetKeyName(3, "")
        Me.imgListSmall.Images.SetKeyName(4, "")
        Me.imgListSmall.Images.SetKeyName(5, "")
        Me.imgListSmall.Images.SetKeyName(6, "")
        Me.imgListSmall.Images.SetKeyName(7, "")
        Me.imgListSmall.Images.SetKeyName(8, "")
        Me.imgListSmall.Images.SetKeyName(9, "")
        Me.imgListSmall.Images.SetKeyName(10, "")
        Me.imgListSmall.Images.SetKeyName(11, "")
        Me.imgListSmall.Images.SetKeyName(12, "")
        '
        'imgListButton
        '
        Me.imgListButton.ImageStream = CType(resources.GetObject("imgListButton.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgListButton.TransparentColor = System.Drawing.Color.Transparent
        Me.imgListButton.Images.SetKeyName(0, "")
        Me.imgListButton.Images.SetKeyName(1, "")
        Me.imgListButton.Images.SetKeyName(2, "")
        Me.imgListButton.Images.SetKeyName(3, "")
        Me.imgListButton.Images.SetKeyName(4, "")
        Me.imgListButton.Images.SetKeyName(5, "")
        Me.imgListButton.Images.SetKeyName(6, "")
        Me.imgListButton.Images.SetKeyName(7, "")
        Me.imgListButton.Images.SetKeyName(8, "")
        Me.imgListButton.Images.SetKeyName(9, "")
        '
        'imgListToolbarNormal
        '
        Me.imgListToolbarNormal.ImageStream = CType(resources.GetObject("imgListToolbarNormal.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgListToolbarNormal.TransparentColor = System.Drawing.Color.Transparent
        Me.imgListToolbarNormal.Images.SetKeyName(0, "")
        Me.imgListToolbarNormal.Images.SetKeyName(1, "")
        Me.imgListToolbarNormal.Images.SetKeyName(2, "")
        Me.imgListToolbarNormal.Images.SetKeyName(3, "")
        Me.imgListToolbarNormal.Images.SetKeyName(4, "")
        Me.imgListToolbarNormal.Images.SetKeyName(5, "")
        Me.imgListToolbarNormal.Images.SetKeyName(6, "")
        Me.imgListToolbarNormal.Images.SetKeyName(7, "")
        Me.imgListToolbarNormal.Images.SetKeyName(8, "")
        Me.imgListToolbarNormal.Images.SetKeyName(9, "")
        Me.imgListToolbarNormal.Images.SetKeyName(10, "")
        Me.imgListToolbarNormal.Images.SetKeyName(11, "")
        '
        'dgdMain
        '
        Me.dgdMain.Caption = ""
        Me.dgdMain.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.dgdMain.DataSource = Nothing
        Me.dgdMain.FullRowSelect = True
        Me.dgdMain.GridDataTable = Nothing
        Me.dgdMain.GridLineColor = System.Drawing.Color.Silver
        Me.dgdMain.GridLines = True
        Me.dgdMain.HeaderAutoSize = True
        Me.dgdMain.HeaderBackColor = System.Drawing.SystemColors.Control
        Me.dgdMain.HeaderEnabled = True
        Me.dgdMain.HeaderFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.dgdMain.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgdMain.HeaderGridColor = System.Drawing.SystemColors.ControlDark
        Me.dgdMain.HideSelection = False
        Me.dgdMain.IconSize = 11
        Me.dgdMain.IdColumn = 0
        Me.dgdMain.IdColumnName = ""
        Me.dgdMain.ImageColumn = 6
        Me.dgdMain.ItemDelimiter = ""
        Me.dgdMain.ItemFilter = ""
        Me.dgdMain.ItemFocus = False
        Me.dgdMain.ItemFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.dgdMain.ItemSelectedFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.dgdMain.LabelEdit = False
        Me.dgdMain.LanguageKey = ""
        Me.dgdMain.Location = New System.Drawing.Point(8, 28)
        Me.dgdMain.MultiSelect = False
        Me.dgdMain.Name = "dgdMain"
        Me.dgdMain.RedrawCaptionMode = TELDARA.Controls.ListViewControl.enmRedrawCaptionModeMode.None
        Me.dgdMain.SelectedValue = Nothing
        Me.dgdMain.Size = New System.Drawing.Size(528, 192)
        Me.dgdMain.SmallImageList = Me.imgListSmall
        Me.dgdMain.SortColumn = 0
        Me.dgdMain.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.dgdMain.StartIndex = 0
        Me.dgdMain.TabIndex = 1
        Me.dgdMain.Tag = ""
        Me.dgdMain.UseCompatibleStateImageBehavior = False
        Me.dgdMain.ValueMember = ""
        Me.dgdMain.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "@en;Emp. No.||@vi;msg_EMP_NO_caption"
        Me.ColumnHeader1.Width = 130
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "@en;Employtype Name||@vi;msg_EMP_NAME_caption"
        Me.ColumnHeader2.Width = 243
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "@en;Date||@vi;msg_DATE_caption"
        Me.ColumnHeader3.Width = 135
        '
        'tlsMain
        '
        Me.tlsMain.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tlsMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tlsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tstClose, Me.tstDelete, Me.tstSave, Me.tstSearch, Me.tstNext, Me.tstNew, Me.tstPrint, Me.tstEdit, Me.tstExport, Me.tstImport, Me.tstRefresh})
        Me.tlsMain.Location = New System.Drawing.Point(0, 300)
        Me.tlsMain.Name = "tlsMain"
        Me.tlsMain.ShowItemToolTips = False
        Me.tlsMain.Size = New System.Drawing.Size(544, 25)
        Me.tlsMain.TabIndex = 11
        Me.tlsMain.Text = "tlsMain"
        '
        'tstClose
        '
        Me.tstClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tstClose.Image = CType(resources.GetObject("tstClose.Image"), System.Drawing.Image)
        Me.tstClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstClose.Name = "tstClose"
        Me.tstClose.Size = New System.Drawing.Size(53, 22)
        Me.tstClose.Text = "@en;Close||@vi;msg_Close"
        Me.tstClose.ToolTipText = "@en;Close||@vi;msg_Close"
        '
        'tstDelete
        '
        Me.tstDelete.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tstDelete.Image = CType(resources.GetObject("tstDelete.Image"), System.Drawing.Image)
        Me.tstDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstDelete.Name = "tstDelete"
        Me.tstDelete.Size = New System.Drawing.Size(73, 22)
        Me.tstDelete.Text = "@en;Delete||@vi;Delete_VN"
        Me.tstDelete.Visible = True
        '
        'tstSave
        '
        Me.tstSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tstSave.Image = CType(resources.GetObject("tstSave.Image"), System.Drawing.Image)
        Me.tstSave.ImageTransparentColor = System.Drawing.Color.Black
        Me.tstSave.Name = "tstSave"
        Me.tstSave.Size = New System.Drawing.Size(71, 22)
        Me.tstSave.Text = "@en;Save||@vi;msg_Save"
        Me.tstSave.Visible = True
        '
        'tstSearch
        '
        Me.tstSearch.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tstSearch.Image = CType(resources.GetObject("tstSearch.Image"), System.Drawing.Image)
        Me.tstSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstSearch.Name = "tstSearch"
        Me.tstSearch.Size = New System.Drawing.Size(90, 22)
        Me.tstSearch.Text = ""
        '
        'tstNext
        '
        Me.tstNext.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tstNext.Image = CType(resources.GetObject("tstNext.Image"), System.Drawing.Image)
        Me.tstNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstNext.Name = "tstNext"
        Me.tstNext.Size = New System.Drawing.Size(66, 22)
        Me.tstNext.Text = "@en;Next||@vi;Next_vn"
        '
        'tstNew
        '
        Me.tstNew.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tstNew.Image = CType(resources.GetObject("tstNew.Image"), System.Drawing.Image)
        Me.tstNew.ImageTransparentColor = System.Drawing.Color.Black
        Me.tstNew.Name = "tstNew"
        Me.tstNew.Size = New System.Drawing.Size(73, 22)
        Me.tstNew.Text = "@en;New||@vi;New_VN"
        '
        'tstPrint
        '
        Me.tstPrint.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tstPrint.Image = CType(resources.GetObject("tstPrint.Image"), System.Drawing.Image)
        Me.tstPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.tstPrint.Name = "tstPrint"
        Me.tstPrint.Size = New System.Drawing.Size(57, 22)
        Me.tstPrint.Text = "@en;Preview||@vi;msg_Preview"
        '
        'tstEdit
        '
        Me.tstEdit.Image = CType(resources.GetObject("tstEdit.Image"), System.Drawing.Image)
        Me.tstEdit.ImageTransparentColor = System.Drawing.Color.Black
        Me.tstEdit.Name = "tstEdit"
        Me.tstEdit.Size = New System.Drawing.Size(86, 22)
        Me.tstEdit.Text = ""
        Me.tstEdit.Visible = True
        '
        'tstExport
        '
        Me.tstExport.Image = CType(resources.GetObject("tstExport.Image"), System.Drawing.Image)
        Me.tstExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstExport.Name = "tstExport"
        Me.tstExport.Size = New System.Drawing.Size(91, 22)
        Me.tstExport.Text = ""
        '
        'tstImport
        '
        Me.tstImport.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tstImport.Image = CType(resources.GetObject("tstImport.Image"), System.Drawing.Image)
        Me.tstImport.ImageTransparentColor = System.Drawing.Color.Black
        Me.tstImport.Name = "tstImport"
        Me.tstImport.Size = New System.Drawing.Size(87, 22)
        Me.tstImport.Text = ""
        Me.tstImport.Visible = False
        '
        'tstRefresh
        '
        Me.tstRefresh.Image = CType(resources.GetObject("tstRefresh.Image"), System.Drawing.Image)
        Me.tstRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstRefresh.Name = "tstRefresh"
        Me.tstRefresh.Size = New System.Drawing.Size(88, 22)
        Me.tstRefresh.Text = ""
        Me.tstRefresh.Visible = True
        '
        'frmPXA
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(544, 325)
        Me.Controls.Add(Me.tlsMain)
        Me.Controls.Add(Me.dgdMain)
        Me.Controls.Add(Me.groupBox1)
        Me.Controls.Add(Me.lblTitle)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmPXA"
        Me.Text = ""
        Me.groupBox1.ResumeLayout(False)
        Me.groupBox1.PerformLayout()
        Me.tlsMain.ResumeLayout(False)
        Me.tlsMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

        Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboSearchField As TELDARA.Controls.BitsComboBox
    Friend WithEvents lblSearchField As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents lblCode As System.Windows.Forms.Label
    Friend WithEvents imgListSmall As System.Windows.Forms.ImageList
    Friend WithEvents imgListButton As System.Windows.Forms.ImageList
    Friend WithEvents imgListToolbarNormal As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents dgdMain As TELDARA.Controls.ListViewControl
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents tlsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tstClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents tstDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents tstSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents tstSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents tstNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents tstNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents tstPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents tstEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents tstExport As System.Windows.Forms.ToolStripButton
    Friend WithEvents tstImport As System.Windows.Forms.ToolStripButton
    Friend WithEvents tstRefresh As System.Windows.Forms.ToolStripButton
    Private components As System.ComponentModel.IContainer
End Class
