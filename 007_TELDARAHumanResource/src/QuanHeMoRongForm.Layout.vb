Partial Public Class QuanHeMoRongForm
    Inherits TELDARA.CoreLib.FormBase16

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QuanHeMoRongForm))
        Me.tvBoPhan = New TELDARA.Controls.TreeViewControl()
        Me.lblInfomation = New System.Windows.Forms.Label()
        Me.m_ctrlDonVi = New TELDARA.Controls.BitsComboBox()
        Me.GridControl1 = New TELDARA.Controls.GridControl()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnCancel = New System.Windows.Forms.ToolStripButton()
        Me.btnShowAll = New System.Windows.Forms.ToolStripButton()
        Me.btnView = New System.Windows.Forms.ToolStripButton()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnQuit = New System.Windows.Forms.ToolStripButton()
        Me.btnZoomIn = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnFirst = New System.Windows.Forms.ToolStripButton()
        Me.btnPrevious = New System.Windows.Forms.ToolStripButton()
        Me.btnNext = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tvListDept
        '
        Me.tvBoPhan.Location = New System.Drawing.Point(4, 99)
        Me.tvBoPhan.Name = "tvListDept"
        Me.tvBoPhan.Size = New System.Drawing.Size(216, 553)
        Me.tvBoPhan.TabIndex = 2
        '
        'lblInfomation
        '
        Me.lblInfomation.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblInfomation.Location = New System.Drawing.Point(0, 0)
        Me.lblInfomation.Name = "lblInfomation"
        Me.lblInfomation.Size = New System.Drawing.Size(961, 51)
        Me.lblInfomation.TabIndex = 0
        Me.lblInfomation.Text = "Quan hệ mở rộng"
        Me.lblInfomation.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtKeywords
        '
        Me.m_ctrlDonVi.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.m_ctrlDonVi.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.m_ctrlDonVi.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.AutoFill
        Me.m_ctrlDonVi.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.None
        Me.m_ctrlDonVi.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.m_ctrlDonVi.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.m_ctrlDonVi.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        Me.m_ctrlDonVi.Location = New System.Drawing.Point(4, 55)
        Me.m_ctrlDonVi.Name = "txtKeywords"
        Me.m_ctrlDonVi.Size = New System.Drawing.Size(218, 26)
        Me.m_ctrlDonVi.TabIndex = 228
        '
        'GridControl1
        '
        Me.GridControl1.AllowEditing = False
        Me.GridControl1.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.GridControl1.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.GridControl1.ColumnInfo = resources.GetString("GridControl1.ColumnInfo")
        Me.GridControl1.CultureType = TELDARA.Controls.GridControl.enmCultureType.Unicode
        Me.GridControl1.FixedRows = 2
        Me.GridControl1.Location = New System.Drawing.Point(233, 55)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.ReType = ""
        Me.GridControl1.Redraw = True
        Me.GridControl1.Rows.Count = 2
        Me.GridControl1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.GridControl1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.GridControl1.SingleClickEnter = True
        Me.GridControl1.Size = New System.Drawing.Size(717, 597)
        Me.GridControl1.StyleInfo = resources.GetString("GridControl1.StyleInfo")
        Me.GridControl1.TabIndex = 230
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Text = "Ghi"
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Text = "In"
        Me.lblTongNhanSu = New System.Windows.Forms.ToolStripLabel()
        Me.lblTongNhanSu.Name = "lblTongNhanSu"
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnCancel, Me.btnShowAll, Me.btnView, Me.btnNew, Me.btnQuit, Me.btnZoomIn, Me.btnDelete, Me.btnFirst, Me.btnPrevious, Me.btnNext, Me.ToolStripLabel1})
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSave, Me.btnPrint, Me.lblTongNhanSu})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 636)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.ShowItemToolTips = False
        Me.ToolStrip1.Size = New System.Drawing.Size(961, 25)
        Me.ToolStrip1.TabIndex = 240
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnCancel
        '
        Me.btnCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(53, 22)
        Me.btnCancel.Text = "Huỷ"
        Me.btnCancel.ToolTipText = "Huỷ"
        '
        'btnShowAll
        '
        Me.btnShowAll.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnShowAll.Image = CType(resources.GetObject("btnShowAll.Image"), System.Drawing.Image)
        Me.btnShowAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnShowAll.Name = "btnShowAll"
        Me.btnShowAll.Size = New System.Drawing.Size(73, 22)
        Me.btnShowAll.Text = "Hiển thị toàn bộ"
        Me.btnShowAll.Visible = False
        '
        'btnView
        '
        Me.btnView.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnView.Image = CType(resources.GetObject("btnView.Image"), System.Drawing.Image)
        Me.btnView.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(71, 22)
        Me.btnView.Text = "Sửa thông tin"
        Me.btnView.Visible = False
        '
        'btnNew
        '
        Me.btnNew.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnNew.Image = CType(resources.GetObject("btnNew.Image"), System.Drawing.Image)
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(90, 22)
        Me.btnNew.Text = "Thêm mới"
        '
        'btnQuit
        '
        Me.btnQuit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnQuit.Image = CType(resources.GetObject("btnQuit.Image"), System.Drawing.Image)
        Me.btnQuit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(66, 22)
        Me.btnQuit.Text = "Thoát"
        '
        'btnZoomIn
        '
        Me.btnZoomIn.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnZoomIn.Image = CType(resources.GetObject("btnZoomIn.Image"), System.Drawing.Image)
        Me.btnZoomIn.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnZoomIn.Name = "btnZoomIn"
        Me.btnZoomIn.Size = New System.Drawing.Size(73, 22)
        Me.btnZoomIn.Text = "Thu hẹp cửa sổ"
        Me.btnZoomIn.Visible = False
        '
        'btnDelete
        '
        Me.btnDelete.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(57, 22)
        Me.btnDelete.Text = "Xoá"
        '
        'btnFirst
        '
        Me.btnFirst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFirst.Image = CType(resources.GetObject("btnFirst.Image"), System.Drawing.Image)
        Me.btnFirst.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnFirst.Name = "btnFirst"
        Me.btnFirst.Size = New System.Drawing.Size(23, 22)
        Me.btnFirst.Text = "Bản ghi đầu tiên"
        '
        'btnPrevious
        '
        Me.btnPrevious.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPrevious.Image = CType(resources.GetObject("btnPrevious.Image"), System.Drawing.Image)
        Me.btnPrevious.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(23, 22)
        Me.btnPrevious.Text = "Bản ghi trước"
        '
        'btnNext
        '
        Me.btnNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNext.Image = CType(resources.GetObject("btnNext.Image"), System.Drawing.Image)
        Me.btnNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(23, 22)
        Me.btnNext.Text = "Bản ghi tiếp theo"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(13, 22)
        Me.ToolStripLabel1.Text = "|"
        '
        'QuanHeMoRongForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.ClientSize = New System.Drawing.Size(961, 661)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.m_ctrlDonVi)
        Me.Controls.Add(Me.lblInfomation)
        Me.Controls.Add(Me.tvBoPhan)
        Me.Name = "QuanHeMoRongForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Quan hệ mở rộng"
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
