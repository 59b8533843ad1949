<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JReportForm
    Inherits TELDARA.CoreLib.FormBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(JReportForm))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.btnAccept = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.btnExport = New System.Windows.Forms.ToolStripButton()
        Me.btnOption = New System.Windows.Forms.ToolStripButton()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.ProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.btnStopProcess = New System.Windows.Forms.ToolStripButton()
        Me.optSaveExcel = New System.Windows.Forms.RadioButton()
        Me.optTableView = New System.Windows.Forms.RadioButton()
        Me.optPrintPreview = New System.Windows.Forms.RadioButton()
        Me.dynamicTableLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCompany = New TELDARA.Controls.LabelControl()
        Me.cmbCompany = New TELDARA.Dictionary.DonViComboList()
        Me.lblReportList = New TELDARA.Controls.LabelControl()
        Me.pnlReportMode = New System.Windows.Forms.Panel()
        Me.cmbReportList = New TELDARA.Controls.ComboListControl()
        Me.lblReportRange = New TELDARA.Controls.LabelControl()
        Me.cmbReportRange = New TELDARA.Dictionary.KyBaoCaoComboList()
        Me.lblFromDate = New TELDARA.Controls.LabelControl()
        Me.dtmFromDate = New TELDARA.Controls.DateControl()
        Me.lblToDate = New TELDARA.Controls.LabelControl()
        Me.dtmToDate = New TELDARA.Controls.DateControl()
        Me.lblCurrency = New TELDARA.Controls.LabelControl()
        Me.cmbCurrency = New TELDARA.Dictionary.TienTeComboList()
        Me.chkShowNT = New TELDARA.Controls.CheckBoxControl()
        Me.lblReportTitle = New TELDARA.Controls.LabelControl()
        Me.txtReportTitle = New TELDARA.Controls.TextControl()
        Me.ToolStrip1.SuspendLayout()
        Me.dynamicTableLayoutPanel.SuspendLayout()
        CType(Me.cmbCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlReportMode.SuspendLayout()
        CType(Me.cmbReportList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbReportRange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtmFromDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtmToDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbCurrency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkShowNT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReportTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnClose, Me.btnAccept, Me.btnPrint, Me.btnExport, Me.btnOption, Me.btnHelp, Me.ProgressBar1, Me.btnStopProcess})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 192)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.ShowItemToolTips = False
        Me.ToolStrip1.Size = New System.Drawing.Size(805, 25)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip"
        '
        'btnClose
        '
        Me.btnClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(53, 22)
        Me.btnClose.Text = "Đón&g"
        Me.btnClose.ToolTipText = "Đóng(ESC)"
        '
        'btnAccept
        '
        Me.btnAccept.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnAccept.Image = CType(resources.GetObject("btnAccept.Image"), System.Drawing.Image)
        Me.btnAccept.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.Size = New System.Drawing.Size(78, 22)
        Me.btnAccept.Text = "&Chọn(F12)"
        '
        'btnPrint
        '
        Me.btnPrint.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(57, 30)
        Me.btnPrint.Text = "&In(F2)"
        Me.btnPrint.Visible = False
        '
        'btnExport
        '
        Me.btnExport.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnExport.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(43, 30)
        Me.btnExport.Text = "Export"
        Me.btnExport.Visible = False
        '
        'btnOption
        '
        Me.btnOption.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnOption.Image = CType(resources.GetObject("btnOption.Image"), System.Drawing.Image)
        Me.btnOption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOption.Name = "btnOption"
        Me.btnOption.Size = New System.Drawing.Size(23, 30)
        Me.btnOption.Text = "Tùy &chọn(F9)"
        Me.btnOption.Visible = False
        '
        'btnHelp
        '
        Me.btnHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(23, 22)
        Me.btnHelp.Text = "T&rợ giúp(F1)"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(146, 30)
        Me.ProgressBar1.Step = 1
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar1.Visible = False
        '
        'btnStopProcess
        '
        Me.btnStopProcess.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnStopProcess.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStopProcess.Image = CType(resources.GetObject("btnStopProcess.Image"), System.Drawing.Image)
        Me.btnStopProcess.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnStopProcess.Name = "btnStopProcess"
        Me.btnStopProcess.Size = New System.Drawing.Size(23, 22)
        Me.btnStopProcess.Tag = "0"
        Me.btnStopProcess.Text = "Dừng(ESC)"
        Me.btnStopProcess.Visible = False
        '
        'optSaveExcel
        '
        Me.optSaveExcel.AutoSize = True
        Me.optSaveExcel.Dock = System.Windows.Forms.DockStyle.Left
        Me.optSaveExcel.Location = New System.Drawing.Point(120, 0)
        Me.optSaveExcel.Name = "optSaveExcel"
        Me.optSaveExcel.Size = New System.Drawing.Size(96, 25)
        Me.optSaveExcel.TabIndex = 1
        Me.optSaveExcel.Text = "Lưu ra Excel"
        Me.optSaveExcel.UseVisualStyleBackColor = True
        '
        'optTableView
        '
        Me.optTableView.AutoSize = True
        Me.optTableView.Checked = True
        Me.optTableView.Dock = System.Windows.Forms.DockStyle.Left
        Me.optTableView.Location = New System.Drawing.Point(0, 0)
        Me.optTableView.Name = "optTableView"
        Me.optTableView.Size = New System.Drawing.Size(120, 25)
        Me.optTableView.TabIndex = 0
        Me.optTableView.TabStop = True
        Me.optTableView.Text = "Xem dạng bảng"
        Me.optTableView.UseVisualStyleBackColor = True
        '
        'optPrintPreview
        '
        Me.optPrintPreview.AutoSize = True
        Me.optPrintPreview.Dock = System.Windows.Forms.DockStyle.Left
        Me.optPrintPreview.Location = New System.Drawing.Point(216, 0)
        Me.optPrintPreview.Name = "optPrintPreview"
        Me.optPrintPreview.Size = New System.Drawing.Size(92, 25)
        Me.optPrintPreview.TabIndex = 2
        Me.optPrintPreview.Text = "Xem bản in"
        Me.optPrintPreview.UseVisualStyleBackColor = True
        '
        'dynamicTableLayoutPanel
        '
        Me.dynamicTableLayoutPanel.AutoScroll = True
        Me.dynamicTableLayoutPanel.AutoSize = True
        Me.dynamicTableLayoutPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.dynamicTableLayoutPanel.ColumnCount = 4
        Me.dynamicTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.dynamicTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.dynamicTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.dynamicTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.dynamicTableLayoutPanel.Controls.Add(Me.lblCompany, 0, 0)
        Me.dynamicTableLayoutPanel.Controls.Add(Me.cmbCompany, 1, 0)
        Me.dynamicTableLayoutPanel.Controls.Add(Me.lblReportList, 0, 1)
        Me.dynamicTableLayoutPanel.Controls.Add(Me.pnlReportMode, 2, 1)
        Me.dynamicTableLayoutPanel.Controls.Add(Me.cmbReportList, 1, 1)
        Me.dynamicTableLayoutPanel.Controls.Add(Me.lblReportRange, 0, 2)
        Me.dynamicTableLayoutPanel.Controls.Add(Me.cmbReportRange, 1, 2)
        Me.dynamicTableLayoutPanel.Controls.Add(Me.lblFromDate, 0, 3)
        Me.dynamicTableLayoutPanel.Controls.Add(Me.dtmFromDate, 1, 3)
        Me.dynamicTableLayoutPanel.Controls.Add(Me.lblToDate, 2, 3)
        Me.dynamicTableLayoutPanel.Controls.Add(Me.dtmToDate, 3, 3)
        Me.dynamicTableLayoutPanel.Controls.Add(Me.lblCurrency, 0, 4)
        Me.dynamicTableLayoutPanel.Controls.Add(Me.cmbCurrency, 1, 4)
        Me.dynamicTableLayoutPanel.Controls.Add(Me.chkShowNT, 2, 4)
        Me.dynamicTableLayoutPanel.Controls.Add(Me.lblReportTitle, 0, 5)
        Me.dynamicTableLayoutPanel.Controls.Add(Me.txtReportTitle, 1, 5)
        Me.dynamicTableLayoutPanel.Location = New System.Drawing.Point(0, 0)
        Me.dynamicTableLayoutPanel.Margin = New System.Windows.Forms.Padding(4)
        Me.dynamicTableLayoutPanel.Name = "dynamicTableLayoutPanel"
        Me.dynamicTableLayoutPanel.RowCount = 6
        Me.dynamicTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.dynamicTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.dynamicTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.dynamicTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.dynamicTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.dynamicTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.dynamicTableLayoutPanel.Size = New System.Drawing.Size(793, 182)
        Me.dynamicTableLayoutPanel.TabIndex = 0
        '
        'lblCompany
        '
        Me.lblCompany.AutoSize = True
        Me.lblCompany.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCompany.Location = New System.Drawing.Point(3, 0)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(86, 31)
        Me.lblCompany.TabIndex = 0
        Me.lblCompany.Text = "Đơn vị"
        Me.lblCompany.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbCompany
        '
        Me.cmbCompany.AutoCompletion = True
        Me.cmbCompany.AutoDropDown = True
        Me.cmbCompany.Caption = ""
        Me.cmbCompany.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.dynamicTableLayoutPanel.SetColumnSpan(Me.cmbCompany, 3)
        Me.cmbCompany.DataSourceType = TELDARA.Dictionary.DonViClass.LoadingEnum.Tree
        Me.cmbCompany.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbCompany.DisplayColumns = "TEN_DV:Tên đơn vị;MA_DV:Mã"
        Me.cmbCompany.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbCompany.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbCompany.Images.Add(CType(resources.GetObject("cmbCompany.Images"), System.Drawing.Image))
        Me.cmbCompany.IsBusy = True
        Me.cmbCompany.LinkControl = Nothing
        Me.cmbCompany.LinkControl2 = Nothing
        Me.cmbCompany.LinkControl2Value = Nothing
        Me.cmbCompany.LinkControlValue = Nothing
        Me.cmbCompany.LinkField = "TEN_DV"
        Me.cmbCompany.LinkField2 = Nothing
        Me.cmbCompany.Location = New System.Drawing.Point(95, 3)
        Me.cmbCompany.MatchEntryTimeout = CType(2000, Long)
        Me.cmbCompany.MaxDropDownItems = CType(5, Short)
        Me.cmbCompany.MaxLength = 32767
        Me.cmbCompany.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbCompany.Name = "cmbCompany"
        Me.cmbCompany.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbCompany.Size = New System.Drawing.Size(695, 25)
        Me.cmbCompany.TabIndex = 1
        Me.cmbCompany.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbCompany.PropBag = resources.GetString("cmbCompany.PropBag")
        '
        'lblReportList
        '
        Me.lblReportList.AutoSize = True
        Me.lblReportList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblReportList.Location = New System.Drawing.Point(3, 31)
        Me.lblReportList.Name = "lblReportList"
        Me.lblReportList.Size = New System.Drawing.Size(86, 31)
        Me.lblReportList.TabIndex = 2
        Me.lblReportList.Text = "Mẫu báo cáo"
        Me.lblReportList.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlReportMode
        '
        Me.dynamicTableLayoutPanel.SetColumnSpan(Me.pnlReportMode, 2)
        Me.pnlReportMode.Controls.Add(Me.optPrintPreview)
        Me.pnlReportMode.Controls.Add(Me.optSaveExcel)
        Me.pnlReportMode.Controls.Add(Me.optTableView)
        Me.pnlReportMode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlReportMode.Location = New System.Drawing.Point(411, 34)
        Me.pnlReportMode.Name = "pnlReportMode"
        Me.pnlReportMode.Size = New System.Drawing.Size(379, 25)
        Me.pnlReportMode.TabIndex = 4
        '
        'cmbReportList
        '
        Me.cmbReportList.AutoCompletion = True
        Me.cmbReportList.AutoDropDown = True
        Me.cmbReportList.Caption = ""
        Me.cmbReportList.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbReportList.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbReportList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbReportList.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbReportList.GapHeight = 0
        Me.cmbReportList.Images.Add(CType(resources.GetObject("cmbReportList.Images"), System.Drawing.Image))
        Me.cmbReportList.IsBusy = False
        Me.cmbReportList.LinkControl = Nothing
        Me.cmbReportList.LinkControl2 = Nothing
        Me.cmbReportList.LinkControl2Value = Nothing
        Me.cmbReportList.LinkControlValue = Nothing
        Me.cmbReportList.LinkField = Nothing
        Me.cmbReportList.LinkField2 = Nothing
        Me.cmbReportList.Location = New System.Drawing.Point(95, 34)
        Me.cmbReportList.MatchEntryTimeout = CType(2000, Long)
        Me.cmbReportList.MaxDropDownItems = CType(5, Short)
        Me.cmbReportList.MaxLength = 32767
        Me.cmbReportList.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbReportList.Name = "cmbReportList"
        Me.cmbReportList.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbReportList.Size = New System.Drawing.Size(310, 25)
        Me.cmbReportList.TabIndex = 3
        Me.cmbReportList.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbReportList.PropBag = resources.GetString("cmbReportList.PropBag")
        '
        'lblReportRange
        '
        Me.lblReportRange.AutoSize = True
        Me.lblReportRange.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblReportRange.Location = New System.Drawing.Point(3, 62)
        Me.lblReportRange.Name = "lblReportRange"
        Me.lblReportRange.Size = New System.Drawing.Size(86, 31)
        Me.lblReportRange.TabIndex = 5
        Me.lblReportRange.Text = "&Kỳ báo cáo"
        Me.lblReportRange.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbReportRange
        '
        Me.cmbReportRange.AutoCompletion = True
        Me.cmbReportRange.AutoDropDown = True
        Me.cmbReportRange.Caption = ""
        Me.cmbReportRange.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.dynamicTableLayoutPanel.SetColumnSpan(Me.cmbReportRange, 3)
        Me.cmbReportRange.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbReportRange.DisplayColumns = "TEN_KBC:Kỳ báo cáo;TU_NGAY:Từ ngày;DEN_NGAY:Đến ngày"
        Me.cmbReportRange.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbReportRange.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbReportRange.GapHeight = 0
        Me.cmbReportRange.Images.Add(CType(resources.GetObject("cmbReportRange.Images"), System.Drawing.Image))
        Me.cmbReportRange.IsBusy = True
        Me.cmbReportRange.LinkControl = Nothing
        Me.cmbReportRange.LinkControl2 = Nothing
        Me.cmbReportRange.LinkControl2Value = Nothing
        Me.cmbReportRange.LinkControlValue = Nothing
        Me.cmbReportRange.LinkField = "TEN_KBC"
        Me.cmbReportRange.LinkField2 = Nothing
        Me.cmbReportRange.Location = New System.Drawing.Point(95, 65)
        Me.cmbReportRange.MatchEntryTimeout = CType(2000, Long)
        Me.cmbReportRange.MaxDropDownItems = CType(5, Short)
        Me.cmbReportRange.MaxLength = 32767
        Me.cmbReportRange.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbReportRange.Name = "cmbReportRange"
        Me.cmbReportRange.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbReportRange.Size = New System.Drawing.Size(695, 25)
        Me.cmbReportRange.TabIndex = 6
        Me.cmbReportRange.TU_NGAY = New Date(0)
        Me.cmbReportRange.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbReportRange.PropBag = resources.GetString("cmbReportRange.PropBag")
        '
        'lblFromDate
        '
        Me.lblFromDate.AutoSize = True
        Me.lblFromDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFromDate.Location = New System.Drawing.Point(3, 93)
        Me.lblFromDate.Name = "lblFromDate"
        Me.lblFromDate.Size = New System.Drawing.Size(86, 28)
        Me.lblFromDate.TabIndex = 7
        Me.lblFromDate.Text = "Từ &ngày"
        Me.lblFromDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtmFromDate
        '
        Me.dtmFromDate.Calendar.DayNameLength = 1
        Me.dtmFromDate.Data = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtmFromDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtmFromDate.FormatType = C1.Win.C1Input.FormatTypeEnum.ShortDate
        Me.dtmFromDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtmFromDate.Label = Me.lblFromDate
        Me.dtmFromDate.Location = New System.Drawing.Point(95, 96)
        Me.dtmFromDate.Name = "dtmFromDate"
        Me.dtmFromDate.Size = New System.Drawing.Size(310, 22)
        Me.dtmFromDate.TabIndex = 8
        Me.dtmFromDate.Tag = Nothing
        Me.dtmFromDate.Value = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtmFromDate.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'lblToDate
        '
        Me.lblToDate.AutoSize = True
        Me.lblToDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblToDate.Location = New System.Drawing.Point(411, 93)
        Me.lblToDate.Name = "lblToDate"
        Me.lblToDate.Size = New System.Drawing.Size(63, 28)
        Me.lblToDate.TabIndex = 9
        Me.lblToDate.Text = "Đến ngày"
        Me.lblToDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtmToDate
        '
        Me.dtmToDate.Calendar.DayNameLength = 1
        Me.dtmToDate.Data = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtmToDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtmToDate.FormatType = C1.Win.C1Input.FormatTypeEnum.ShortDate
        Me.dtmToDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtmToDate.Label = Me.lblToDate
        Me.dtmToDate.Location = New System.Drawing.Point(480, 96)
        Me.dtmToDate.Name = "dtmToDate"
        Me.dtmToDate.Size = New System.Drawing.Size(310, 22)
        Me.dtmToDate.TabIndex = 10
        Me.dtmToDate.Tag = Nothing
        Me.dtmToDate.Value = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtmToDate.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'lblCurrency
        '
        Me.lblCurrency.AutoSize = True
        Me.lblCurrency.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCurrency.Location = New System.Drawing.Point(3, 121)
        Me.lblCurrency.Name = "lblCurrency"
        Me.lblCurrency.Size = New System.Drawing.Size(86, 33)
        Me.lblCurrency.TabIndex = 11
        Me.lblCurrency.Text = "Loại t&iền"
        Me.lblCurrency.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbCurrency
        '
        Me.cmbCurrency.AutoCompletion = True
        Me.cmbCurrency.AutoDropDown = True
        Me.cmbCurrency.Caption = ""
        Me.cmbCurrency.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbCurrency.DataSourceWithExtraValue = False
        Me.cmbCurrency.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbCurrency.DisplayColumns = "TEN_TT:Tên tiền tệ;MA_TT:Mã tiền tệ"
        Me.cmbCurrency.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbCurrency.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbCurrency.Images.Add(CType(resources.GetObject("cmbCurrency.Images"), System.Drawing.Image))
        Me.cmbCurrency.IsBusy = True
        Me.cmbCurrency.LinkControl = Nothing
        Me.cmbCurrency.LinkControl2 = Nothing
        Me.cmbCurrency.LinkControl2Value = Nothing
        Me.cmbCurrency.LinkControlValue = Nothing
        Me.cmbCurrency.LinkField = "TEN_TT"
        Me.cmbCurrency.LinkField2 = Nothing
        Me.cmbCurrency.Location = New System.Drawing.Point(96, 125)
        Me.cmbCurrency.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbCurrency.MatchEntryTimeout = CType(2000, Long)
        Me.cmbCurrency.MaxDropDownItems = CType(5, Short)
        Me.cmbCurrency.MaxLength = 32767
        Me.cmbCurrency.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbCurrency.Name = "cmbCurrency"
        Me.cmbCurrency.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbCurrency.Size = New System.Drawing.Size(308, 25)
        Me.cmbCurrency.TabIndex = 12
        Me.cmbCurrency.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbCurrency.PropBag = resources.GetString("cmbCurrency.PropBag")
        '
        'chkShowNT
        '
        Me.chkShowNT.AutoSize = True
        Me.chkShowNT.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dynamicTableLayoutPanel.SetColumnSpan(Me.chkShowNT, 2)
        Me.chkShowNT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowNT.Enabled = False
        Me.chkShowNT.Location = New System.Drawing.Point(411, 124)
        Me.chkShowNT.Name = "chkShowNT"
        Me.chkShowNT.Size = New System.Drawing.Size(379, 27)
        Me.chkShowNT.TabIndex = 13
        Me.chkShowNT.Text = "In tiền ngoại tệ và tiền quy đổi"
        Me.chkShowNT.UseVisualStyleBackColor = False
        Me.chkShowNT.Value = Nothing
        '
        'lblReportTitle
        '
        Me.lblReportTitle.AutoSize = True
        Me.lblReportTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblReportTitle.Location = New System.Drawing.Point(3, 154)
        Me.lblReportTitle.Name = "lblReportTitle"
        Me.lblReportTitle.Size = New System.Drawing.Size(86, 28)
        Me.lblReportTitle.TabIndex = 14
        Me.lblReportTitle.Text = "Tiêu đề in"
        Me.lblReportTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtReportTitle
        '
        Me.txtReportTitle.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.dynamicTableLayoutPanel.SetColumnSpan(Me.txtReportTitle, 3)
        Me.txtReportTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtReportTitle.Location = New System.Drawing.Point(95, 157)
        Me.txtReportTitle.Name = "txtReportTitle"
        Me.txtReportTitle.Size = New System.Drawing.Size(695, 22)
        Me.txtReportTitle.TabIndex = 15
        Me.txtReportTitle.Tag = Nothing
        '
        'JReportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(805, 217)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.dynamicTableLayoutPanel)
        Me.Name = "JReportForm"
        Me.Text = "TELDARA Reporter"
        Me.Title = "FormBaseReport"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.dynamicTableLayoutPanel.ResumeLayout(False)
        Me.dynamicTableLayoutPanel.PerformLayout()
        CType(Me.cmbCompany, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlReportMode.ResumeLayout(False)
        Me.pnlReportMode.PerformLayout()
        CType(Me.cmbReportList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbReportRange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtmFromDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtmToDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbCurrency, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkShowNT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReportTitle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Public WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Public WithEvents btnAccept As System.Windows.Forms.ToolStripButton
    Public WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Public WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Protected WithEvents btnOption As System.Windows.Forms.ToolStripButton
    Protected WithEvents btnStopProcess As System.Windows.Forms.ToolStripButton
    Protected WithEvents ProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Protected WithEvents btnExport As System.Windows.Forms.ToolStripButton
    Public WithEvents optSaveExcel As System.Windows.Forms.RadioButton
    Public WithEvents optTableView As System.Windows.Forms.RadioButton
    Public WithEvents optPrintPreview As System.Windows.Forms.RadioButton
    Public WithEvents dynamicTableLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Public WithEvents lblFromDate As TELDARA.Controls.LabelControl
    Public WithEvents lblToDate As TELDARA.Controls.LabelControl
    Public WithEvents dtmFromDate As TELDARA.Controls.DateControl
    Public WithEvents dtmToDate As TELDARA.Controls.DateControl
    Public WithEvents cmbCurrency As TELDARA.Dictionary.TienTeComboList
    Public WithEvents lblCurrency As TELDARA.Controls.LabelControl
    Public WithEvents lblCompany As TELDARA.Controls.LabelControl
    Public WithEvents lblReportRange As TELDARA.Controls.LabelControl
    Public WithEvents cmbCompany As TELDARA.Dictionary.DonViComboList
    Public WithEvents cmbReportRange As TELDARA.Dictionary.KyBaoCaoComboList
    Public WithEvents cmbReportList As TELDARA.Controls.ComboListControl
    Public WithEvents lblReportList As TELDARA.Controls.LabelControl
    Friend WithEvents pnlReportMode As System.Windows.Forms.Panel
    Friend WithEvents chkShowNT As TELDARA.Controls.CheckBoxControl
    Friend WithEvents txtReportTitle As TELDARA.Controls.TextControl
    Friend WithEvents lblReportTitle As TELDARA.Controls.LabelControl
End Class
