Partial Public Class QuaTrinhKhamSucKhoeForm
    Inherits TELDARA.CoreLib.FormBase16

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QuaTrinhKhamSucKhoeForm))
        Me.GridChiTiet = New TELDARA.Controls.GridControl()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GridControl = New TELDARA.Controls.GridControl()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TreeViewMaDonVi = New TELDARA.Controls.TreeViewControl()
        Me.lblCalcResult = New System.Windows.Forms.Label()
        Me.cboCorporationID = New TELDARA.Controls.BitsComboBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        CType(Me.GridChiTiet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'GridChiTiet
        '
        Me.GridChiTiet.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.GridChiTiet.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.GridChiTiet.C1SetDoubleBuffer = True
        Me.GridChiTiet.ColumnInfo = resources.GetString("GridChiTiet.ColumnInfo")
        Me.GridChiTiet.ConvertEmptyStringToNull = False
        Me.GridChiTiet.CultureType = TELDARA.Controls.GridControl.enmCultureType.Vietnamese
        Me.GridChiTiet.DecimalSeparator = "."
        Me.GridChiTiet.DisplayFormat = ""
        Me.GridChiTiet.EnterMoveNextCell = True
        Me.GridChiTiet.FixedColumns = 2
        Me.GridChiTiet.FormatDate = "dd/MM/yyyy"
        Me.GridChiTiet.HighLight = True
        Me.GridChiTiet.HotTrack = True
        Me.GridChiTiet.InputMask = ""
        Me.GridChiTiet.IsReadOnly = False
        Me.GridChiTiet.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.GridChiTiet.Location = New System.Drawing.Point(236, 446)
        Me.GridChiTiet.Name = "GridChiTiet"
        Me.GridChiTiet.NullText = ""
        Me.GridChiTiet.RowNumber = True
        Me.GridChiTiet.Rows.Count = 10
        Me.GridChiTiet.Rows.DefaultSize = -1
        Me.GridChiTiet.SaveLayout = True
        Me.GridChiTiet.ScrollBarHeader = System.Windows.Forms.ScrollBars.None
        Me.GridChiTiet.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.GridChiTiet.ScrollBarsFooter = System.Windows.Forms.ScrollBars.None
        Me.GridChiTiet.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.GridChiTiet.Size = New System.Drawing.Size(544, 187)
        Me.GridChiTiet.StyleInfo = resources.GetString("GridChiTiet.StyleInfo")
        Me.GridChiTiet.TabIndex = 224
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Location = New System.Drawing.Point(236, 417)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(247, 15)
        Me.Label3.TabIndex = 230
        Me.Label3.Text = "Label3"
        '
        'GridControl
        '
        Me.GridControl.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.GridControl.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.GridControl.C1SetDoubleBuffer = True
        Me.GridControl.ColumnInfo = resources.GetString("GridControl.ColumnInfo")
        Me.GridControl.ConvertEmptyStringToNull = False
        Me.GridControl.CultureType = TELDARA.Controls.GridControl.enmCultureType.Vietnamese
        Me.GridControl.DecimalSeparator = "."
        Me.GridControl.DisplayFormat = ""
        Me.GridControl.EnterMoveNextCell = True
        Me.GridControl.FixedColumns = 2
        Me.GridControl.FormatDate = "dd/MM/yyyy"
        Me.GridControl.HighLight = True
        Me.GridControl.HotTrack = True
        Me.GridControl.InputMask = ""
        Me.GridControl.IsReadOnly = False
        Me.GridControl.Location = New System.Drawing.Point(236, 53)
        Me.GridControl.Name = "GridControl"
        Me.GridControl.NullText = ""
        Me.GridControl.RowNumber = True
        Me.GridControl.Rows.DefaultSize = -1
        Me.GridControl.SaveLayout = True
        Me.GridControl.ScrollBarHeader = System.Windows.Forms.ScrollBars.None
        Me.GridControl.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.GridControl.ScrollBarsFooter = System.Windows.Forms.ScrollBars.None
        Me.GridControl.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.GridControl.ShowCursor = True
        Me.GridControl.Size = New System.Drawing.Size(552, 353)
        Me.GridControl.StyleInfo = resources.GetString("GridControl.StyleInfo")
        Me.GridControl.TabIndex = 223
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(799, 49)
        Me.Label2.TabIndex = 232
        Me.Label2.Text = "   THÔNG TIN CHẤM CÔNG"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TreeViewMaDonVi
        '
        Me.TreeViewMaDonVi.BackColor = System.Drawing.Color.White
        Me.TreeViewMaDonVi.CheckField = ""
        Me.TreeViewMaDonVi.DisplayField = ""
        Me.TreeViewMaDonVi.FilterExpression = ""
        Me.TreeViewMaDonVi.ForeColor = System.Drawing.Color.Black
        Me.TreeViewMaDonVi.GroupField = ""
        Me.TreeViewMaDonVi.ImageIndex = 4
        Me.TreeViewMaDonVi.LevelCount = 7
        Me.TreeViewMaDonVi.LevelField = ""
        Me.TreeViewMaDonVi.LoadOnDemand = False
        Me.TreeViewMaDonVi.Location = New System.Drawing.Point(4, 89)
        Me.TreeViewMaDonVi.Name = "TreeViewMaDonVi"
        Me.TreeViewMaDonVi.ParentField = ""
        Me.TreeViewMaDonVi.RootValue = Nothing
        Me.TreeViewMaDonVi.SelectedImageList = Nothing
        Me.TreeViewMaDonVi.SelectedValue = Nothing
        Me.TreeViewMaDonVi.Size = New System.Drawing.Size(216, 544)
        Me.TreeViewMaDonVi.SortField = ""
        Me.TreeViewMaDonVi.TabIndex = 222
        '
        'lblCalcResult
        '
        Me.lblCalcResult.BackColor = System.Drawing.SystemColors.Control
        Me.lblCalcResult.Location = New System.Drawing.Point(496, 417)
        Me.lblCalcResult.Name = "lblCalcResult"
        Me.lblCalcResult.Size = New System.Drawing.Size(256, 25)
        Me.lblCalcResult.TabIndex = 234
        '
        'cboCorporationID
        '
        Me.cboCorporationID.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboCorporationID.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboCorporationID.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Suggest
        Me.cboCorporationID.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.[Single]
        Me.cboCorporationID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cboCorporationID.ColumnIndex = 1
        Me.cboCorporationID.DataSource = Nothing
        Me.cboCorporationID.DefaultValue = Nothing
        Me.cboCorporationID.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboCorporationID.DropDownHeaderBackColor = System.Drawing.Color.FromArgb(CType(CType(136, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.cboCorporationID.DropDownSelectedColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cboCorporationID.DropDownTextColor = System.Drawing.Color.Black
        Me.cboCorporationID.FocusBackColor = System.Drawing.Color.LightYellow
        Me.cboCorporationID.FocusSelectAll = False
        Me.cboCorporationID.FontBold = False
        Me.cboCorporationID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCorporationID.HeaderVisible = False
        Me.cboCorporationID.IntegralHeight = False
        Me.cboCorporationID.ListSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.List
        Me.cboCorporationID.Location = New System.Drawing.Point(4, 53)
        Me.cboCorporationID.Locked = False
        Me.cboCorporationID.MatchRequired = True
        Me.cboCorporationID.MaxDropDownItems = 30
        Me.cboCorporationID.Name = "cboCorporationID"
        Me.cboCorporationID.NormalForeColor = System.Drawing.Color.Black
        Me.cboCorporationID.NullText = Nothing
        Me.cboCorporationID.SelectedValue = Nothing
        Me.cboCorporationID.Size = New System.Drawing.Size(218, 26)
        Me.cboCorporationID.TabIndex = 236
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'ToolStrip
        '
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripButton3, Me.ToolStripButton4, Me.ToolStripButton5, Me.ToolStripButton6, Me.ToolStripButton7, Me.ToolStripButton8, Me.ToolStripButton9, Me.ToolStripButton10, Me.ToolStripLabel1})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 617)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.ShowItemToolTips = False
        Me.ToolStrip.Size = New System.Drawing.Size(799, 25)
        Me.ToolStrip.TabIndex = 270
        Me.ToolStrip.Text = "ToolStrip"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(53, 22)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        Me.ToolStripButton1.ToolTipText = "ToolStripButton1"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton2.Image = My.Resources.Image2
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(73, 22)
        Me.ToolStripButton2.Text = "ToolStripButton2"
        Me.ToolStripButton2.Visible = False
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton3.Image = My.Resources.Image3
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(71, 22)
        Me.ToolStripButton3.Text = "ToolStripButton3"
        Me.ToolStripButton3.Visible = False
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton4.Image = My.Resources.Image4
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(90, 22)
        Me.ToolStripButton4.Text = "ToolStripButton4"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton5.Image = My.Resources.Image5
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(66, 22)
        Me.ToolStripButton5.Text = "ToolStripButton5"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton6.Image = My.Resources.Image6
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(73, 22)
        Me.ToolStripButton6.Text = "ToolStripButton6"
        Me.ToolStripButton6.Visible = False
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton7.Image = My.Resources.Image7
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(57, 22)
        Me.ToolStripButton7.Text = "ToolStripButton7"
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton8.Image = My.Resources.Image8
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton8.Text = "ToolStripButton8"
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton9.Image = My.Resources.Image9
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton9.Text = "ToolStripButton9"
        '
        'ToolStripButton10
        '
        Me.ToolStripButton10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton10.Image = My.Resources.Image10
        Me.ToolStripButton10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton10.Name = "ToolStripButton10"
        Me.ToolStripButton10.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton10.Text = "ToolStripButton10"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(13, 22)
        Me.ToolStripLabel1.Text = "|"
        '
        'QuaTrinhKhamSucKhoeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.ClientSize = New System.Drawing.Size(799, 642)
        Me.txtHoTen = New System.Windows.Forms.TextBox()
        Me.txtHoTen.Location = New System.Drawing.Point(236, 28)
        Me.txtHoTen.Name = "txtHoTen"
        Me.txtHoTen.ReadOnly = True
        Me.txtHoTen.Size = New System.Drawing.Size(248, 20)
        Me.txtKetQua = New System.Windows.Forms.TextBox()
        Me.txtKetQua.Location = New System.Drawing.Point(490, 28)
        Me.txtKetQua.Name = "txtKetQua"
        Me.txtKetQua.ReadOnly = True
        Me.txtKetQua.Size = New System.Drawing.Size(298, 20)
        Me.Controls.Add(Me.txtHoTen)
        Me.Controls.Add(Me.txtKetQua)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.cboCorporationID)
        Me.Controls.Add(Me.lblCalcResult)
        Me.Controls.Add(Me.GridChiTiet)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.GridControl)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TreeViewMaDonVi)
        Me.Name = "QuaTrinhKhamSucKhoeForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "QuaTrinhKhamSucKhoeForm"
        CType(Me.GridChiTiet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
