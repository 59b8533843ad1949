Partial Public Class frmQHUYEN
    Inherits TELDARA.CoreLib.FormBase16

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager
        Me.components = New System.ComponentModel.Container()
        resources = New System.ComponentModel.ComponentResourceManager(GetType(frmQHUYEN))
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.grpInfo = New System.Windows.Forms.GroupBox()
        Me.cboProvince = New TELDARA.Controls.BitsComboBox()
        Me.lblProvince = New System.Windows.Forms.Label()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.imlList = New System.Windows.Forms.ImageList(Me.components)
        Me.imlImages = New System.Windows.Forms.ImageList(Me.components)
        Me.imlIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.ttpMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.lvwList = New TELDARA.Controls.ListViewControl()
        Me.colCode = New System.Windows.Forms.ColumnHeader()
        Me.colName = New System.Windows.Forms.ColumnHeader()
        Me.colDescription = New System.Windows.Forms.ColumnHeader()
        Me.tlbMain = New System.Windows.Forms.ToolStrip()
        Me.tsbButton1 = New System.Windows.Forms.ToolStripButton()
        Me.tsbButton2 = New System.Windows.Forms.ToolStripButton()
        Me.tsbButton3 = New System.Windows.Forms.ToolStripButton()
        Me.tsbButton4 = New System.Windows.Forms.ToolStripButton()
        Me.tsbButton5 = New System.Windows.Forms.ToolStripButton()
        Me.tsbButton6 = New System.Windows.Forms.ToolStripButton()
        Me.tsbButton7 = New System.Windows.Forms.ToolStripButton()
        Me.tsbButton8 = New System.Windows.Forms.ToolStripButton()
        Me.tsbButton9 = New System.Windows.Forms.ToolStripButton()
        Me.tsbButton10 = New System.Windows.Forms.ToolStripButton()
        Me.tsbButton11 = New System.Windows.Forms.ToolStripButton()
        Me.grpInfo.SuspendLayout()
        Me.tlbMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = ""
        Me.lblTitle.Size = New System.Drawing.Size(544, 24)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = ""
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpInfo
        '
        Me.grpInfo.BackColor = System.Drawing.Color.Transparent
        Me.grpInfo.Controls.Add(Me.cboProvince)
        Me.grpInfo.Controls.Add(Me.lblProvince)
        Me.grpInfo.Controls.Add(Me.lblName)
        Me.grpInfo.Controls.Add(Me.txtName)
        Me.grpInfo.Controls.Add(Me.txtCode)
        Me.grpInfo.Controls.Add(Me.lblCode)
        Me.grpInfo.Location = New System.Drawing.Point(8, 222)
        Me.grpInfo.Name = ""
        Me.grpInfo.Size = New System.Drawing.Size(528, 62)
        Me.grpInfo.TabIndex = 2
        Me.grpInfo.TabStop = False
        '
        'cboProvince
        '
        Me.cboProvince.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.AutoComplete
        Me.cboProvince.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.FixedSingle
        Me.cboProvince.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboProvince.ColumnCount = 1
        Me.cboProvince.DataSource = Nothing
        Me.cboProvince.DefaultValue = Nothing
        Me.cboProvince.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboProvince.DropDownBorderColor = System.Drawing.Color.FromArgb(136, 169, 223)
        Me.cboProvince.DropDownHighlightColor = System.Drawing.Color.FromArgb(193, 210, 238)
        Me.cboProvince.DropDownHighlightTextColor = System.Drawing.Color.Black
        Me.cboProvince.DropDownWidth = 141
        Me.cboProvince.FocusBackColor = System.Drawing.SystemColors.Highlight
        Me.cboProvince.IntegralHeight = False
        Me.cboProvince.IsNumeric = False
        Me.cboProvince.ItemHighlightColor = System.Drawing.SystemColors.HighlightText
        Me.cboProvince.LimitToList = False
        Me.cboProvince.ListAutoFill = False
        Me.cboProvince.ListSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.SqlQuery
        Me.cboProvince.Location = New System.Drawing.Point(8, 32)
        Me.cboProvince.Locked = False
        Me.cboProvince.MatchAnyPart = True
        Me.cboProvince.MaxLength = 30
        Me.cboProvince.Name = ""
        Me.cboProvince.NormalForeColor = System.Drawing.Color.Black
        Me.cboProvince.Parameters = Nothing
        Me.cboProvince.SelectedValue = Nothing
        Me.cboProvince.Size = New System.Drawing.Size(132, 22)
        Me.cboProvince.TabIndex = 1
        Me.cboProvince.Tag = ""
        '
        'lblProvince
        '
        Me.lblProvince.Location = New System.Drawing.Point(8, 12)
        Me.lblProvince.Name = ""
        Me.lblProvince.Size = New System.Drawing.Size(132, 16)
        Me.lblProvince.TabIndex = 0
        Me.lblProvince.Text = ""
        Me.lblProvince.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(288, 12)
        Me.lblName.Name = ""
        Me.lblName.Size = New System.Drawing.Size(232, 16)
        Me.lblName.TabIndex = 4
        Me.lblName.Text = ""
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.Color.White
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtName.Location = New System.Drawing.Point(288, 32)
        Me.txtName.Name = ""
        Me.txtName.Size = New System.Drawing.Size(232, 21)
        Me.txtName.TabIndex = 5
        '
        'txtCode
        '
        Me.txtCode.BackColor = System.Drawing.Color.White
        Me.txtCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCode.Location = New System.Drawing.Point(148, 32)
        Me.txtCode.Name = ""
        Me.txtCode.Size = New System.Drawing.Size(136, 21)
        Me.txtCode.TabIndex = 3
        '
        'lblCode
        '
        Me.lblCode.Location = New System.Drawing.Point(148, 12)
        Me.lblCode.Name = ""
        Me.lblCode.Size = New System.Drawing.Size(136, 16)
        Me.lblCode.TabIndex = 2
        Me.lblCode.Text = ""
        Me.lblCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'imlList
        '
        Me.imlList.ImageStream = CType(resources.GetObject(""), System.Windows.Forms.ImageListStreamer)
        Me.imlList.TransparentColor = System.Drawing.Color.Transparent
        Me.imlList.Images.SetKeyName(0, "")
        Me.imlList.Images.SetKeyName(1, "")
        Me.imlList.Images.SetKeyName(2, "")
        Me.imlList.Images.SetKeyName(3, "")
        Me.imlList.Images.SetKeyName(4, "")
        Me.imlList.Images.SetKeyName(5, "")
        Me.imlList.Images.SetKeyName(6, "")
        Me.imlList.Images.SetKeyName(7, "")
        Me.imlList.Images.SetKeyName(8, "")
        Me.imlList.Images.SetKeyName(9, "")
        Me.imlList.Images.SetKeyName(10, "")
        Me.imlList.Images.SetKeyName(11, "")
        Me.imlList.Images.SetKeyName(12, "")
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject(""), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.TransparentColor = System.Drawing.Color.Transparent
        Me.imlImages.Images.SetKeyName(0, "")
        Me.imlImages.Images.SetKeyName(1, "")
        Me.imlImages.Images.SetKeyName(2, "")
        Me.imlImages.Images.SetKeyName(3, "")
        Me.imlImages.Images.SetKeyName(4, "")
        Me.imlImages.Images.SetKeyName(5, "")
        Me.imlImages.Images.SetKeyName(6, "")
        Me.imlImages.Images.SetKeyName(7, "")
        Me.imlImages.Images.SetKeyName(8, "")
        Me.imlImages.Images.SetKeyName(9, "")
        '
        'imlIcons
        '
        Me.imlIcons.ImageStream = CType(resources.GetObject(""), System.Windows.Forms.ImageListStreamer)
        Me.imlIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.imlIcons.Images.SetKeyName(0, "")
        Me.imlIcons.Images.SetKeyName(1, "")
        Me.imlIcons.Images.SetKeyName(2, "")
        Me.imlIcons.Images.SetKeyName(3, "")
        Me.imlIcons.Images.SetKeyName(4, "")
        Me.imlIcons.Images.SetKeyName(5, "")
        Me.imlIcons.Images.SetKeyName(6, "")
        Me.imlIcons.Images.SetKeyName(7, "")
        Me.imlIcons.Images.SetKeyName(8, "")
        Me.imlIcons.Images.SetKeyName(9, "")
        Me.imlIcons.Images.SetKeyName(10, "")
        Me.imlIcons.Images.SetKeyName(11, "")
        '
        'lvwList
        '
        Me.lvwList.CaptionText = ""
        Me.lvwList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colCode, Me.colName, Me.colDescription})
        Me.lvwList.DataSource = Nothing
        Me.lvwList.EnableSort = True
        Me.lvwList.FilterPanel = Nothing
        Me.lvwList.FocusColor = System.Drawing.SystemColors.Window
        Me.lvwList.FullRowSelect = True
        Me.lvwList.GridLines = True
        Me.lvwList.GroupBackColor = System.Drawing.SystemColors.WindowText
        Me.lvwList.HeaderAutoSize = True
        Me.lvwList.HeaderFont = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lvwList.HeaderForeColor = System.Drawing.Color.LightYellow
        Me.lvwList.HeaderLineColor = System.Drawing.SystemColors.ControlText
        Me.lvwList.HideSelection = False
        Me.lvwList.ImageIndexColumn = 11
        Me.lvwList.KeyColumn = 0
        Me.lvwList.KeyField = ""
        Me.lvwList.LeftMargin = 6
        Me.lvwList.ListName = ""
        Me.lvwList.ListSql = ""
        Me.lvwList.LoadOnDemand = False
        Me.lvwList.ItemFont = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lvwList.SelectedFont = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lvwList.LabelEdit = False
        Me.lvwList.LayoutName = ""
        Me.lvwList.Location = New System.Drawing.Point(8, 28)
        Me.lvwList.MultiSelect = False
        Me.lvwList.Name = ""
        Me.lvwList.RedrawCaptionMode = TELDARA.Controls.ListViewControl.enmRedrawCaptionModeMode.None
        Me.lvwList.SearchPanel = Nothing
        Me.lvwList.Size = New System.Drawing.Size(528, 192)
        Me.lvwList.SmallImageList = Me.imlList
        Me.lvwList.SortColumn = 0
        Me.lvwList.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvwList.SubItemIndex = 0
        Me.lvwList.TabIndex = 1
        Me.lvwList.Tag = ""
        Me.lvwList.UseCompatibleStateImageBehavior = False
        Me.lvwList.ValueMember = ""
        Me.lvwList.View = System.Windows.Forms.View.Details
        '
        'colCode
        '
        Me.colCode.Text = ""
        Me.colCode.Width = 130
        '
        'colName
        '
        Me.colName.Text = ""
        Me.colName.Width = 243
        '
        'colDescription
        '
        Me.colDescription.Text = ""
        Me.colDescription.Width = 135
        '
        'tlbMain
        '
        Me.tlbMain.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tlbMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tlbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbButton1, Me.tsbButton2, Me.tsbButton3, Me.tsbButton4, Me.tsbButton5, Me.tsbButton6, Me.tsbButton7, Me.tsbButton8, Me.tsbButton9, Me.tsbButton10, Me.tsbButton11})
        Me.tlbMain.Location = New System.Drawing.Point(0, 300)
        Me.tlbMain.Name = ""
        Me.tlbMain.ShowItemToolTips = False
        Me.tlbMain.Size = New System.Drawing.Size(544, 25)
        Me.tlbMain.TabIndex = 11
        Me.tlbMain.Text = ""
        '
        'tsbButton1
        '
        Me.tsbButton1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbButton1.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.tsbButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbButton1.Name = ""
        Me.tsbButton1.Size = New System.Drawing.Size(53, 22)
        Me.tsbButton1.Text = ""
        Me.tsbButton1.ToolTipText = ""
        '
        'tsbButton2
        '
        Me.tsbButton2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbButton2.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.tsbButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbButton2.Name = ""
        Me.tsbButton2.Size = New System.Drawing.Size(73, 22)
        Me.tsbButton2.Text = ""
        Me.tsbButton2.Visible = False
        '
        'tsbButton3
        '
        Me.tsbButton3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbButton3.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.tsbButton3.ImageTransparentColor = System.Drawing.Color.Black
        Me.tsbButton3.Name = ""
        Me.tsbButton3.Size = New System.Drawing.Size(71, 22)
        Me.tsbButton3.Text = ""
        Me.tsbButton3.Visible = False
        '
        'tsbButton4
        '
        Me.tsbButton4.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbButton4.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.tsbButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbButton4.Name = ""
        Me.tsbButton4.Size = New System.Drawing.Size(90, 22)
        Me.tsbButton4.Text = ""
        '
        'tsbButton5
        '
        Me.tsbButton5.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbButton5.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.tsbButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbButton5.Name = ""
        Me.tsbButton5.Size = New System.Drawing.Size(66, 22)
        Me.tsbButton5.Text = ""
        '
        'tsbButton6
        '
        Me.tsbButton6.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbButton6.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.tsbButton6.ImageTransparentColor = System.Drawing.Color.Black
        Me.tsbButton6.Name = ""
        Me.tsbButton6.Size = New System.Drawing.Size(73, 22)
        Me.tsbButton6.Text = ""
        '
        'tsbButton7
        '
        Me.tsbButton7.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbButton7.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.tsbButton7.ImageTransparentColor = System.Drawing.Color.Black
        Me.tsbButton7.Name = ""
        Me.tsbButton7.Size = New System.Drawing.Size(57, 22)
        Me.tsbButton7.Text = ""
        '
        'tsbButton8
        '
        Me.tsbButton8.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.tsbButton8.ImageTransparentColor = System.Drawing.Color.Black
        Me.tsbButton8.Name = ""
        Me.tsbButton8.Size = New System.Drawing.Size(86, 20)
        Me.tsbButton8.Text = ""
        Me.tsbButton8.Visible = False
        '
        'tsbButton9
        '
        Me.tsbButton9.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.tsbButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbButton9.Name = ""
        Me.tsbButton9.Size = New System.Drawing.Size(91, 20)
        Me.tsbButton9.Text = ""
        '
        'tsbButton10
        '
        Me.tsbButton10.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbButton10.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.tsbButton10.ImageTransparentColor = System.Drawing.Color.Black
        Me.tsbButton10.Name = ""
        Me.tsbButton10.Size = New System.Drawing.Size(87, 20)
        Me.tsbButton10.Text = ""
        Me.tsbButton10.Visible = False
        '
        'tsbButton11
        '
        Me.tsbButton11.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.tsbButton11.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbButton11.Name = ""
        Me.tsbButton11.Size = New System.Drawing.Size(88, 20)
        Me.tsbButton11.Text = ""
        Me.tsbButton11.Visible = False
        '
        'frmQHUYEN
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(544, 325)
        Me.Controls.Add(Me.tlbMain)
        Me.Controls.Add(Me.lvwList)
        Me.Controls.Add(Me.grpInfo)
        Me.Controls.Add(Me.lblTitle)
        Me.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = ""
        Me.Text = ""
        Me.grpInfo.ResumeLayout(False)
        Me.grpInfo.PerformLayout()
        Me.tlbMain.ResumeLayout(False)
        Me.tlbMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
