Partial Public Class QuaTrinhCongTacForm
    Inherits TELDARA.CoreLib.FormBase16

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QuaTrinhCongTacForm))
        Me.Label_Top = New System.Windows.Forms.Label()
        Me.SGrid_Grid = New TELDARA.Controls.GridControl()
        Me.TreeView_Grid = New TELDARA.Controls.TreeViewControl()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Grid_Grid_TreeView = New TELDARA.Controls.GridControl()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox_HinhThucQuyetDinh_Id = New TELDARA.Controls.BitsComboBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolStrip_Main = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton_New = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_Save = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_Delete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_Undo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_Close = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_Search = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_Print = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_RefreshGrid = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_Maximize = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_ShowPreview = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel_Form = New System.Windows.Forms.ToolStripLabel()
        CType(Me.SGrid_Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid_Grid_TreeView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip_Main.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = System.Drawing.SystemFonts.DefaultFont
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Location = New System.Drawing.Point(216, 387)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(185, 15)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Chi tiết"
        '
        'SGrid_Grid
        '
        Me.SGrid_Grid.AllowEditing = False
        Me.SGrid_Grid.AllowSortingMode = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.SGrid_Grid.AutoClipboard = True
        Me.SGrid_Grid.CellButtonImage = Nothing
        Me.SGrid_Grid.ColumnInfo = resources.GetString("SGrid_Grid.ColumnInfo")
        Me.SGrid_Grid.ContextMenuVisible = False
        Me.SGrid_Grid.CultureType = TELDARA.Controls.GridControl.enmCultureType.en
        Me.SGrid_Grid.DecimalFormat = ""
        Me.SGrid_Grid.DefaultFilter = ""
        Me.SGrid_Grid.DeleteConfirm = True
        Me.SGrid_Grid.DigitDecimal = 2
        Me.SGrid_Grid.DisplayDateFormat = ""
        Me.SGrid_Grid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SGrid_Grid.EditModeReplace = True
        Me.SGrid_Grid.ExtendLastCol = True
        Me.SGrid_Grid.FooterText = ""
        Me.SGrid_Grid.IsAddNewRow = False
        Me.SGrid_Grid.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.SGrid_Grid.Location = New System.Drawing.Point(216, 402)
        Me.SGrid_Grid.Name = "SGrid_Grid"
        Me.SGrid_Grid.OrderByField = ""
        Me.SGrid_Grid.RowHeaderVisible = True
        Me.SGrid_Grid.Rows.Count = 2
        Me.SGrid_Grid.Rows.DefaultSize = 24
        Me.SGrid_Grid.SaveColumnLayout = True
        Me.SGrid_Grid.ScrollBarFooter = System.Windows.Forms.ScrollBars.None
        Me.SGrid_Grid.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.SGrid_Grid.ScrollBarsSummary = System.Windows.Forms.ScrollBars.None
        Me.SGrid_Grid.Size = New System.Drawing.Size(579, 220)
        Me.SGrid_Grid.TabIndex = 9
        '
        'TreeView_Grid
        '
        Me.TreeView_Grid.BackColor = System.Drawing.SystemColors.Window
        Me.TreeView_Grid.CheckField = ""
        Me.TreeView_Grid.ChildField = ""
        Me.TreeView_Grid.DisplayField = ""
        Me.TreeView_Grid.Dock = System.Windows.Forms.DockStyle.Left
        Me.TreeView_Grid.ForeColor = System.Drawing.Color.Black
        Me.TreeView_Grid.IdField = ""
        Me.TreeView_Grid.ImageIndex = 4
        Me.TreeView_Grid.Indent = 7
        Me.TreeView_Grid.KeyField = ""
        Me.TreeView_Grid.LoadOnDemand = False
        Me.TreeView_Grid.Location = New System.Drawing.Point(0, 58)
        Me.TreeView_Grid.Name = "TreeView_Grid"
        Me.TreeView_Grid.ParentField = ""
        Me.TreeView_Grid.SelectedImageKey = Nothing
        Me.TreeView_Grid.SelectedNodeKey = Nothing
        Me.TreeView_Grid.SelectedValue = Nothing
        Me.TreeView_Grid.Size = New System.Drawing.Size(216, 564)
        Me.TreeView_Grid.SortField = ""
        Me.TreeView_Grid.TabIndex = 1
        '
        'Label_Top
        '
        Me.Label_Top.Font = System.Drawing.SystemFonts.DefaultFont
        Me.Label_Top.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label_Top.Location = New System.Drawing.Point(0, 0)
        Me.Label_Top.Name = "Label_Top"
        Me.Label_Top.Size = New System.Drawing.Size(795, 58)
        Me.Label_Top.TabIndex = 212
        Me.Label_Top.Text = "Quá trình công tác"
        Me.Label_Top.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Grid_Grid_TreeView
        '
        Me.Grid_Grid_TreeView.AllowEditing = False
        Me.Grid_Grid_TreeView.AllowSortingMode = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.Grid_Grid_TreeView.AutoClipboard = True
        Me.Grid_Grid_TreeView.CellButtonImage = Nothing
        Me.Grid_Grid_TreeView.ColumnInfo = resources.GetString("Grid_Grid_TreeView.ColumnInfo")
        Me.Grid_Grid_TreeView.ContextMenuVisible = False
        Me.Grid_Grid_TreeView.CultureType = TELDARA.Controls.GridControl.enmCultureType.en
        Me.Grid_Grid_TreeView.DecimalFormat = ""
        Me.Grid_Grid_TreeView.DefaultFilter = ""
        Me.Grid_Grid_TreeView.DeleteConfirm = True
        Me.Grid_Grid_TreeView.DigitDecimal = 2
        Me.Grid_Grid_TreeView.DisplayDateFormat = ""
        Me.Grid_Grid_TreeView.Dock = System.Windows.Forms.DockStyle.Top
        Me.Grid_Grid_TreeView.EditModeReplace = True
        Me.Grid_Grid_TreeView.ExtendLastCol = True
        Me.Grid_Grid_TreeView.FooterText = ""
        Me.Grid_Grid_TreeView.IsAddNewRow = False
        Me.Grid_Grid_TreeView.Location = New System.Drawing.Point(216, 58)
        Me.Grid_Grid_TreeView.Name = "Grid_Grid_TreeView"
        Me.Grid_Grid_TreeView.OrderByField = ""
        Me.Grid_Grid_TreeView.RowHeaderVisible = True
        Me.Grid_Grid_TreeView.Rows.Count = 2
        Me.Grid_Grid_TreeView.Rows.DefaultSize = 24
        Me.Grid_Grid_TreeView.SaveColumnLayout = True
        Me.Grid_Grid_TreeView.ScrollBarFooter = System.Windows.Forms.ScrollBars.None
        Me.Grid_Grid_TreeView.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.Grid_Grid_TreeView.ScrollBarsSummary = System.Windows.Forms.ScrollBars.None
        Me.Grid_Grid_TreeView.ShowCellLabels = True
        Me.Grid_Grid_TreeView.Size = New System.Drawing.Size(579, 329)
        Me.Grid_Grid_TreeView.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Font = System.Drawing.SystemFonts.DefaultFont
        Me.Label1.Location = New System.Drawing.Point(436, 406)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(232, 26)
        Me.Label1.TabIndex = 214
        '
        'ComboBox_HinhThucQuyetDinh_Id
        '
        Me.ComboBox_HinhThucQuyetDinh_Id.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ComboBox_HinhThucQuyetDinh_Id.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ComboBox_HinhThucQuyetDinh_Id.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Start
        Me.ComboBox_HinhThucQuyetDinh_Id.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.None
        Me.ComboBox_HinhThucQuyetDinh_Id.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.ComboBox_HinhThucQuyetDinh_Id.ColumnCount = 1
        Me.ComboBox_HinhThucQuyetDinh_Id.ColumnWidths = Nothing
        Me.ComboBox_HinhThucQuyetDinh_Id.DataSource = Nothing
        Me.ComboBox_HinhThucQuyetDinh_Id.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBox_HinhThucQuyetDinh_Id.DropDownBorderColor = System.Drawing.Color.FromArgb(CType(CType(136, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.ComboBox_HinhThucQuyetDinh_Id.FocusBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ComboBox_HinhThucQuyetDinh_Id.FocusForeColor = System.Drawing.Color.Black
        Me.ComboBox_HinhThucQuyetDinh_Id.HighlightBackColor = System.Drawing.SystemColors.Highlight
        Me.ComboBox_HinhThucQuyetDinh_Id.IsAutoCompleteFromStart = False
        Me.ComboBox_HinhThucQuyetDinh_Id.IsReadOnly = False
        Me.ComboBox_HinhThucQuyetDinh_Id.ListForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboBox_HinhThucQuyetDinh_Id.ListMultiColumn = False
        Me.ComboBox_HinhThucQuyetDinh_Id.ListShowHeader = False
        Me.ComboBox_HinhThucQuyetDinh_Id.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataSet
        Me.ComboBox_HinhThucQuyetDinh_Id.Location = New System.Drawing.Point(6, 0)
        Me.ComboBox_HinhThucQuyetDinh_Id.MatchEntry = False
        Me.ComboBox_HinhThucQuyetDinh_Id.MatchRequired = True
        Me.ComboBox_HinhThucQuyetDinh_Id.MaxDropDownItems = 30
        Me.ComboBox_HinhThucQuyetDinh_Id.Name = "ComboBox_HinhThucQuyetDinh_Id"
        Me.ComboBox_HinhThucQuyetDinh_Id.SelectedForeColor = System.Drawing.Color.Black
        Me.ComboBox_HinhThucQuyetDinh_Id.SelectedValueField = Nothing
        Me.ComboBox_HinhThucQuyetDinh_Id.SelectValue = Nothing
        Me.ComboBox_HinhThucQuyetDinh_Id.Size = New System.Drawing.Size(218, 26)
        Me.ComboBox_HinhThucQuyetDinh_Id.TabIndex = 217
        Me.ComboBox_HinhThucQuyetDinh_Id.Visible = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'ToolStrip_Main
        '
        Me.ToolStrip_Main.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip_Main.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_Main.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton_New, Me.ToolStripButton_Save, Me.ToolStripButton_Delete, Me.ToolStripButton_Undo, Me.ToolStripButton_Close, Me.ToolStripButton_Search, Me.ToolStripButton_Print, Me.ToolStripButton_RefreshGrid, Me.ToolStripButton_Maximize, Me.ToolStripButton_ShowPreview, Me.ToolStripLabel_Form})
        Me.ToolStrip_Main.Location = New System.Drawing.Point(0, 622)
        Me.ToolStrip_Main.Name = "ToolStrip_Main"
        Me.ToolStrip_Main.ShowItemToolTips = False
        Me.ToolStrip_Main.Size = New System.Drawing.Size(795, 25)
        Me.ToolStrip_Main.TabIndex = 232
        Me.ToolStrip_Main.Text = "ToolStrip_Main"
        '
        'ToolStripButton_New
        '
        Me.ToolStripButton_New.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton_New.Image = CType(resources.GetObject("ToolStripButton_New.Image"), System.Drawing.Image)
        Me.ToolStripButton_New.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_New.Name = "ToolStripButton_New"
        Me.ToolStripButton_New.Size = New System.Drawing.Size(53, 22)
        Me.ToolStripButton_New.Text = "&Thêm"
        Me.ToolStripButton_New.ToolTipText = "Thêm mới"
        '
        'ToolStripButton_Save
        '
        Me.ToolStripButton_Save.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton_Save.Image = My.Resources.Save
        Me.ToolStripButton_Save.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Save.Name = "ToolStripButton_Save"
        Me.ToolStripButton_Save.Size = New System.Drawing.Size(73, 22)
        Me.ToolStripButton_Save.Text = "&Lưu (F3)"
        Me.ToolStripButton_Save.Visible = False
        '
        'ToolStripButton_Delete
        '
        Me.ToolStripButton_Delete.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton_Delete.Image = My.Resources.Delete
        Me.ToolStripButton_Delete.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolStripButton_Delete.Name = "ToolStripButton_Delete"
        Me.ToolStripButton_Delete.Size = New System.Drawing.Size(71, 22)
        Me.ToolStripButton_Delete.Text = "&Xóa (F4)"
        Me.ToolStripButton_Delete.Visible = False
        '
        'ToolStripButton_Undo
        '
        Me.ToolStripButton_Undo.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton_Undo.Image = My.Resources.Undo
        Me.ToolStripButton_Undo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Undo.Name = "ToolStripButton_Undo"
        Me.ToolStripButton_Undo.Size = New System.Drawing.Size(90, 22)
        Me.ToolStripButton_Undo.Text = "&Bỏ qua"
        '
        'ToolStripButton_Close
        '
        Me.ToolStripButton_Close.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton_Close.Image = My.Resources.Close
        Me.ToolStripButton_Close.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Close.Name = "ToolStripButton_Close"
        Me.ToolStripButton_Close.Size = New System.Drawing.Size(66, 22)
        Me.ToolStripButton_Close.Text = "Đó&ng (F12)"
        '
        'ToolStripButton_Search
        '
        Me.ToolStripButton_Search.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton_Search.Image = My.Resources.Search
        Me.ToolStripButton_Search.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolStripButton_Search.Name = "ToolStripButton_Search"
        Me.ToolStripButton_Search.Size = New System.Drawing.Size(73, 22)
        Me.ToolStripButton_Search.Text = "Tìm (F6)"
        Me.ToolStripButton_Search.Visible = False
        '
        'ToolStripButton_Print
        '
        Me.ToolStripButton_Print.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton_Print.Image = My.Resources.Print
        Me.ToolStripButton_Print.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolStripButton_Print.Name = "ToolStripButton_Print"
        Me.ToolStripButton_Print.Size = New System.Drawing.Size(57, 22)
        Me.ToolStripButton_Print.Text = "In F5"
        '
        'ToolStripButton_RefreshGrid
        '
        Me.ToolStripButton_RefreshGrid.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_RefreshGrid.Image = My.Resources.RefreshGrid
        Me.ToolStripButton_RefreshGrid.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolStripButton_RefreshGrid.Name = "ToolStripButton_RefreshGrid"
        Me.ToolStripButton_RefreshGrid.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton_RefreshGrid.Text = "Làm lưới"
        '
        'ToolStripButton_Maximize
        '
        Me.ToolStripButton_Maximize.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_Maximize.Image = My.Resources.Maximize
        Me.ToolStripButton_Maximize.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Maximize.Name = "ToolStripButton_Maximize"
        Me.ToolStripButton_Maximize.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton_Maximize.Text = "&Phóng"
        '
        'ToolStripButton_ShowPreview
        '
        Me.ToolStripButton_ShowPreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_ShowPreview.Image = My.Resources.ShowPreview
        Me.ToolStripButton_ShowPreview.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_ShowPreview.Name = "ToolStripButton_ShowPreview"
        Me.ToolStripButton_ShowPreview.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton_ShowPreview.Text = "PreVỉew"
        '
        'ToolStripLabel_Form
        '
        Me.ToolStripLabel_Form.Name = "ToolStripLabel_Form"
        Me.ToolStripLabel_Form.Size = New System.Drawing.Size(13, 22)
        Me.ToolStripLabel_Form.Text = "Chức năng mở rộng"
        '
        'QuaTrinhCongTacForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.ClientSize = New System.Drawing.Size(795, 647)
        Me.txtHoTen = New System.Windows.Forms.TextBox()
        Me.txtHoTen.Location = New System.Drawing.Point(560, 30)
        Me.txtHoTen.Name = "txtHoTen"
        Me.txtHoTen.ReadOnly = True
        Me.txtHoTen.Size = New System.Drawing.Size(210, 20)
        Me.cboBoPhan = New TELDARA.Controls.BitsComboBox()
        Me.cboBoPhan.Enabled = False
        Me.cboBoPhan.Location = New System.Drawing.Point(6, 30)
        Me.cboBoPhan.Name = "cboBoPhan"
        Me.cboBoPhan.Size = New System.Drawing.Size(204, 22)
        Me.cboBoPhan.ValueMember = "ID_BP"
        Me.cboBoPhan.DisplayMember = "TEN_BP"
        Me.Controls.Add(Me.txtHoTen)
        Me.Controls.Add(Me.cboBoPhan)
        Me.Controls.Add(Me.SGrid_Grid)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Grid_Grid_TreeView)
        Me.Controls.Add(Me.TreeView_Grid)
        Me.Controls.Add(Me.ToolStrip_Main)
        Me.Controls.Add(Me.ComboBox_HinhThucQuyetDinh_Id)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label_Top)
        Me.Name = "QuaTrinhCongTacForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Quá trình công tác"
        CType(Me.SGrid_Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid_Grid_TreeView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip_Main.ResumeLayout(False)
        Me.ToolStrip_Main.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
