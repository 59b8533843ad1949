Partial Class DanhSachNghiHuuForm
    Inherits CoreLib.FormBase16

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DanhSachNghiHuuForm))
        Me.tvwDepartment = New TELDARA.Controls.TreeViewControl()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnVisa = New System.Windows.Forms.Button()
        Me.btnUndo = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.m_Grid = New TELDARA.Controls.GridControl()
        Me.cbxOrganization = New TELDARA.Controls.BitsComboBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.lblRecordCount = New System.Windows.Forms.Label()
        Me.lblRecordCaption = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        CType(Me.m_Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tvwDepartment
        '
        Me.tvwDepartment.BackColor = System.Drawing.SystemColors.Window
        Me.tvwDepartment.DataMember = ""
        Me.tvwDepartment.DisplayMember = ""
        Me.tvwDepartment.FilterExpression = ""
        Me.tvwDepartment.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tvwDepartment.IDMember = ""
        Me.tvwDepartment.ImageCollapsed = 5
        Me.tvwDepartment.ImageExpanded = 4
        Me.tvwDepartment.ImageIndex = 7
        Me.tvwDepartment.ImageList = Me.ImageList1
        Me.tvwDepartment.LabelEdit = False
        Me.tvwDepartment.Location = New System.Drawing.Point(6, 77)
        Me.tvwDepartment.Name = "tvwDepartment"
        Me.tvwDepartment.ParentMember = ""
        Me.tvwDepartment.RootValue = Nothing
        Me.tvwDepartment.SelectedImageIndex = 4
        Me.tvwDepartment.RootValue = Nothing
        Me.tvwDepartment.Size = New System.Drawing.Size(216, 419)
        Me.tvwDepartment.TabIndex = 1
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        Me.ImageList1.Images.SetKeyName(6, "")
        Me.ImageList1.Images.SetKeyName(7, "")
        Me.ImageList1.Images.SetKeyName(8, "")
        Me.ImageList1.Images.SetKeyName(9, "")
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.ImageIndex = 7
        Me.btnClose.ImageList = Me.ImageList1
        Me.btnClose.Location = New System.Drawing.Point(696, 508)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(81, 25)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = ""
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.Color.Transparent
        Me.btnNew.Enabled = False
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNew.ImageIndex = 2
        Me.btnNew.ImageList = Me.ImageList1
        Me.btnNew.Location = New System.Drawing.Point(380, 508)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(80, 25)
        Me.btnNew.TabIndex = 5
        Me.btnNew.Text = ""
        Me.btnNew.UseVisualStyleBackColor = False
        '
        'btnVisa
        '
        Me.btnVisa.BackColor = System.Drawing.Color.Transparent
        Me.btnVisa.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnVisa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnVisa.ImageIndex = 1
        Me.btnVisa.ImageList = Me.ImageList1
        Me.btnVisa.Location = New System.Drawing.Point(617, 508)
        Me.btnVisa.Name = "btnVisa"
        Me.btnVisa.Size = New System.Drawing.Size(80, 25)
        Me.btnVisa.TabIndex = 4
        Me.btnVisa.Text = ""
        Me.btnVisa.UseVisualStyleBackColor = False
        '
        'btnUndo
        '
        Me.btnUndo.BackColor = System.Drawing.Color.Transparent
        Me.btnUndo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUndo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUndo.ImageIndex = 8
        Me.btnUndo.ImageList = Me.ImageList1
        Me.btnUndo.Location = New System.Drawing.Point(538, 508)
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(80, 25)
        Me.btnUndo.TabIndex = 6
        Me.btnUndo.Text = ""
        Me.btnUndo.UseVisualStyleBackColor = False
        Me.btnUndo.Visible = False
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.Transparent
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrint.ImageIndex = 6
        Me.btnPrint.ImageList = Me.ImageList1
        Me.btnPrint.Location = New System.Drawing.Point(617, 508)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(80, 25)
        Me.btnPrint.TabIndex = 7
        Me.btnPrint.Text = ""
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'm_Grid
        '
        Me.m_Grid.AllowEditing = False
        Me.m_Grid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.m_Grid.AutoGenerateColumns = False
        Me.m_Grid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.m_Grid.CausesValidation = True
        Me.m_Grid.ColumnInfo = resources.GetString("m_Grid.ColumnInfo")
        Me.m_Grid.ContextMenuEnabled = False
        Me.m_Grid.m_CultureType = TELDARA.Controls.GridControl.enmCultureType.Custom
        Me.m_Grid.DataKeyField = ""
        Me.m_Grid.DataMember = ""
        Me.m_Grid.ExtendLastCol = True
        Me.m_Grid.FixedColumns = 2
        Me.m_Grid.KeyField = ""
        Me.m_Grid.LoadOnDemand = True
        Me.m_Grid.LocalSort = False
        Me.m_Grid.Location = New System.Drawing.Point(228, 48)
        Me.m_Grid.Name = "m_Grid"
        Me.m_Grid.NewRowWatermark = ""
        Me.m_Grid.Redraw = True
        Me.m_Grid.Rows.Count = 2
        Me.m_Grid.Rows.DefaultSize = -1
        Me.m_Grid.SaveLayout = True
        Me.m_Grid.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.m_Grid.ScrollBarsWhenEmpty = System.Windows.Forms.ScrollBars.None
        Me.m_Grid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.m_Grid.ShowMessageOnRowFilter = True
        Me.m_Grid.Size = New System.Drawing.Size(552, 448)
        Me.m_Grid.StyleInfo = resources.GetString("m_Grid.StyleInfo")
        Me.m_Grid.TabIndex = 2
        '
        'cbxOrganization
        '
        Me.cbxOrganization.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cbxOrganization.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbxOrganization.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Contains
        Me.cbxOrganization.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.None
        Me.cbxOrganization.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cbxOrganization.ColumnCount = 1
        Me.cbxOrganization.CultureName = Nothing
        Me.cbxOrganization.DataValue = Nothing
        Me.cbxOrganization.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbxOrganization.HighlightBackColor = System.Drawing.Color.FromArgb(193, 210, 238)
        Me.cbxOrganization.HighlightForeColor = System.Drawing.SystemColors.WindowText
        Me.cbxOrganization.ItemForeColor = System.Drawing.SystemColors.ControlText
        Me.cbxOrganization.LimitToList = False
        Me.cbxOrganization.ListAutoWidth = False
        Me.cbxOrganization.ListShowHeader = False
        Me.cbxOrganization.ListSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataCollection
        Me.cbxOrganization.Location = New System.Drawing.Point(6, 49)
        Me.cbxOrganization.Locked = False
        Me.cbxOrganization.MatchCase = True
        Me.cbxOrganization.MaxDropDownItems = 30
        Me.cbxOrganization.Name = "cbxOrganization"
        Me.cbxOrganization.NullText = Nothing
        Me.cbxOrganization.NullText = Nothing
        Me.cbxOrganization.Size = New System.Drawing.Size(218, 22)
        Me.cbxOrganization.TabIndex = 217
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'lblRecordCount
        '
        Me.lblRecordCount.AutoSize = True
        Me.lblRecordCount.BackColor = System.Drawing.Color.Transparent
        Me.lblRecordCount.Location = New System.Drawing.Point(214, 513)
        Me.lblRecordCount.Name = "lblRecordCount"
        Me.lblRecordCount.Size = New System.Drawing.Size(0, 15)
        Me.lblRecordCount.TabIndex = 241
        '
        'lblRecordCaption
        '
        Me.lblRecordCaption.AutoSize = True
        Me.lblRecordCaption.BackColor = System.Drawing.Color.Transparent
        Me.lblRecordCaption.Location = New System.Drawing.Point(12, 513)
        Me.lblRecordCaption.Name = "lblRecordCaption"
        Me.lblRecordCaption.Size = New System.Drawing.Size(173, 15)
        Me.lblRecordCaption.TabIndex = 240
        Me.lblRecordCaption.Text = ""
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(787, 45)
        Me.lblTitle.TabIndex = 212
        Me.lblTitle.Text = ""
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnSave.Enabled = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.ImageIndex = 0
        Me.btnSave.ImageList = Me.ImageList1
        Me.btnSave.Location = New System.Drawing.Point(459, 508)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(80, 25)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = ""
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnExport
        '
        Me.btnExport.BackColor = System.Drawing.Color.Transparent
        Me.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnExport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExport.ImageIndex = 9
        Me.btnExport.ImageList = Me.ImageList1
        Me.btnExport.Location = New System.Drawing.Point(538, 508)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(80, 25)
        Me.btnExport.TabIndex = 242
        Me.btnExport.Text = ""
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'DanhSachNghiHuuForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(787, 543)
        Me.btChonNV.Location = New System.Drawing.Point(228, 508)
        Me.btChonNV.Size = New System.Drawing.Size(76, 25)
        Me.btRutChonNV.Location = New System.Drawing.Point(304, 508)
        Me.btRutChonNV.Size = New System.Drawing.Size(76, 25)
        Me.Controls.Add(Me.btChonNV)
        Me.Controls.Add(Me.btRutChonNV)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.btnUndo)
        Me.Controls.Add(Me.lblRecordCount)
        Me.Controls.Add(Me.lblRecordCaption)
        Me.Controls.Add(Me.cbxOrganization)
        Me.Controls.Add(Me.m_Grid)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnVisa)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.tvwDepartment)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.Name = "DanhSachNghiHuuForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "M32L2028 - Gross to Net"
        CType(Me.m_Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
