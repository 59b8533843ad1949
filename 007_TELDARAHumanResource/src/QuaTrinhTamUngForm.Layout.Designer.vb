Partial Class QuaTrinhTamUngForm
    Inherits TELDARA.CoreLib.FormBase16

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QuaTrinhTamUngForm))
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.txtConLai = New System.Windows.Forms.TextBox()
        Me.lblConLai = New System.Windows.Forms.Label()
        Me.rdHoanUng = New System.Windows.Forms.RadioButton()
        Me.txtLyDo = New System.Windows.Forms.TextBox()
        Me.rdTamUng = New System.Windows.Forms.RadioButton()
        Me.dtNgay = New C1.Win.C1Input.C1DateEdit()
        Me.lblLyDo = New System.Windows.Forms.Label()
        Me.txtHoanUng = New System.Windows.Forms.TextBox()
        Me.lblHoanUng = New System.Windows.Forms.Label()
        Me.lblTamUng = New System.Windows.Forms.Label()
        Me.txtTamUng = New System.Windows.Forms.TextBox()
        Me.lblNgay = New System.Windows.Forms.Label()
        Me.tpQuaTrinh = New System.Windows.Forms.TabPage()
        Me.GridQuaTrinh = New TELDARA.Controls.GridControl()
        Me.tpHoSo = New System.Windows.Forms.TabPage()
        Me.lblChiTiet = New System.Windows.Forms.Label()
        Me.tbQuaTrinh = New System.Windows.Forms.TabControl()
        Me.GridTamUng = New TELDARA.Controls.GridControl()
        Me.lblThongTin = New System.Windows.Forms.Label()
        Me.TreeDonVi = New TELDARA.Controls.TreeViewControl()
        Me.lblDonVi = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.stButtonClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolItemHelp = New System.Windows.Forms.ToolStripButton()
        Me.ToolItemAttachment = New System.Windows.Forms.ToolStripButton()
        Me.ToolItemRefresh = New System.Windows.Forms.ToolStripButton()
        Me.ToolItemDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolItemSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolItemNew = New System.Windows.Forms.ToolStripButton()
        Me.ToolItemPrevious = New System.Windows.Forms.ToolStripButton()
        Me.ToolItemNext = New System.Windows.Forms.ToolStripButton()
        Me.ToolItemFormat = New System.Windows.Forms.ToolStripButton()
        Me.toolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.GroupBox21.SuspendLayout()
        CType(Me.dtNgay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpQuaTrinh.SuspendLayout()
        CType(Me.GridQuaTrinh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpHoSo.SuspendLayout()
        Me.tbQuaTrinh.SuspendLayout()
        CType(Me.GridTamUng, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.toolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox21
        '
        Me.GroupBox21.BackColor = System.Drawing.SystemColors.Info
        Me.GroupBox21.Controls.Add(Me.txtConLai)
        Me.GroupBox21.Controls.Add(Me.lblConLai)
        Me.GroupBox21.Controls.Add(Me.rdHoanUng)
        Me.GroupBox21.Controls.Add(Me.txtTamUng)
        Me.GroupBox21.Controls.Add(Me.rdTamUng)
        Me.GroupBox21.Controls.Add(Me.dtNgay)
        Me.GroupBox21.Controls.Add(Me.lblTamUng)
        Me.GroupBox21.Controls.Add(Me.txtHoanUng)
        Me.GroupBox21.Controls.Add(Me.lblHoanUng)
        Me.GroupBox21.Controls.Add(Me.lblNgay)
        Me.GroupBox21.Controls.Add(Me.txtLyDo)
        Me.GroupBox21.Controls.Add(Me.lblLyDo)
        Me.GroupBox21.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(540, 224)
        Me.GroupBox21.TabIndex = 0
        Me.GroupBox21.TabStop = False
        '
        'txtConLai
        '
        Me.txtConLai.BackColor = System.Drawing.SystemColors.Control
        Me.txtConLai.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtConLai.Location = New System.Drawing.Point(180, 160)
        Me.txtConLai.Name = "txtConLai"
        Me.txtConLai.ReadOnly = True
        Me.txtConLai.Size = New System.Drawing.Size(224, 14)
        Me.txtConLai.TabIndex = 11
        '
        'lblConLai
        '
        Me.lblConLai.AutoSize = True
        Me.lblConLai.Location = New System.Drawing.Point(48, 160)
        Me.lblConLai.Name = "lblConLai"
        Me.lblConLai.Size = New System.Drawing.Size(128, 15)
        Me.lblConLai.TabIndex = 10
        Me.lblConLai.Text = "Còn lại"
        '
        'rdHoanUng
        '
        Me.rdHoanUng.AutoCheck = False
        Me.rdHoanUng.AutoSize = True
        Me.rdHoanUng.Location = New System.Drawing.Point(20, 92)
        Me.rdHoanUng.Name = "rdHoanUng"
        Me.rdHoanUng.Size = New System.Drawing.Size(51, 19)
        Me.rdHoanUng.TabIndex = 5
        Me.rdHoanUng.TabStop = True
        Me.rdHoanUng.Text = "Hoàn"
        Me.rdHoanUng.UseVisualStyleBackColor = True
        '
        'txtTamUng
        '
        Me.txtTamUng.BackColor = System.Drawing.SystemColors.Control
        Me.txtTamUng.Location = New System.Drawing.Point(180, 60)
        Me.txtTamUng.Name = "txtTamUng"
        Me.txtTamUng.Size = New System.Drawing.Size(224, 21)
        Me.txtTamUng.TabIndex = 4
        '
        'rdTamUng
        '
        Me.rdTamUng.AutoCheck = False
        Me.rdTamUng.AutoSize = True
        Me.rdTamUng.Location = New System.Drawing.Point(20, 64)
        Me.rdTamUng.Name = "rdTamUng"
        Me.rdTamUng.Size = New System.Drawing.Size(50, 19)
        Me.rdTamUng.TabIndex = 2
        Me.rdTamUng.TabStop = True
        Me.rdTamUng.Text = "Ứng"
        Me.rdTamUng.UseVisualStyleBackColor = True
        '
        'dtNgay
        '
        Me.dtNgay.BackColor = System.Drawing.SystemColors.Control
        Me.dtNgay.Culture = 1066
        Me.dtNgay.EmptyAsNull = True
        Me.dtNgay.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.dtNgay.Location = New System.Drawing.Point(180, 28)
        Me.dtNgay.Name = "dtNgay"
        Me.dtNgay.Size = New System.Drawing.Size(128, 21)
        Me.dtNgay.TabIndex = 1
        Me.dtNgay.Tag = Nothing
        '
        'lblTamUng
        '
        Me.lblTamUng.Location = New System.Drawing.Point(80, 64)
        Me.lblTamUng.Name = "lblTamUng"
        Me.lblTamUng.Size = New System.Drawing.Size(96, 20)
        Me.lblTamUng.TabIndex = 3
        Me.lblTamUng.Text = "Số tiền tạm ứng"
        '
        'txtHoanUng
        '
        Me.txtHoanUng.BackColor = System.Drawing.SystemColors.Control
        Me.txtHoanUng.Location = New System.Drawing.Point(180, 92)
        Me.txtHoanUng.Name = "txtHoanUng"
        Me.txtHoanUng.Size = New System.Drawing.Size(224, 21)
        Me.txtHoanUng.TabIndex = 7
        '
        'lblHoanUng
        '
        Me.lblHoanUng.Location = New System.Drawing.Point(80, 92)
        Me.lblHoanUng.Name = "lblHoanUng"
        Me.lblHoanUng.Size = New System.Drawing.Size(88, 20)
        Me.lblHoanUng.TabIndex = 6
        Me.lblHoanUng.Text = "Số tiền hoàn"
        '
        'lblNgay
        '
        Me.lblNgay.Location = New System.Drawing.Point(80, 32)
        Me.lblNgay.Name = "lblNgay"
        Me.lblNgay.Size = New System.Drawing.Size(92, 16)
        Me.lblNgay.TabIndex = 0
        Me.lblNgay.Text = "Ngày"
        '
        'txtLyDo
        '
        Me.txtLyDo.BackColor = System.Drawing.SystemColors.Control
        Me.txtLyDo.Location = New System.Drawing.Point(180, 124)
        Me.txtLyDo.Name = "txtLyDo"
        Me.txtLyDo.Size = New System.Drawing.Size(224, 21)
        Me.txtLyDo.TabIndex = 9
        '
        'lblLyDo
        '
        Me.lblLyDo.Location = New System.Drawing.Point(80, 124)
        Me.lblLyDo.Name = "lblLyDo"
        Me.lblLyDo.Size = New System.Drawing.Size(52, 20)
        Me.lblLyDo.TabIndex = 8
        Me.lblLyDo.Text = "Lý do"
        '
        'tpQuaTrinh
        '
        Me.tpQuaTrinh.Controls.Add(Me.GridQuaTrinh)
        Me.tpQuaTrinh.Location = New System.Drawing.Point(4, 24)
        Me.tpQuaTrinh.Name = "tpQuaTrinh"
        Me.tpQuaTrinh.Size = New System.Drawing.Size(540, 220)
        Me.tpQuaTrinh.TabIndex = 0
        Me.tpQuaTrinh.Text = "Quá trình"
        Me.tpQuaTrinh.ToolTipText = "Quá trình tạm ứng"
        '
        'GridQuaTrinh
        '
        Me.GridQuaTrinh.AllowAutoGroup = False
        Me.GridQuaTrinh.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.GridQuaTrinh.AllowUpdDelCol = False
        Me.GridQuaTrinh.BackColor = System.Drawing.Color.White
        Me.GridQuaTrinh.CanEdit = True
        Me.GridQuaTrinh.ColumnInfo = resources.GetString("GridQuaTrinh.ColumnInfo")
        Me.GridQuaTrinh.EnterFirstCol = False
        Me.GridQuaTrinh.CultureType = CType(1, TELDARA.Controls.GridControl.enmCultureType)
        Me.GridQuaTrinh.DateFormat = "dd/MM/yyyy"
        Me.GridQuaTrinh.BusinessName = ""
        Me.GridQuaTrinh.ApplyColumnRule = True
        Me.GridQuaTrinh.FrozenColumns = 2
        Me.GridQuaTrinh.NumberFormat = "N0"
        Me.GridQuaTrinh.AllowUserToResizeColumns = True
        Me.GridQuaTrinh.ShowRowNumber = True
        Me.GridQuaTrinh.AllowUserToAddRows = False
        Me.GridQuaTrinh.Location = New System.Drawing.Point(0, 0)
        Me.GridQuaTrinh.Name = "GridQuaTrinh"
        Me.GridQuaTrinh.TemplateFieldName = ""
        Me.GridQuaTrinh.ProcessTabKey = True
        Me.GridQuaTrinh.Rows.DefaultSize = -1
        Me.GridQuaTrinh.SaveColumnWidth = True
        Me.GridQuaTrinh.ScrollBarEdit = System.Windows.Forms.ScrollBars.None
        Me.GridQuaTrinh.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.GridQuaTrinh.ScrollBarView = System.Windows.Forms.ScrollBars.None
        Me.GridQuaTrinh.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.GridQuaTrinh.ShowCursor = True
        Me.GridQuaTrinh.Size = New System.Drawing.Size(540, 220)
        Me.GridQuaTrinh.StyleInfo = resources.GetString("GridQuaTrinh.StyleInfo")
        Me.GridQuaTrinh.TabIndex = 3
        '
        'tpHoSo
        '
        Me.tpHoSo.Controls.Add(Me.GroupBox21)
        Me.tpHoSo.Location = New System.Drawing.Point(4, 24)
        Me.tpHoSo.Name = "tpHoSo"
        Me.tpHoSo.Size = New System.Drawing.Size(540, 220)
        Me.tpHoSo.TabIndex = 1
        Me.tpHoSo.Text = "Hồ sơ"
        Me.tpHoSo.ToolTipText = "Hồ sơ"
        '
        'lblThongTin
        '
        Me.lblThongTin.Location = New System.Drawing.Point(488, 231)
        Me.lblThongTin.Name = "lblThongTin"
        Me.lblThongTin.Size = New System.Drawing.Size(276, 20)
        Me.lblThongTin.TabIndex = 5
        '
        'tbQuaTrinh
        '
        Me.tbQuaTrinh.Controls.Add(Me.tpQuaTrinh)
        Me.tbQuaTrinh.Controls.Add(Me.tpHoSo)
        Me.tbQuaTrinh.Location = New System.Drawing.Point(236, 255)
        Me.tbQuaTrinh.Name = "tbQuaTrinh"
        Me.tbQuaTrinh.SelectedIndex = 0
        Me.tbQuaTrinh.Size = New System.Drawing.Size(548, 248)
        Me.tbQuaTrinh.TabIndex = 6
        '
        'GridTamUng
        '
        Me.GridTamUng.AllowAutoGroup = False
        Me.GridTamUng.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.GridTamUng.AllowUpdDelCol = False
        Me.GridTamUng.BackColor = System.Drawing.SystemColors.Info
        Me.GridTamUng.CanEdit = True
        Me.GridTamUng.ColumnInfo = resources.GetString("GridTamUng.ColumnInfo")
        Me.GridTamUng.EnterFirstCol = False
        Me.GridTamUng.CultureType = CType(1, TELDARA.Controls.GridControl.enmCultureType)
        Me.GridTamUng.DateFormat = "dd/MM/yyyy"
        Me.GridTamUng.BusinessName = ""
        Me.GridTamUng.ApplyColumnRule = True
        Me.GridTamUng.FrozenColumns = 2
        Me.GridTamUng.NumberFormat = "N0"
        Me.GridTamUng.AllowUserToResizeColumns = True
        Me.GridTamUng.ShowRowNumber = True
        Me.GridTamUng.AllowUserToAddRows = False
        Me.GridTamUng.Location = New System.Drawing.Point(236, 55)
        Me.GridTamUng.Name = "GridTamUng"
        Me.GridTamUng.TemplateFieldName = ""
        Me.GridTamUng.ProcessTabKey = True
        Me.GridTamUng.Rows.DefaultSize = -1
        Me.GridTamUng.SaveColumnWidth = True
        Me.GridTamUng.ScrollBarEdit = System.Windows.Forms.ScrollBars.None
        Me.GridTamUng.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.GridTamUng.ScrollBarView = System.Windows.Forms.ScrollBars.None
        Me.GridTamUng.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.GridTamUng.ShowCursor = True
        Me.GridTamUng.Size = New System.Drawing.Size(548, 164)
        Me.GridTamUng.StyleInfo = resources.GetString("GridTamUng.StyleInfo")
        Me.GridTamUng.TabIndex = 3
        '
        'lblChiTiet
        '
        Me.lblChiTiet.AutoSize = True
        Me.lblChiTiet.BackColor = System.Drawing.Color.Transparent
        Me.lblChiTiet.Location = New System.Drawing.Point(240, 231)
        Me.lblChiTiet.Name = "lblChiTiet"
        Me.lblChiTiet.Size = New System.Drawing.Size(184, 15)
        Me.lblChiTiet.TabIndex = 4
        Me.lblChiTiet.Text = "Chi tiết tạm ứng"
        '
        'TreeDonVi
        '
        Me.TreeDonVi.BackColor = System.Drawing.SystemColors.Window
        Me.TreeDonVi.CodeField = ""
        Me.TreeDonVi.DisplayField = ""
        Me.TreeDonVi.FilterString = ""
        Me.TreeDonVi.LineColor = System.Drawing.Color.Black
        Me.TreeDonVi.KeyField = ""
        Me.TreeDonVi.ImageIndex = 4
        Me.TreeDonVi.SelectedImageIndex = 7
        Me.TreeDonVi.ParentField = ""
        Me.TreeDonVi.HideSelection = False
        Me.TreeDonVi.ItemHeight = 18
        Me.TreeDonVi.Location = New System.Drawing.Point(4, 55)
        Me.TreeDonVi.Name = "TreeDonVi"
        Me.TreeDonVi.RootText = ""
        Me.TreeDonVi.SelectedNode = Nothing
        Me.TreeDonVi.SelectedNode = Nothing
        Me.TreeDonVi.Size = New System.Drawing.Size(216, 451)
        Me.TreeDonVi.TableName = ""
        Me.TreeDonVi.TabIndex = 2
        '
        'lblTitle
        '
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(787, 24)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "QUÁ TRÌNH TẠM ỨNG"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDonVi
        '
        Me.lblDonVi.Location = New System.Drawing.Point(4, 31)
        Me.lblDonVi.Name = "lblDonVi"
        Me.lblDonVi.Size = New System.Drawing.Size(216, 20)
        Me.lblDonVi.TabIndex = 1
        Me.lblDonVi.Text = "Đơn vị"
        '
        'toolStrip1
        '
        Me.toolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.toolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stButtonClose, Me.ToolItemHelp, Me.ToolItemAttachment, Me.ToolItemRefresh, Me.ToolItemDelete, Me.ToolItemSave, Me.ToolItemNew, Me.ToolItemPrevious, Me.ToolItemNext, Me.ToolItemFormat, Me.toolStripLabel1})
        Me.toolStrip1.Location = New System.Drawing.Point(0, 518)
        Me.toolStrip1.Name = "toolStrip1"
        Me.toolStrip1.ShowItemToolTips = False
        Me.toolStrip1.Size = New System.Drawing.Size(787, 25)
        Me.toolStrip1.TabIndex = 269
        Me.toolStrip1.Text = "toolStrip1"
        '
        'stButtonClose
        '
        Me.stButtonClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.stButtonClose.Image = CType(resources.GetObject("stButtonClose.Image"), System.Drawing.Image)
        Me.stButtonClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.stButtonClose.Name = "stButtonClose"
        Me.stButtonClose.Size = New System.Drawing.Size(53, 22)
        Me.stButtonClose.Text = "Đóng"
        Me.stButtonClose.ToolTipText = "Đóng"
        '
        'ToolItemHelp
        '
        Me.ToolItemHelp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolItemHelp.Image = My.Resources.Help
        Me.ToolItemHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolItemHelp.Name = "ToolItemHelp"
        Me.ToolItemHelp.Size = New System.Drawing.Size(73, 22)
        Me.ToolItemHelp.Text = "Menu hỗ trợ"
        Me.ToolItemHelp.Visible = False
        '
        'ToolItemAttachment
        '
        Me.ToolItemAttachment.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolItemAttachment.Image = My.Resources.Attach
        Me.ToolItemAttachment.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolItemAttachment.Name = "ToolItemAttachment"
        Me.ToolItemAttachment.Size = New System.Drawing.Size(71, 22)
        Me.ToolItemAttachment.Text = "Đính kèm hồ sơ scan"
        Me.ToolItemAttachment.Visible = False
        '
        'ToolItemRefresh
        '
        Me.ToolItemRefresh.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolItemRefresh.Image = My.Resources.Reload
        Me.ToolItemRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolItemRefresh.Name = "ToolItemRefresh"
        Me.ToolItemRefresh.Size = New System.Drawing.Size(90, 22)
        Me.ToolItemRefresh.Text = "Nạp lại"
        '
        'ToolItemDelete
        '
        Me.ToolItemDelete.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolItemDelete.Image = My.Resources.Delete
        Me.ToolItemDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolItemDelete.Name = "ToolItemDelete"
        Me.ToolItemDelete.Size = New System.Drawing.Size(66, 22)
        Me.ToolItemDelete.Text = "Xóa"
        '
        'ToolItemSave
        '
        Me.ToolItemSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolItemSave.Image = My.Resources.Save
        Me.ToolItemSave.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolItemSave.Name = "ToolItemSave"
        Me.ToolItemSave.Size = New System.Drawing.Size(73, 22)
        Me.ToolItemSave.Text = "Cập nhật"
        '
        'ToolItemNew
        '
        Me.ToolItemNew.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolItemNew.Image = My.Resources.AddNew
        Me.ToolItemNew.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolItemNew.Name = "ToolItemNew"
        Me.ToolItemNew.Size = New System.Drawing.Size(57, 22)
        Me.ToolItemNew.Text = "Tạo mới"
        '
        'ToolItemPrevious
        '
        Me.ToolItemPrevious.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolItemPrevious.Image = My.Resources.MovePrevious
        Me.ToolItemPrevious.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolItemPrevious.Name = "ToolItemPrevious"
        Me.ToolItemPrevious.Size = New System.Drawing.Size(23, 22)
        Me.ToolItemPrevious.Text = "Quay về"
        '
        'ToolItemNext
        '
        Me.ToolItemNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolItemNext.Image = My.Resources.MoveNext
        Me.ToolItemNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolItemNext.Name = "ToolItemNext"
        Me.ToolItemNext.Size = New System.Drawing.Size(23, 22)
        Me.ToolItemNext.Text = "Đến"
        '
        'ToolItemFormat
        '
        Me.ToolItemFormat.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolItemFormat.Image = My.Resources.FieldFormat
        Me.ToolItemFormat.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolItemFormat.Name = "ToolItemFormat"
        Me.ToolItemFormat.Size = New System.Drawing.Size(23, 22)
        Me.ToolItemFormat.Text = "Độ dài trường"
        '
        'toolStripLabel1
        '
        Me.toolStripLabel1.Name = "toolStripLabel1"
        Me.toolStripLabel1.Size = New System.Drawing.Size(13, 22)
        Me.toolStripLabel1.Text = "|"
        '
        'QuaTrinhTamUngForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(787, 543)
        Me.Controls.Add(Me.toolStrip1)
        Me.Controls.Add(Me.lblThongTin)
        Me.Controls.Add(Me.tbQuaTrinh)
        Me.Controls.Add(Me.GridTamUng)
        Me.Controls.Add(Me.lblChiTiet)
        Me.Controls.Add(Me.TreeDonVi)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblDonVi)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "QuaTrinhTamUngForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Quá trình tạm ứng"
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        CType(Me.dtNgay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpQuaTrinh.ResumeLayout(False)
        CType(Me.GridQuaTrinh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpHoSo.ResumeLayout(False)
        Me.tbQuaTrinh.ResumeLayout(False)
        CType(Me.GridTamUng, System.ComponentModel.ISupportInitialize).EndInit()
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
