Partial Class frmQuy_Luong
    Inherits TELDARA.CoreLib.FormBase16

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQuy_Luong))
        Me._Grid = New TELDARA.Controls.GridControl()
        Me.lbl_Form = New System.Windows.Forms.Label()
        Me.TreeView1 = New TELDARA.Controls.TreeViewControl()
        Me.DataFromComboBox1 = New TELDARA.Controls.BitsComboBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.txtRemark = New System.Windows.Forms.CheckBox()
        Me.lbl_ME = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsb_Save = New System.Windows.Forms.ToolStripButton()
        Me.tsb_Del = New System.Windows.Forms.ToolStripButton()
        Me.tsb_Reports = New System.Windows.Forms.ToolStripButton()
        Me.tsb_Add = New System.Windows.Forms.ToolStripButton()
        Me.tsb_Refresh = New System.Windows.Forms.ToolStripButton()
        Me.tsb_AssetPosition = New System.Windows.Forms.ToolStripButton()
        Me.tsb_Exit = New System.Windows.Forms.ToolStripButton()
        Me.tsb_New = New System.Windows.Forms.ToolStripButton()
        Me.tsb_Edit = New System.Windows.Forms.ToolStripButton()
        Me.tsb_QuickDel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        CType(Me._Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        '_Grid
        '
        Me._Grid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me._Grid.ColumnInfo = resources.GetString("_Grid.ColumnInfo")
        Me._Grid.CommitOnLoaded = False
        Me._Grid.HideRefresher = True
        Me._Grid.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me._Grid.Location = New System.Drawing.Point(226, 53)
        Me._Grid.Name = "_Grid"
        Me._Grid.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me._Grid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me._Grid.Size = New System.Drawing.Size(562, 580)
        Me._Grid.StyleInfo = resources.GetString("_Grid.StyleInfo")
        Me._Grid.TabIndex = 223
        '
        'lbl_Form
        '
        Me.lbl_Form.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_Form.Location = New System.Drawing.Point(0, 0)
        Me.lbl_Form.Name = "lbl_Form"
        Me.lbl_Form.Size = New System.Drawing.Size(799, 49)
        Me.lbl_Form.TabIndex = 232
        Me.lbl_Form.Text = "Tín theo quĩ lương"
        Me.lbl_Form.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TreeView1
        '
        Me.TreeView1.Location = New System.Drawing.Point(4, 89)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.SelectedNode = Nothing
        Me.TreeView1.Size = New System.Drawing.Size(216, 544)
        Me.TreeView1.TabIndex = 222
        '
        'DataFromComboBox1
        '
        Me.DataFromComboBox1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.DataFromComboBox1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.DataFromComboBox1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.DataFromComboBox1.ColumnName = Nothing
        Me.DataFromComboBox1.DataSource = Nothing
        Me.DataFromComboBox1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.DataFromComboBox1.Location = New System.Drawing.Point(4, 53)
        Me.DataFromComboBox1.Dropline = 30
        Me.DataFromComboBox1.Name = "DataFromComboBox1"
        Me.DataFromComboBox1.NullItemName = Nothing
        Me.DataFromComboBox1.NullItemValue = Nothing
        Me.DataFromComboBox1.Size = New System.Drawing.Size(218, 26)
        Me.DataFromComboBox1.TabIndex = 236
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'txtRemark
        '
        Me.txtRemark.AutoSize = True
        Me.txtRemark.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtRemark.Location = New System.Drawing.Point(235, 640)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(86, 21)
        Me.txtRemark.TabIndex = 258
        Me.txtRemark.Text = "Reset trong nam"
        Me.txtRemark.UseVisualStyleBackColor = True
        '
        'lbl_ME
        '
        Me.lbl_ME.Location = New System.Drawing.Point(496, 417)
        Me.lbl_ME.Name = "lbl_ME"
        Me.lbl_ME.Size = New System.Drawing.Size(256, 25)
        Me.lbl_ME.TabIndex = 234
        Me.lbl_ME.Visible = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsb_Save, Me.tsb_Del, Me.tsb_Reports, Me.tsb_Add, Me.tsb_Refresh, Me.tsb_AssetPosition, Me.tsb_Exit, Me.tsb_New, Me.tsb_Edit, Me.tsb_QuickDel, Me.ToolStripLabel1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 645)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.ShowItemToolTips = False
        Me.ToolStrip1.Size = New System.Drawing.Size(799, 25)
        Me.ToolStrip1.TabIndex = 259
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsb_Save
        '
        Me.tsb_Save.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsb_Save.Image = CType(resources.GetObject("tsb_Save.Image"), System.Drawing.Image)
        Me.tsb_Save.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsb_Save.Name = "tsb_Save"
        Me.tsb_Save.Size = New System.Drawing.Size(53, 22)
        Me.tsb_Save.Text = "Lưu dữ liệu"
        Me.tsb_Save.ToolTipText = "Lưu dữ liệu"
        '
        'tsb_Del
        '
        Me.tsb_Del.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsb_Del.Image = My.Resources.Delete
        Me.tsb_Del.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsb_Del.Name = "tsb_Del"
        Me.tsb_Del.Size = New System.Drawing.Size(73, 22)
        Me.tsb_Del.Text = "Xóa dữ liệu"
        Me.tsb_Del.Visible = False
        '
        'tsb_Reports
        '
        Me.tsb_Reports.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsb_Reports.Image = My.Resources.Report
        Me.tsb_Reports.ImageTransparentColor = System.Drawing.Color.Black
        Me.tsb_Reports.Name = "tsb_Reports"
        Me.tsb_Reports.Size = New System.Drawing.Size(71, 22)
        Me.tsb_Reports.Text = "Báo cáo"
        Me.tsb_Reports.Visible = False
        '
        'tsb_Add
        '
        Me.tsb_Add.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsb_Add.Image = My.Resources.Add
        Me.tsb_Add.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsb_Add.Name = "tsb_Add"
        Me.tsb_Add.Size = New System.Drawing.Size(90, 22)
        Me.tsb_Add.Text = "Thêm quá trình"
        '
        'tsb_Refresh
        '
        Me.tsb_Refresh.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsb_Refresh.Image = My.Resources.Refresh
        Me.tsb_Refresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsb_Refresh.Name = "tsb_Refresh"
        Me.tsb_Refresh.Size = New System.Drawing.Size(66, 22)
        Me.tsb_Refresh.Text = "Làm mới"
        '
        'tsb_AssetPosition
        '
        Me.tsb_AssetPosition.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsb_AssetPosition.Image = My.Resources.Calculator
        Me.tsb_AssetPosition.ImageTransparentColor = System.Drawing.Color.Black
        Me.tsb_AssetPosition.Name = "tsb_AssetPosition"
        Me.tsb_AssetPosition.Size = New System.Drawing.Size(73, 22)
        Me.tsb_AssetPosition.Text = "Lập quĩ"
        Me.tsb_AssetPosition.Visible = False
        '
        'tsb_Exit
        '
        Me.tsb_Exit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsb_Exit.Image = My.Resources.Close
        Me.tsb_Exit.ImageTransparentColor = System.Drawing.Color.Black
        Me.tsb_Exit.Name = "tsb_Exit"
        Me.tsb_Exit.Size = New System.Drawing.Size(57, 22)
        Me.tsb_Exit.Text = "Đóng lại"
        '
        'tsb_New
        '
        Me.tsb_New.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsb_New.Image = My.Resources.NewItem
        Me.tsb_New.ImageTransparentColor = System.Drawing.Color.Black
        Me.tsb_New.Name = "tsb_New"
        Me.tsb_New.Size = New System.Drawing.Size(23, 22)
        Me.tsb_New.Text = "Them moi"
        '
        'tsb_Edit
        '
        Me.tsb_Edit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsb_Edit.Image = My.Resources.Edit
        Me.tsb_Edit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsb_Edit.Name = "tsb_Edit"
        Me.tsb_Edit.Size = New System.Drawing.Size(23, 22)
        Me.tsb_Edit.Text = "Sửa"
        '
        'tsb_QuickDel
        '
        Me.tsb_QuickDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsb_QuickDel.Image = My.Resources.QuickDelete
        Me.tsb_QuickDel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsb_QuickDel.Name = "tsb_QuickDel"
        Me.tsb_QuickDel.Size = New System.Drawing.Size(23, 22)
        Me.tsb_QuickDel.Text = "Xoá nhanh"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(13, 22)
        Me.ToolStripLabel1.Text = "<< Thao tá"
        '
        'frmQuy_Luong
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.ClientSize = New System.Drawing.Size(799, 670)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.txtRemark)
        Me.Controls.Add(Me.DataFromComboBox1)
        Me.Controls.Add(Me.lbl_ME)
        Me.Controls.Add(Me._Grid)
        Me.Controls.Add(Me.lbl_Form)
        Me.Controls.Add(Me.TreeView1)
        Me.Name = "frmQuy_Luong"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmQuy_Luong"
        CType(Me._Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents _Grid As TELDARA.Controls.GridControl
    Friend WithEvents lbl_Form As System.Windows.Forms.Label
    Friend WithEvents TreeView1 As TELDARA.Controls.TreeViewControl
    Friend WithEvents DataFromComboBox1 As TELDARA.Controls.BitsComboBox
    Friend WithEvents txtRemark As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_ME As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsb_Save As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsb_Del As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsb_Reports As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsb_Add As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsb_Refresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsb_AssetPosition As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsb_Exit As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsb_New As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsb_Edit As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsb_QuickDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
End Class
