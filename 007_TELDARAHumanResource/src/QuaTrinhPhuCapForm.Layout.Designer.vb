Imports TELDARA.Controls.GridControl
Imports C1.Win.C1FlexGrid
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Partial Public Class QuaTrinhPhuCapForm
    Inherits FormBase16
#Region "Windows Form Designer generated code"

    ''' <summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QuaTrinhPhuCapForm))
        Me.tbTechnical = New TELDARA.Controls.TreeViewControl()
        Me.ogData = New TELDARA.Controls.GridControl()
        Me.ogColumn = New TELDARA.Controls.GridControl()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblChiTiet = New System.Windows.Forms.Label()
        Me.lblThongTin = New System.Windows.Forms.Label()
        Me.cmbDonVi = New TELDARA.Controls.BitsComboBox()
        Me.epError = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.toolbar = New System.Windows.Forms.ToolStrip()
        Me.btnNgheViec = New System.Windows.Forms.ToolStripButton()
        Me.tbbFileNhap = New System.Windows.Forms.ToolStripButton()
        Me.tbbFind = New System.Windows.Forms.ToolStripButton()
        Me.tbbSave = New System.Windows.Forms.ToolStripButton()
        Me.tbbClear = New System.Windows.Forms.ToolStripButton()
        Me.tbbPrint = New System.Windows.Forms.ToolStripButton()
        Me.tbbNew = New System.Windows.Forms.ToolStripButton()
        Me.tbbUndo = New System.Windows.Forms.ToolStripButton()
        Me.tbbDrop = New System.Windows.Forms.ToolStripButton()
        Me.tbbSeparator = New System.Windows.Forms.ToolStripButton()
        Me.lblTools = New System.Windows.Forms.ToolStripLabel()
        CType(Me.ogData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ogColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.epError, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.toolbar.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbTechnical
        '
        Me.tbTechnical.BackColor = System.Drawing.SystemColors.Window
        Me.tbTechnical.CaptionField = ""
        Me.tbTechnical.DataMember = ""
        Me.tbTechnical.DisplayField = ""
        Me.tbTechnical.ForeColor = System.Drawing.Color.Black
        Me.tbTechnical.ImageKey = "Book01.ico"
        Me.tbTechnical.Indent = 4
        Me.tbTechnical.LevelCount = 7
        Me.tbTechnical.KeyField = ""
        Me.tbTechnical.LabelEdit = False
        Me.tbTechnical.Location = New System.Drawing.Point(4, 71)
        Me.tbTechnical.Name = "tbTechnical"
        Me.tbTechnical.ParentField = ""
        Me.tbTechnical.SelectedImageList = Nothing
        Me.tbTechnical.SmallImageList = Nothing
        Me.tbTechnical.Size = New System.Drawing.Size(216, 435)
        Me.tbTechnical.SortField = ""
        Me.tbTechnical.TabIndex = 219
        '
        'ogData
        '
        Me.ogData.AllowEditing = False
        Me.ogData.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.ogData.AutoResize = False
        Me.ogData.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.ogData.CalendarCell = True
        Me.ogData.ColumnInfo = resources.GetString("ogData.ColumnInfo")
        Me.ogData.AllowExport = False
        Me.ogData.CultureType = TELDARA.Controls.GridControl.enmCultureType.Western
        Me.ogData.DateFormat = "dd/MM/yyyy"
        Me.ogData.DefaultValue = ""
        Me.ogData.ExtendLastCol = True
        Me.ogData.DecimalPlaces = 2
        Me.ogData.GroupSeparator = ","
        Me.ogData.HighLightRow = True
        Me.ogData.IncludeHeader = True
        Me.ogData.IsTotalRow = False
        Me.ogData.Location = New System.Drawing.Point(236, 43)
        Me.ogData.Name = "ogData"
        Me.ogData.NumberFormat = ""
        Me.ogData.RowHeaderVisible = True
        Me.ogData.Rows.Count = 2
        Me.ogData.Rows.DefaultSize = -1
        Me.ogData.SortEnabled = True
        Me.ogData.PrintScrollBars = System.Windows.Forms.ScrollBars.None
        Me.ogData.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.ogData.ZoomScrollBars = System.Windows.Forms.ScrollBars.None
        Me.ogData.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.ogData.ShowCursor = True
        Me.ogData.Size = New System.Drawing.Size(548, 244)
        Me.ogData.StyleInfo = resources.GetString("ogData.StyleInfo")
        Me.ogData.TabIndex = 220
        '
        'ogColumn
        '
        Me.ogColumn.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.ogColumn.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.ogColumn.CalendarCell = True
        Me.ogColumn.ColumnInfo = resources.GetString("ogColumn.ColumnInfo")
        Me.ogColumn.AllowExport = False
        Me.ogColumn.CultureType = TELDARA.Controls.GridControl.enmCultureType.Western
        Me.ogColumn.DateFormat = "dd/MM/yyyy"
        Me.ogColumn.DefaultValue = ""
        Me.ogColumn.ExtendLastCol = True
        Me.ogColumn.DecimalPlaces = 2
        Me.ogColumn.GroupSeparator = ","
        Me.ogColumn.HighLightRow = True
        Me.ogColumn.IncludeHeader = True
        Me.ogColumn.IsTotalRow = False
        Me.ogColumn.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.ogColumn.Location = New System.Drawing.Point(236, 328)
        Me.ogColumn.Name = "ogColumn"
        Me.ogColumn.NumberFormat = ""
        Me.ogColumn.RowHeaderVisible = True
        Me.ogColumn.Rows.Count = 2
        Me.ogColumn.Rows.DefaultSize = -1
        Me.ogColumn.SortEnabled = True
        Me.ogColumn.PrintScrollBars = System.Windows.Forms.ScrollBars.None
        Me.ogColumn.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.ogColumn.ZoomScrollBars = System.Windows.Forms.ScrollBars.None
        Me.ogColumn.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.ogColumn.Size = New System.Drawing.Size(548, 176)
        Me.ogColumn.StyleInfo = resources.GetString("ogColumn.StyleInfo")
        Me.ogColumn.TabIndex = 227
        '
        'lblTitle
        '
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(787, 40)
        Me.lblTitle.TabIndex = 230
        Me.lblTitle.Text = "Quá trình phụ cấp"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblChiTiet
        '
        Me.lblChiTiet.AutoSize = True
        Me.lblChiTiet.BackColor = System.Drawing.Color.Transparent
        Me.lblChiTiet.Location = New System.Drawing.Point(240, 300)
        Me.lblChiTiet.Name = "lblChiTiet"
        Me.lblChiTiet.Size = New System.Drawing.Size(184, 15)
        Me.lblChiTiet.TabIndex = 228
        Me.lblChiTiet.Text = "Chi tiết"
        '
        'lblThongTin
        '
        Me.lblThongTin.BackColor = System.Drawing.Color.Transparent
        Me.lblThongTin.Location = New System.Drawing.Point(436, 300)
        Me.lblThongTin.Name = "lblThongTin"
        Me.lblThongTin.Size = New System.Drawing.Size(264, 20)
        Me.lblThongTin.TabIndex = 231
        '
        'cmbDonVi
        '
        Me.cmbDonVi.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cmbDonVi.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbDonVi.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Suggest
        Me.cmbDonVi.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.Manual
        Me.cmbDonVi.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbDonVi.ColumnCount = 1
        Me.cmbDonVi.ColumnHeader = Nothing
        Me.cmbDonVi.ColumnWidth = Nothing
        Me.cmbDonVi.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDonVi.FocusBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cmbDonVi.FocusForeColor = System.Drawing.Color.Black
        Me.cmbDonVi.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbDonVi.FormattingEnabled = False
        Me.cmbDonVi.IntegralHeight = False
        Me.cmbDonVi.IsRequired = False
        Me.cmbDonVi.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        Me.cmbDonVi.Location = New System.Drawing.Point(4, 43)
        Me.cmbDonVi.Locked = False
        Me.cmbDonVi.LimitToList = True
        Me.cmbDonVi.MaxDropDownItems = 30
        Me.cmbDonVi.Name = "cmbDonVi"
        Me.cmbDonVi.SelectedItem = Nothing
        Me.cmbDonVi.SelectedValue = Nothing
        Me.cmbDonVi.Size = New System.Drawing.Size(218, 22)
        Me.cmbDonVi.TabIndex = 233
        '
        'epError
        '
        Me.epError.ContainerControl = Me
        '
        'toolbar
        '
        Me.toolbar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.toolbar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblTools, Me.btnNgheViec, Me.tbbFileNhap, Me.tbbFind, Me.tbbSave, Me.tbbClear, Me.tbbPrint, Me.tbbNew, Me.tbbUndo, Me.tbbDrop, Me.tbbSeparator})
        Me.toolbar.Location = New System.Drawing.Point(0, 518)
        Me.toolbar.Name = "toolbar"
        Me.toolbar.ShowItemToolTips = False
        Me.toolbar.Size = New System.Drawing.Size(787, 25)
        Me.toolbar.TabIndex = 265
        Me.toolbar.Text = "toolbar"
        '
        'lblTools
        '
        Me.lblTools.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.lblTools.Image = CType(resources.GetObject("lblTools.Image"), System.Drawing.Image)
        Me.lblTools.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.lblTools.Name = "lblTools"
        Me.lblTools.Size = New System.Drawing.Size(53, 22)
        Me.lblTools.Text = "Tiện ích"
        Me.lblTools.ToolTipText = "Tiện ích"
        '
        'btnNgheViec
        '
        Me.btnNgheViec.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnNgheViec.Image = My.Resources.NgheViec
        Me.btnNgheViec.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNgheViec.Name = "btnNgheViec"
        Me.btnNgheViec.Size = New System.Drawing.Size(73, 22)
        Me.btnNgheViec.Text = "Nghề việc"
        Me.btnNgheViec.Visible = False
        '
        'tbbFileNhap
        '
        Me.tbbFileNhap.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbbFileNhap.Image = My.Resources._201071915174904350bookshelf1
        Me.tbbFileNhap.ImageTransparentColor = System.Drawing.Color.Black
        Me.tbbFileNhap.Name = "tbbFileNhap"
        Me.tbbFileNhap.Size = New System.Drawing.Size(71, 22)
        Me.tbbFileNhap.Text = "File nhập"
        Me.tbbFileNhap.Visible = False
        '
        'tbbFind
        '
        Me.tbbFind.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbbFind.Image = My.Resources.Find
        Me.tbbFind.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbbFind.Name = "tbbFind"
        Me.tbbFind.Size = New System.Drawing.Size(90, 22)
        Me.tbbFind.Text = "&Tìm"
        '
        'tbbSave
        '
        Me.tbbSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbbSave.Image = My.Resources.Save
        Me.tbbSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbbSave.Name = "tbbSave"
        Me.tbbSave.Size = New System.Drawing.Size(66, 22)
        Me.tbbSave.Text = "&Lưu"
        '
        'tbbClear
        '
        Me.tbbClear.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbbClear.Image = My.Resources.Clear
        Me.tbbClear.ImageTransparentColor = System.Drawing.Color.Black
        Me.tbbClear.Name = "tbbClear"
        Me.tbbClear.Size = New System.Drawing.Size(73, 22)
        Me.tbbClear.Text = "&Xóa"
        Me.tbbClear.Visible = False
        '
        'tbbPrint
        '
        Me.tbbPrint.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbbPrint.Image = My.Resources.Print
        Me.tbbPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.tbbPrint.Name = "tbbPrint"
        Me.tbbPrint.Size = New System.Drawing.Size(57, 22)
        Me.tbbPrint.Text = "In"
        '
        'tbbNew
        '
        Me.tbbNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbNew.Image = My.Resources.AddNew
        Me.tbbNew.ImageTransparentColor = System.Drawing.Color.Black
        Me.tbbNew.Name = "tbbNew"
        Me.tbbNew.Size = New System.Drawing.Size(23, 22)
        Me.tbbNew.Text = "&Mới"
        '
        'tbbUndo
        '
        Me.tbbUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbUndo.Image = My.Resources.Undo
        Me.tbbUndo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbbUndo.Name = "tbbUndo"
        Me.tbbUndo.Size = New System.Drawing.Size(23, 22)
        Me.tbbUndo.Text = "&Lưu"
        '
        'tbbDrop
        '
        Me.tbbDrop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbDrop.Image = My.Resources.Drop
        Me.tbbDrop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbbDrop.Name = "tbbDrop"
        Me.tbbDrop.Size = New System.Drawing.Size(23, 22)
        Me.tbbDrop.Text = "&Xóa"
        '
        'tbbSeparator
        '
        Me.tbbSeparator.Name = "tbbSeparator"
        Me.tbbSeparator.Size = New System.Drawing.Size(13, 22)
        Me.tbbSeparator.Text = "|"
        '
        'QuaTrinhPhuCapForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(787, 543)
        Me.Controls.Add(Me.toolbar)
        Me.Controls.Add(Me.cmbDonVi)
        Me.Controls.Add(Me.lblThongTin)
        Me.Controls.Add(Me.ogData)
        Me.Controls.Add(Me.ogColumn)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblChiTiet)
        Me.Controls.Add(Me.tbTechnical)
        Me.KeyPreview = True
        Me.Name = "QuaTrinhPhuCapForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Quá trình phụ cấp"
        CType(Me.ogData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ogColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.epError, System.ComponentModel.ISupportInitialize).EndInit()
        Me.toolbar.ResumeLayout(False)
        Me.toolbar.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
        NoiDieuKhien()
    End Sub

#End Region

End Class
