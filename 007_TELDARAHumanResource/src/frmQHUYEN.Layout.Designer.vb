Partial Class frmQHUYEN
    Inherits TELDARA.CoreLib.FormBase16

    Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQHUYEN))
        Me.C1DockingTabPage1 = New C1.Win.C1Command.C1DockingTabPage()
        Me.lsvList = New TELDARA.Controls.ListViewControl()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.cboMA_HUYEN = New TELDARA.Controls.BitsComboBox()
        Me.txtTEN_HUYEN = New System.Windows.Forms.TextBox()
        Me.cboTEN_TINH = New TELDARA.Controls.BitsComboBox()
        Me.MA_HUYEN = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TEN_HUYEN = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TEN_TINH = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ToolStripMain = New System.Windows.Forms.ToolStrip()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.btnCancel = New System.Windows.Forms.ToolStripButton()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnEdit = New System.Windows.Forms.ToolStripButton()
        Me.btnAdd = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.btnOption = New System.Windows.Forms.ToolStripButton()
        Me.btnSearch = New System.Windows.Forms.ToolStripButton()
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.C1DockingTabPage1.SuspendLayout()
        CType(Me.lsvList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboMA_HUYEN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboTEN_TINH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStripMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'C1DockingTabPage1
        '
        Me.C1DockingTabPage1.Controls.Add(Me.lsvList)
        Me.C1DockingTabPage1.Controls.Add(Me.cboMA_HUYEN)
        Me.C1DockingTabPage1.Controls.Add(Me.txtTEN_HUYEN)
        Me.C1DockingTabPage1.Controls.Add(Me.cboTEN_TINH)
        Me.C1DockingTabPage1.Location = New System.Drawing.Point(1, 29)
        Me.C1DockingTabPage1.Name = "C1DockingTabPage1"
        Me.C1DockingTabPage1.Size = New System.Drawing.Size(1275, 485)
        Me.C1DockingTabPage1.TabIndex = 3
        Me.C1DockingTabPage1.Text = "Grid"
        '
        'lsvList
        '
        Me.lsvList.CheckDetailColumn = Nothing
        Me.lsvList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.MA_HUYEN, Me.TEN_HUYEN, Me.TEN_TINH})
        Me.lsvList.DataColumns = Nothing
        Me.lsvList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvList.ExtendLastCol = True
        Me.lsvList.FixedStringForLastItem = Nothing
        Me.lsvList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lsvList.FullRowSelect = True
        Me.lsvList.GridLines = True
        Me.lsvList.HeaderBackColor = System.Drawing.Color.SteelBlue
        Me.lsvList.HeaderEffect = True
        Me.lsvList.HeaderFont = Nothing
        Me.lsvList.HeaderForeColor = System.Drawing.Color.White
        Me.lsvList.HeaderPointColor = System.Drawing.SystemColors.Highlight
        Me.lsvList.HideSelection = False
        Me.lsvList.ImageIndex = 0
        Me.lsvList.ImageIndexDetail = 0
        Me.lsvList.ImageKeyColumn = Nothing
        Me.lsvList.Indent = 0
        Me.lsvList.IndentChar = Nothing
        Me.lsvList.IndentColumn = Nothing
        Me.lsvList.IsBusy = False
        Me.lsvList.ItemFontDetail = Nothing
        Me.lsvList.ItemFontGeneral = Nothing
        Me.lsvList.ItemFontSet = False
        Me.lsvList.LevelColumn = Nothing
        Me.lsvList.Location = New System.Drawing.Point(0, 0)
        Me.lsvList.MultiSelect = False
        Me.lsvList.Name = "lsvList"
        Me.lsvList.RedrawCaptionMode = TELDARA.Controls.ListViewControl.enmRedrawCaptionModeMode.None
        Me.lsvList.SelectedInfo = Nothing
        Me.lsvList.SmallImageList = Me.ImageList
        Me.lsvList.SortColumn = 0
        Me.lsvList.Sorting = System.Windows.Forms.SortOrder.Descending
        Me.lsvList.StateImageIndex = 0
        Me.lsvList.TabIndex = 0
        Me.lsvList.UseLevelColor = True
        Me.lsvList.ValueMember = Nothing
        Me.lsvList.View = System.Windows.Forms.View.Details
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Magenta
        Me.ImageList.Images.SetKeyName(0, "Selected Group by.ico")
        Me.ImageList.Images.SetKeyName(1, "Selected Group.ico")
        Me.ImageList.Images.SetKeyName(2, "Selected User Group.png")
        Me.ImageList.Images.SetKeyName(3, "Group.ico")
        Me.ImageList.Images.SetKeyName(4, "User Group.ico")
        '
        'cboMA_HUYEN
        '
        Me.cboMA_HUYEN.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Disable
        Me.cboMA_HUYEN.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.None
        Me.cboMA_HUYEN.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboMA_HUYEN.ColumnNum = 2
        Me.cboMA_HUYEN.DataColumns = Nothing
        Me.cboMA_HUYEN.Datasource = Nothing
        Me.cboMA_HUYEN.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboMA_HUYEN.DropDownArrowBackColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.cboMA_HUYEN.DropDownBackColor = System.Drawing.SystemColors.Window
        Me.cboMA_HUYEN.DropDownForeColor = System.Drawing.Color.Black
        Me.cboMA_HUYEN.DropDownWidth = 80
        Me.cboMA_HUYEN.GridLineColor = System.Drawing.Color.LightGray
        Me.cboMA_HUYEN.GridLineHorizontal = True
        Me.cboMA_HUYEN.GridLineVertical = False
        Me.cboMA_HUYEN.HighlightBorderColor = System.Drawing.Color.Blue
        Me.cboMA_HUYEN.HighlightBorderOnMouseEvents = False
        Me.cboMA_HUYEN.IsBusy = False
        Me.cboMA_HUYEN.LoadingType = TELDARA.Controls.BitsComboBox.enmDataSourceType.StaticSource
        Me.cboMA_HUYEN.LockItem = False
        Me.cboMA_HUYEN.ManagingFastMouseMoving = False
        Me.cboMA_HUYEN.ManagingFastMouseMovingInterval = 30
        Me.cboMA_HUYEN.Name = "cboMA_HUYEN"
        Me.cboMA_HUYEN.NormalBorderColor = System.Drawing.Color.LightGray
        Me.cboMA_HUYEN.SelectedBits = Nothing
        Me.cboMA_HUYEN.SelectedInfo = Nothing
        Me.cboMA_HUYEN.Size = New System.Drawing.Size(121, 20)
        Me.cboMA_HUYEN.TabIndex = 13
        Me.cboMA_HUYEN.Tag = "CS"
        '
        'txtTEN_HUYEN
        '
        Me.txtTEN_HUYEN.BackColor = System.Drawing.SystemColors.Window
        Me.txtTEN_HUYEN.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTEN_HUYEN.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.txtTEN_HUYEN.Location = New System.Drawing.Point(214, 28)
        Me.txtTEN_HUYEN.Name = "txtTEN_HUYEN"
        Me.txtTEN_HUYEN.Size = New System.Drawing.Size(356, 13)
        Me.txtTEN_HUYEN.TabIndex = 8
        Me.txtTEN_HUYEN.Tag = "CS"
        '
        'cboTEN_TINH
        '
        Me.cboTEN_TINH.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Disable
        Me.cboTEN_TINH.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.None
        Me.cboTEN_TINH.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboTEN_TINH.ColumnNum = 2
        Me.cboTEN_TINH.DataColumns = Nothing
        Me.cboTEN_TINH.Datasource = Nothing
        Me.cboTEN_TINH.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboTEN_TINH.DropDownArrowBackColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.cboTEN_TINH.DropDownBackColor = System.Drawing.SystemColors.Window
        Me.cboTEN_TINH.DropDownForeColor = System.Drawing.Color.Black
        Me.cboTEN_TINH.DropDownWidth = 200
        Me.cboTEN_TINH.GridLineColor = System.Drawing.Color.LightGray
        Me.cboTEN_TINH.GridLineHorizontal = True
        Me.cboTEN_TINH.GridLineVertical = False
        Me.cboTEN_TINH.HighlightBorderColor = System.Drawing.Color.Blue
        Me.cboTEN_TINH.HighlightBorderOnMouseEvents = False
        Me.cboTEN_TINH.IsBusy = False
        Me.cboTEN_TINH.LoadingType = TELDARA.Controls.BitsComboBox.enmDataSourceType.StaticSource
        Me.cboTEN_TINH.LockItem = False
        Me.cboTEN_TINH.ManagingFastMouseMoving = False
        Me.cboTEN_TINH.ManagingFastMouseMovingInterval = 30
        Me.cboTEN_TINH.Name = "cboTEN_TINH"
        Me.cboTEN_TINH.NormalBorderColor = System.Drawing.Color.LightGray
        Me.cboTEN_TINH.SelectedBits = Nothing
        Me.cboTEN_TINH.SelectedInfo = Nothing
        Me.cboTEN_TINH.Size = New System.Drawing.Size(121, 20)
        Me.cboTEN_TINH.TabIndex = 10
        Me.cboTEN_TINH.Tag = 1
        '
        'MA_HUYEN
        '
        Me.MA_HUYEN.Text = "Mã huyện"
        Me.MA_HUYEN.Width = 60
        '
        'TEN_HUYEN
        '
        Me.TEN_HUYEN.Text = "Tên huyện"
        Me.TEN_HUYEN.Width = 433
        '
        'TEN_TINH
        '
        Me.TEN_TINH.Text = "Tên tỉnh"
        Me.TEN_TINH.Width = 350
        '
        'ToolStripMain
        '
        Me.ToolStripMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.ToolStripMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnClose, Me.btnCancel, Me.btnSave, Me.btnDelete, Me.btnEdit, Me.btnAdd, Me.btnPrint, Me.btnHelp, Me.btnOption, Me.btnSearch, Me.btnRefresh})
        Me.ToolStripMain.ShowItemToolTips = False
        Me.ToolStripMain.TabIndex = 5
        '
        'btnClose
        '
        Me.btnClose.AutoToolTip = False
        Me.btnClose.Image = Global.TELDARA.HumanResource.My.Resources.Resources.imgExit16
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Text = "Exit"
        Me.btnClose.ToolTipText = "Close"
        '
        'btnCancel
        '
        Me.btnCancel.AutoToolTip = False
        Me.btnCancel.Image = Global.TELDARA.HumanResource.My.Resources.Resources.imgCancel16
        Me.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.ToolTipText = "Cancel"
        '
        'btnSave
        '
        Me.btnSave.AutoToolTip = False
        Me.btnSave.Image = Global.TELDARA.HumanResource.My.Resources.Resources.imgSave16
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Text = "Save"
        Me.btnSave.ToolTipText = "Save"
        '
        'btnDelete
        '
        Me.btnDelete.AutoToolTip = False
        Me.btnDelete.Image = Global.TELDARA.HumanResource.My.Resources.Resources.imgRemove16
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.ToolTipText = "Delete (F2)"
        '
        'btnEdit
        '
        Me.btnEdit.AutoToolTip = False
        Me.btnEdit.Image = Global.TELDARA.HumanResource.My.Resources.Resources.imgEdit16
        Me.btnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Text = "Edit"
        Me.btnEdit.ToolTipText = "Edit (F3)"
        '
        'btnAdd
        '
        Me.btnAdd.AutoToolTip = False
        Me.btnAdd.Image = Global.TELDARA.HumanResource.My.Resources.Resources.imgAdd16
        Me.btnAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Text = "Add"
        Me.btnAdd.ToolTipText = "Add (F6)"
        '
        'btnPrint
        '
        Me.btnPrint.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnPrint.AutoToolTip = False
        Me.btnPrint.Image = Global.TELDARA.HumanResource.My.Resources.Resources.imgPrint16
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Text = "Print"
        Me.btnPrint.ToolTipText = "Print"
        '
        'btnHelp
        '
        Me.btnHelp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnHelp.AutoToolTip = False
        Me.btnHelp.Image = Global.TELDARA.HumanResource.My.Resources.Resources.imgIntroduction16
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Text = "Help"
        Me.btnHelp.ToolTipText = "Help"
        '
        'btnOption
        '
        Me.btnOption.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnOption.AutoToolTip = False
        Me.btnOption.Image = Global.TELDARA.HumanResource.My.Resources.Resources.imgTool16
        Me.btnOption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOption.Name = "btnOption"
        Me.btnOption.Text = "Option"
        Me.btnOption.ToolTipText = "Option"
        '
        'btnSearch
        '
        Me.btnSearch.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSearch.AutoToolTip = False
        Me.btnSearch.Image = Global.TELDARA.HumanResource.My.Resources.Resources.imgLookup
        Me.btnSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Text = "Search"
        Me.btnSearch.ToolTipText = "Search (ESC)"
        '
        'btnRefresh
        '
        Me.btnRefresh.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnRefresh.AutoToolTip = False
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.ToolTipText = "Refresh (F9)"
        '
        'frmQHUYEN
        '
        Me.AccButton = Nothing
        Me.ClientSize = New System.Drawing.Size(1277, 515)
        Me.Controls.Add(Me.C1DockingTabPage1)
        Me.Controls.Add(Me.ToolStripMain)
        Me.C1DockingTabPage1.ResumeLayout(False)
        CType(Me.lsvList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboMA_HUYEN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboTEN_TINH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStripMain.ResumeLayout(False)
        Me.ToolStripMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents C1DockingTabPage1 As C1.Win.C1Command.C1DockingTabPage
	Friend WithEvents lsvList As TELDARA.Controls.ListViewControl
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents MA_HUYEN As System.Windows.Forms.ColumnHeader
    Friend WithEvents TEN_HUYEN As System.Windows.Forms.ColumnHeader
    Friend WithEvents TEN_TINH As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtTEN_HUYEN As System.Windows.Forms.TextBox
    Friend WithEvents cboMA_HUYEN As TELDARA.Controls.BitsComboBox
    Friend WithEvents cboTEN_TINH As TELDARA.Controls.BitsComboBox
    Public WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Public WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Public WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Public WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Public WithEvents btnEdit As System.Windows.Forms.ToolStripButton
    Public WithEvents btnAdd As System.Windows.Forms.ToolStripButton
    Public WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Public WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Public WithEvents btnOption As System.Windows.Forms.ToolStripButton
    Public WithEvents btnSearch As System.Windows.Forms.ToolStripButton
    Public WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Public WithEvents ToolStripMain As System.Windows.Forms.ToolStrip

End Class
