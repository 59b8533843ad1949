Partial Public Class QuanHeMoRong2Form
    Inherits TELDARA.CoreLib.FormBase16

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QuanHeMoRong2Form))
        Me.ucTreeView = New TELDARA.Controls.TreeViewControl()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.panel1 = New System.Windows.Forms.Label()
        Me.panel2 = New System.Windows.Forms.Label()
        Me.cbLanhDao = New TELDARA.Controls.BitsComboBox()
        Me.ucGridControl1 = New TELDARA.Controls.GridControl()
        Me.ucGridControl2 = New TELDARA.Controls.GridControl()
        Me.errorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.tsTop = New System.Windows.Forms.ToolStrip()
        Me.tsbTruyXuat = New System.Windows.Forms.ToolStripButton()
        Me.tsbButton2 = New System.Windows.Forms.ToolStripButton()
        Me.tsbButton3 = New System.Windows.Forms.ToolStripButton()
        Me.tsbButton4 = New System.Windows.Forms.ToolStripButton()
        Me.tsbButton5 = New System.Windows.Forms.ToolStripButton()
        Me.tsbButton6 = New System.Windows.Forms.ToolStripButton()
        Me.tsbButton7 = New System.Windows.Forms.ToolStripButton()
        Me.tsbButton8 = New System.Windows.Forms.ToolStripButton()
        Me.tsbButton9 = New System.Windows.Forms.ToolStripButton()
        Me.tsbButton10 = New System.Windows.Forms.ToolStripButton()
        Me.tslLabel = New System.Windows.Forms.ToolStripLabel()
        CType(Me.ucGridControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ucGridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.errorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'ucTreeView
        '
        Me.ucTreeView.Location = New System.Drawing.Point(4, 81)
        Me.ucTreeView.Name = "ucTreeView"
        Me.ucTreeView.Size = New System.Drawing.Size(216, 571)
        Me.ucTreeView.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(240, 381)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(174, 15)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Quyết định số"
        '
        'panel1
        '
        Me.panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.panel1.Location = New System.Drawing.Point(0, 0)
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(788, 36)
        Me.panel1.TabIndex = 0
        Me.panel1.Text = "panel1"
        Me.panel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panel2
        '
        Me.panel2.Location = New System.Drawing.Point(440, 381)
        Me.panel2.Name = "panel2"
        Me.panel2.Size = New System.Drawing.Size(260, 25)
        Me.panel2.TabIndex = 5
        '
        'cbLanhDao
        '
        Me.cbLanhDao.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cbLanhDao.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbLanhDao.AutoFill = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Disabled
        Me.cbLanhDao.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.None
        Me.cbLanhDao.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cbLanhDao.DropDownHeight = 106
        Me.cbLanhDao.DataMember = Nothing
        Me.cbLanhDao.DataSource = Nothing
        Me.cbLanhDao.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbLanhDao.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cbLanhDao.IntegralHeight = False
        Me.cbLanhDao.DataType = TELDARA.Controls.BitsComboBox.enmDataSourceType.ListItem
        Me.cbLanhDao.Location = New System.Drawing.Point(4, 40)
        Me.cbLanhDao.DropDownWidth = 30
        Me.cbLanhDao.Name = "cbLanhDao"
        Me.cbLanhDao.RowBackColorAlt = System.Drawing.SystemColors.ControlLight
        Me.cbLanhDao.SelectedValue = Nothing
        Me.cbLanhDao.SubText = Nothing
        Me.cbLanhDao.Size = New System.Drawing.Size(218, 26)
        Me.cbLanhDao.TabIndex = 228
        '
        'ucGridControl2
        '
        Me.ucGridControl2.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.ucGridControl2.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.ucGridControl2.ButtonFindVisible = True
        Me.ucGridControl2.ColumnInfo = resources.GetString("ucGridControl2.ColumnInfo")
        Me.ucGridControl2.Location = New System.Drawing.Point(233, 410)
        Me.ucGridControl2.Name = "ucGridControl2"
        Me.ucGridControl2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.ucGridControl2.SelectionModel = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.ucGridControl2.Size = New System.Drawing.Size(544, 242)
        Me.ucGridControl2.StyleInfo = resources.GetString("ucGridControl2.StyleInfo")
        Me.ucGridControl2.TabIndex = 229
        '
        'ucGridControl1
        '
        Me.ucGridControl1.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.ucGridControl1.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.ucGridControl1.ButtonFindVisible = True
        Me.ucGridControl1.ColumnInfo = resources.GetString("ucGridControl1.ColumnInfo")
        Me.ucGridControl1.Location = New System.Drawing.Point(233, 40)
        Me.ucGridControl1.Name = "ucGridControl1"
        Me.ucGridControl1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.ucGridControl1.SelectionModel = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.ucGridControl1.Size = New System.Drawing.Size(544, 321)
        Me.ucGridControl1.StyleInfo = resources.GetString("ucGridControl1.StyleInfo")
        Me.ucGridControl1.TabIndex = 230
        '
        'errorProvider1
        '
        Me.errorProvider1.ContainerControl = Me
        '
        'tsTop
        '
        Me.tsTop.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tsTop.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsTop.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbTruyXuat, Me.tsbButton2, Me.tsbButton3, Me.tsbButton4, Me.tsbButton5, Me.tsbButton6, Me.tsbButton7, Me.tsbButton8, Me.tsbButton9, Me.tsbButton10, Me.tslLabel})
        Me.tsTop.Location = New System.Drawing.Point(0, 636)
        Me.tsTop.Name = "tsTop"
        Me.tsTop.Size = New System.Drawing.Size(788, 25)
        Me.tsTop.TabIndex = 231
        Me.tsTop.Text = "tsTop"
        '
        'tsbTruyXuat
        '
        Me.tsbTruyXuat.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbTruyXuat.Image = CType(resources.GetObject("tsbTruyXuat.Image"), System.Drawing.Image)
        Me.tsbTruyXuat.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbTruyXuat.Name = "tsbTruyXuat"
        Me.tsbTruyXuat.Size = New System.Drawing.Size(53, 22)
        Me.tsbTruyXuat.Text = "Truy xuất"
        Me.tsbTruyXuat.ToolTipText = "Truy xuất dữ liệu"
        '
        'tsbButton2
        '
        Me.tsbButton2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbButton2.Name = "tsbButton2"
        Me.tsbButton2.Size = New System.Drawing.Size(73, 22)
        Me.tsbButton2.Text = "ToolStripButton2"
        Me.tsbButton2.Visible = False
        '
        'tsbButton3
        '
        Me.tsbButton3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbButton3.Name = "tsbButton3"
        Me.tsbButton3.Size = New System.Drawing.Size(71, 22)
        Me.tsbButton3.Text = "ToolStripButton3"
        Me.tsbButton3.Visible = False
        '
        'tsbButton4
        '
        Me.tsbButton4.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbButton4.Name = "tsbButton4"
        Me.tsbButton4.Size = New System.Drawing.Size(90, 22)
        Me.tsbButton4.Text = "ToolStripButton4"
        '
        'tsbButton5
        '
        Me.tsbButton5.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbButton5.Name = "tsbButton5"
        Me.tsbButton5.Size = New System.Drawing.Size(66, 22)
        Me.tsbButton5.Text = "ToolStripButton5"
        '
        'tsbButton6
        '
        Me.tsbButton6.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbButton6.Name = "tsbButton6"
        Me.tsbButton6.Size = New System.Drawing.Size(73, 22)
        Me.tsbButton6.Text = "ToolStripButton6"
        Me.tsbButton6.Visible = False
        '
        'tsbButton7
        '
        Me.tsbButton7.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbButton7.Name = "tsbButton7"
        Me.tsbButton7.Size = New System.Drawing.Size(57, 22)
        Me.tsbButton7.Text = "ToolStripButton7"
        '
        'tsbButton8
        '
        Me.tsbButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbButton8.Name = "tsbButton8"
        Me.tsbButton8.Size = New System.Drawing.Size(23, 22)
        Me.tsbButton8.Text = "ToolStripButton8"
        '
        'tsbButton9
        '
        Me.tsbButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbButton9.Name = "tsbButton9"
        Me.tsbButton9.Size = New System.Drawing.Size(23, 22)
        Me.tsbButton9.Text = "ToolStripButton9"
        '
        'tsbButton10
        '
        Me.tsbButton10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbButton10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbButton10.Name = "tsbButton10"
        Me.tsbButton10.Size = New System.Drawing.Size(23, 22)
        Me.tsbButton10.Text = "ToolStripButton10"
        '
        'tslLabel
        '
        Me.tslLabel.Name = "tslLabel"
        Me.tslLabel.Size = New System.Drawing.Size(13, 22)
        Me.tslLabel.Text = "ToolStripLabel1"
        '
        'QuanHeMoRong2Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.ClientSize = New System.Drawing.Size(788, 661)
        Me.Controls.Add(Me.tsTop)
        Me.Controls.Add(Me.ucGridControl1)
        Me.Controls.Add(Me.ucGridControl2)
        Me.Controls.Add(Me.cbLanhDao)
        Me.Controls.Add(Me.panel2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.panel1)
        Me.Controls.Add(Me.ucTreeView)
        Me.Name = "QuanHeMoRong2Form"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "QuanHeMoRong2Form"
        CType(Me.ucGridControl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ucGridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.errorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsTop.ResumeLayout(False)
        Me.tsTop.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents errorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents tsTop As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbTruyXuat As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbButton9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbButton10 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tslLabel As System.Windows.Forms.ToolStripLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ucGridControl1 As TELDARA.Controls.GridControl
    Friend WithEvents ucGridControl2 As TELDARA.Controls.GridControl
    Friend WithEvents cbLanhDao As TELDARA.Controls.BitsComboBox
    Friend WithEvents panel1 As System.Windows.Forms.Label
    Friend WithEvents panel2 As System.Windows.Forms.Label
    Friend WithEvents ucTreeView As TELDARA.Controls.TreeViewControl
End Class
