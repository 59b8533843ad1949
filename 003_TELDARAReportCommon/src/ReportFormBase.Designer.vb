<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportFormBase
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportFormBase))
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
        Me.TableLayoutPanelTop = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCurrency = New TELDARA.Controls.LabelControl()
        Me.pnlReportOption = New System.Windows.Forms.Panel()
        Me.chkEnableGroupOn = New TELDARA.Controls.CheckBoxControl()
        Me.chkAccumulated = New TELDARA.Controls.CheckBoxControl()
        Me.txtCaseItem = New TELDARA.Controls.TextControl()
        Me.txtFeeItem = New TELDARA.Controls.TextControl()
        Me.lblReportMode = New TELDARA.Controls.LabelControl()
        Me.txtProduct = New TELDARA.Controls.TextControl()
        Me.cmbReportList = New TELDARA.Controls.ComboListControl()
        Me.txtContact = New TELDARA.Controls.TextControl()
        Me.drdAccount = New TELDARA.Dictionary.TaiKhoanDropDown()
        Me.drdContact = New TELDARA.Dictionary.DoiTuongDropDown()
        Me.lblReportTitle = New TELDARA.Controls.LabelControl()
        Me.drdProduct = New TELDARA.Dictionary.NguonLucDropDown()
        Me.drdFeeItem = New TELDARA.Dictionary.KhoanMucDropDown()
        Me.drdCaseItem = New TELDARA.Dictionary.VuViecDropDown()
        Me.lblCaseItem = New System.Windows.Forms.Label()
        Me.lblFeeItem = New System.Windows.Forms.Label()
        Me.lblProduct = New System.Windows.Forms.Label()
        Me.lblContact = New System.Windows.Forms.Label()
        Me.lblAccount = New System.Windows.Forms.Label()
        Me.lblReportRange = New TELDARA.Controls.LabelControl()
        Me.lblCompany = New TELDARA.Controls.LabelControl()
        Me.drdFactor = New TELDARA.Dictionary.YeuToPhiDropDown()
        Me.lblFactor = New System.Windows.Forms.Label()
        Me.txtFactor = New TELDARA.Controls.TextControl()
        Me.cmbReportRange = New TELDARA.Dictionary.KyBaoCaoComboList()
        Me.cmbCompany = New TELDARA.Dictionary.DonViComboList()
        Me.lblReportList = New TELDARA.Controls.LabelControl()
        Me.txtReportTitle = New TELDARA.Controls.TextControl()
        Me.pnlReportMode = New System.Windows.Forms.Panel()
        Me.chkShowSummaryInDetail = New TELDARA.Controls.CheckBoxControl()
        Me.chkShowNT = New TELDARA.Controls.CheckBoxControl()
        Me.lblResource = New TELDARA.Controls.LabelControl()
        Me.drdResource = New TELDARA.Dictionary.NguonLucDropDown()
        Me.lblWarehouse = New TELDARA.Controls.LabelControl()
        Me.drdWarehouse = New TELDARA.Dictionary.KhoDropDown()
        Me.lblContactGroup = New TELDARA.Controls.LabelControl()
        Me.drdContactGroup = New TELDARA.Dictionary.NhomDoiTuongDropDown()
        Me.lblCategory = New TELDARA.Controls.LabelControl()
        Me.drdCategory = New TELDARA.Dictionary.NhomNguonLucDropDown()
        Me.txtContactGroup = New TELDARA.Controls.TextControl()
        Me.txtCategory = New TELDARA.Controls.TextControl()
        Me.lblResourceGroup = New TELDARA.Controls.LabelControl()
        Me.drdResourceGroup = New TELDARA.Dictionary.NhomNguonLucDropDown()
        Me.lblMatchingAccounts = New TELDARA.Controls.LabelControl()
        Me.txtMatchingAccounts = New TELDARA.Controls.TextControl()
        Me.txtAccount = New TELDARA.Controls.TextControl()
        Me.txtWarehouse = New TELDARA.Controls.TextControl()
        Me.dtmFromDate = New TELDARA.Controls.DateControl()
        Me.lblFromDate = New TELDARA.Controls.LabelControl()
        Me.lblToDate = New TELDARA.Controls.LabelControl()
        Me.dtmToDate = New TELDARA.Controls.DateControl()
        Me.cmbCurrency = New TELDARA.Dictionary.TienTeComboList()
        Me.txtResource = New TELDARA.Controls.TextControl()
        Me.txtResourceGroup = New TELDARA.Controls.TextControl()
        Me.ToolStrip1.SuspendLayout()
        Me.TableLayoutPanelTop.SuspendLayout()
        Me.pnlReportOption.SuspendLayout()
        CType(Me.chkEnableGroupOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAccumulated, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCaseItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFeeItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbReportList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtContact, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.drdAccount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.drdContact, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.drdProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.drdFeeItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.drdCaseItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.drdFactor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFactor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbReportRange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReportTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlReportMode.SuspendLayout()
        CType(Me.chkShowSummaryInDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkShowNT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.drdResource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.drdWarehouse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.drdContactGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.drdCategory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtContactGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCategory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.drdResourceGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMatchingAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAccount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWarehouse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtmFromDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtmToDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbCurrency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtResource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtResourceGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnClose, Me.btnAccept, Me.btnPrint, Me.btnExport, Me.btnOption, Me.btnHelp, Me.ProgressBar1, Me.btnStopProcess})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 561)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.ShowItemToolTips = False
        Me.ToolStrip1.Size = New System.Drawing.Size(760, 25)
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
        Me.optSaveExcel.Size = New System.Drawing.Size(96, 21)
        Me.optSaveExcel.TabIndex = 2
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
        Me.optTableView.Size = New System.Drawing.Size(120, 21)
        Me.optTableView.TabIndex = 1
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
        Me.optPrintPreview.Size = New System.Drawing.Size(92, 21)
        Me.optPrintPreview.TabIndex = 3
        Me.optPrintPreview.Text = "Xem bản in"
        Me.optPrintPreview.UseVisualStyleBackColor = True
        '
        'TableLayoutPanelTop
        '
        Me.TableLayoutPanelTop.AutoScroll = True
        Me.TableLayoutPanelTop.AutoSize = True
        Me.TableLayoutPanelTop.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanelTop.ColumnCount = 4
        Me.TableLayoutPanelTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanelTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanelTop.Controls.Add(Me.lblCurrency, 0, 17)
        Me.TableLayoutPanelTop.Controls.Add(Me.pnlReportOption, 2, 0)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtCaseItem, 2, 10)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtFeeItem, 2, 9)
        Me.TableLayoutPanelTop.Controls.Add(Me.lblReportMode, 0, 18)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtProduct, 2, 8)
        Me.TableLayoutPanelTop.Controls.Add(Me.cmbReportList, 1, 0)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtContact, 2, 7)
        Me.TableLayoutPanelTop.Controls.Add(Me.drdAccount, 1, 5)
        Me.TableLayoutPanelTop.Controls.Add(Me.drdContact, 1, 7)
        Me.TableLayoutPanelTop.Controls.Add(Me.lblReportTitle, 0, 1)
        Me.TableLayoutPanelTop.Controls.Add(Me.drdProduct, 1, 8)
        Me.TableLayoutPanelTop.Controls.Add(Me.drdFeeItem, 1, 9)
        Me.TableLayoutPanelTop.Controls.Add(Me.drdCaseItem, 1, 10)
        Me.TableLayoutPanelTop.Controls.Add(Me.lblCaseItem, 0, 10)
        Me.TableLayoutPanelTop.Controls.Add(Me.lblFeeItem, 0, 9)
        Me.TableLayoutPanelTop.Controls.Add(Me.lblProduct, 0, 8)
        Me.TableLayoutPanelTop.Controls.Add(Me.lblContact, 0, 7)
        Me.TableLayoutPanelTop.Controls.Add(Me.lblAccount, 0, 5)
        Me.TableLayoutPanelTop.Controls.Add(Me.lblReportRange, 0, 3)
        Me.TableLayoutPanelTop.Controls.Add(Me.lblCompany, 0, 2)
        Me.TableLayoutPanelTop.Controls.Add(Me.drdFactor, 1, 11)
        Me.TableLayoutPanelTop.Controls.Add(Me.lblFactor, 0, 11)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtFactor, 2, 11)
        Me.TableLayoutPanelTop.Controls.Add(Me.cmbReportRange, 1, 3)
        Me.TableLayoutPanelTop.Controls.Add(Me.cmbCompany, 1, 2)
        Me.TableLayoutPanelTop.Controls.Add(Me.lblReportList, 0, 0)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtReportTitle, 1, 1)
        Me.TableLayoutPanelTop.Controls.Add(Me.pnlReportMode, 1, 18)
        Me.TableLayoutPanelTop.Controls.Add(Me.chkShowNT, 2, 17)
        Me.TableLayoutPanelTop.Controls.Add(Me.lblResource, 0, 15)
        Me.TableLayoutPanelTop.Controls.Add(Me.drdResource, 1, 15)
        Me.TableLayoutPanelTop.Controls.Add(Me.lblWarehouse, 0, 14)
        Me.TableLayoutPanelTop.Controls.Add(Me.drdWarehouse, 1, 14)
        Me.TableLayoutPanelTop.Controls.Add(Me.lblContactGroup, 0, 12)
        Me.TableLayoutPanelTop.Controls.Add(Me.drdContactGroup, 1, 12)
        Me.TableLayoutPanelTop.Controls.Add(Me.lblCategory, 0, 13)
        Me.TableLayoutPanelTop.Controls.Add(Me.drdCategory, 1, 13)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtContactGroup, 2, 12)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtCategory, 2, 13)
        Me.TableLayoutPanelTop.Controls.Add(Me.lblResourceGroup, 0, 16)
        Me.TableLayoutPanelTop.Controls.Add(Me.drdResourceGroup, 1, 16)
        Me.TableLayoutPanelTop.Controls.Add(Me.lblMatchingAccounts, 0, 6)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtMatchingAccounts, 1, 6)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtAccount, 2, 5)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtWarehouse, 2, 14)
        Me.TableLayoutPanelTop.Controls.Add(Me.dtmFromDate, 1, 4)
        Me.TableLayoutPanelTop.Controls.Add(Me.lblFromDate, 0, 4)
        Me.TableLayoutPanelTop.Controls.Add(Me.lblToDate, 2, 4)
        Me.TableLayoutPanelTop.Controls.Add(Me.dtmToDate, 3, 4)
        Me.TableLayoutPanelTop.Controls.Add(Me.cmbCurrency, 1, 17)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtResource, 2, 15)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtResourceGroup, 2, 16)
        Me.TableLayoutPanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanelTop.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanelTop.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanelTop.Name = "TableLayoutPanelTop"
        Me.TableLayoutPanelTop.RowCount = 21
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelTop.Size = New System.Drawing.Size(760, 533)
        Me.TableLayoutPanelTop.TabIndex = 0
        '
        'lblCurrency
        '
        Me.lblCurrency.AutoSize = True
        Me.lblCurrency.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCurrency.Location = New System.Drawing.Point(3, 476)
        Me.lblCurrency.Name = "lblCurrency"
        Me.lblCurrency.Size = New System.Drawing.Size(113, 30)
        Me.lblCurrency.TabIndex = 48
        Me.lblCurrency.Text = "Loại t&iền"
        Me.lblCurrency.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlReportOption
        '
        Me.TableLayoutPanelTop.SetColumnSpan(Me.pnlReportOption, 2)
        Me.pnlReportOption.Controls.Add(Me.chkEnableGroupOn)
        Me.pnlReportOption.Controls.Add(Me.chkAccumulated)
        Me.pnlReportOption.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlReportOption.Location = New System.Drawing.Point(408, 3)
        Me.pnlReportOption.Name = "pnlReportOption"
        Me.pnlReportOption.Size = New System.Drawing.Size(349, 22)
        Me.pnlReportOption.TabIndex = 2
        '
        'chkEnableGroupOn
        '
        Me.chkEnableGroupOn.AutoSize = True
        Me.chkEnableGroupOn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkEnableGroupOn.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkEnableGroupOn.Location = New System.Drawing.Point(101, 0)
        Me.chkEnableGroupOn.Name = "chkEnableGroupOn"
        Me.chkEnableGroupOn.Size = New System.Drawing.Size(134, 22)
        Me.chkEnableGroupOn.TabIndex = 1
        Me.chkEnableGroupOn.Text = "Hiện nhóm dữ liệu"
        Me.chkEnableGroupOn.UseVisualStyleBackColor = False
        Me.chkEnableGroupOn.Value = False
        '
        'chkAccumulated
        '
        Me.chkAccumulated.AutoSize = True
        Me.chkAccumulated.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkAccumulated.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkAccumulated.Location = New System.Drawing.Point(0, 0)
        Me.chkAccumulated.Name = "chkAccumulated"
        Me.chkAccumulated.Size = New System.Drawing.Size(101, 22)
        Me.chkAccumulated.TabIndex = 0
        Me.chkAccumulated.Text = "Hiện dư cuối"
        Me.chkAccumulated.UseVisualStyleBackColor = False
        Me.chkAccumulated.Value = False
        '
        'txtCaseItem
        '
        Me.TableLayoutPanelTop.SetColumnSpan(Me.txtCaseItem, 2)
        Me.txtCaseItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCaseItem.Location = New System.Drawing.Point(408, 283)
        Me.txtCaseItem.Name = "txtCaseItem"
        Me.txtCaseItem.Size = New System.Drawing.Size(349, 22)
        Me.txtCaseItem.TabIndex = 29
        Me.txtCaseItem.TabStop = False
        Me.txtCaseItem.Tag = Nothing
        '
        'txtFeeItem
        '
        Me.TableLayoutPanelTop.SetColumnSpan(Me.txtFeeItem, 2)
        Me.txtFeeItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFeeItem.Location = New System.Drawing.Point(408, 255)
        Me.txtFeeItem.Name = "txtFeeItem"
        Me.txtFeeItem.Size = New System.Drawing.Size(349, 22)
        Me.txtFeeItem.TabIndex = 26
        Me.txtFeeItem.TabStop = False
        Me.txtFeeItem.Tag = Nothing
        '
        'lblReportMode
        '
        Me.lblReportMode.AutoSize = True
        Me.lblReportMode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblReportMode.Location = New System.Drawing.Point(3, 506)
        Me.lblReportMode.Name = "lblReportMode"
        Me.lblReportMode.Size = New System.Drawing.Size(113, 27)
        Me.lblReportMode.TabIndex = 51
        Me.lblReportMode.Text = "Định &dạng in"
        Me.lblReportMode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtProduct
        '
        Me.TableLayoutPanelTop.SetColumnSpan(Me.txtProduct, 2)
        Me.txtProduct.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtProduct.Location = New System.Drawing.Point(408, 227)
        Me.txtProduct.Name = "txtProduct"
        Me.txtProduct.Size = New System.Drawing.Size(349, 22)
        Me.txtProduct.TabIndex = 23
        Me.txtProduct.TabStop = False
        Me.txtProduct.Tag = Nothing
        '
        'cmbReportList
        '
        Me.cmbReportList.Caption = ""
        Me.cmbReportList.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbReportList.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbReportList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbReportList.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbReportList.EditorFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbReportList.GapHeight = 0
        Me.cmbReportList.Images.Add(CType(resources.GetObject("cmbReportList.Images"), System.Drawing.Image))
        Me.cmbReportList.IsBusy = False
        Me.cmbReportList.LinkControl = Nothing
        Me.cmbReportList.LinkControl2 = Nothing
        Me.cmbReportList.LinkControl2Value = Nothing
        Me.cmbReportList.LinkControlValue = Nothing
        Me.cmbReportList.LinkField = Nothing
        Me.cmbReportList.LinkField2 = Nothing
        Me.cmbReportList.Location = New System.Drawing.Point(122, 3)
        Me.cmbReportList.MatchEntryTimeout = CType(2000, Long)
        Me.cmbReportList.MaxDropDownItems = CType(5, Short)
        Me.cmbReportList.MaxLength = 32767
        Me.cmbReportList.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbReportList.Name = "cmbReportList"
        Me.cmbReportList.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbReportList.Size = New System.Drawing.Size(280, 22)
        Me.cmbReportList.TabIndex = 1
        Me.cmbReportList.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbReportList.PropBag = resources.GetString("cmbReportList.PropBag")
        '
        'txtContact
        '
        Me.TableLayoutPanelTop.SetColumnSpan(Me.txtContact, 2)
        Me.txtContact.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtContact.Location = New System.Drawing.Point(408, 199)
        Me.txtContact.Name = "txtContact"
        Me.txtContact.Size = New System.Drawing.Size(349, 22)
        Me.txtContact.TabIndex = 20
        Me.txtContact.TabStop = False
        Me.txtContact.Tag = Nothing
        '
        'drdAccount
        '
        Me.drdAccount.BIT_LOAI_TK = TELDARA.CoreLib.eTKA.[Default]
        Me.drdAccount.DataSourceSet = Nothing
        Me.drdAccount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.drdAccount.ID = 0
        Me.drdAccount.IdField = "ID_TK"
        Me.drdAccount.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.drdAccount.KeyField = "MA_TK"
        Me.drdAccount.KeyValue = ""
        Me.drdAccount.LinkControl = Nothing
        Me.drdAccount.LinkControlValue = Nothing
        Me.drdAccount.LinkField = "TEN_TK"
        Me.drdAccount.Location = New System.Drawing.Point(122, 143)
        Me.drdAccount.Name = "drdAccount"
        Me.drdAccount.RowInfo = Nothing
        Me.drdAccount.Size = New System.Drawing.Size(280, 22)
        Me.drdAccount.TabIndex = 14
        Me.drdAccount.TableName = "bit1TaiKhoan"
        Me.drdAccount.Tag = Nothing
        Me.drdAccount.Value = ""
        Me.drdAccount.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'drdContact
        '
        Me.drdContact.DataSourceSet = Nothing
        Me.drdContact.Dock = System.Windows.Forms.DockStyle.Fill
        Me.drdContact.FilterString = ""
        Me.drdContact.ID = 0
        Me.drdContact.IdField = "ID_DT"
        Me.drdContact.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.drdContact.KeyField = "MA_DT"
        Me.drdContact.KeyValue = ""
        Me.drdContact.LinkControl = Nothing
        Me.drdContact.LinkControlValue = Nothing
        Me.drdContact.LinkField = "TEN_DT"
        Me.drdContact.Location = New System.Drawing.Point(122, 199)
        Me.drdContact.Name = "drdContact"
        Me.drdContact.RowInfo = Nothing
        Me.drdContact.Size = New System.Drawing.Size(280, 22)
        Me.drdContact.TabIndex = 19
        Me.drdContact.TableName = "bit1DoiTuong"
        Me.drdContact.Tag = Nothing
        Me.drdContact.Value = ""
        Me.drdContact.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'lblReportTitle
        '
        Me.lblReportTitle.AutoSize = True
        Me.lblReportTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblReportTitle.Location = New System.Drawing.Point(3, 28)
        Me.lblReportTitle.Name = "lblReportTitle"
        Me.lblReportTitle.Size = New System.Drawing.Size(113, 28)
        Me.lblReportTitle.TabIndex = 3
        Me.lblReportTitle.Text = "Tiêu đề in"
        Me.lblReportTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblReportTitle.Visible = False
        '
        'drdProduct
        '
        Me.drdProduct.BIT_LOAI_NL = 0
        Me.drdProduct.DataSourceSet = Nothing
        Me.drdProduct.Dock = System.Windows.Forms.DockStyle.Fill
        Me.drdProduct.ID = 0
        Me.drdProduct.IdField = "ID_NL"
        Me.drdProduct.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.drdProduct.KeyField = "MA_NL"
        Me.drdProduct.KeyValue = ""
        Me.drdProduct.LinkControl = Nothing
        Me.drdProduct.LinkControlValue = Nothing
        Me.drdProduct.LinkField = "TEN_NL"
        Me.drdProduct.Location = New System.Drawing.Point(122, 227)
        Me.drdProduct.Name = "drdProduct"
        Me.drdProduct.RowInfo = Nothing
        Me.drdProduct.Size = New System.Drawing.Size(280, 22)
        Me.drdProduct.TabIndex = 22
        Me.drdProduct.TableName = "bit1NguonLuc"
        Me.drdProduct.Tag = Nothing
        Me.drdProduct.Value = ""
        Me.drdProduct.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'drdFeeItem
        '
        Me.drdFeeItem.DataSourceSet = Nothing
        Me.drdFeeItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.drdFeeItem.ID = 0
        Me.drdFeeItem.IdField = "ID_KM"
        Me.drdFeeItem.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.drdFeeItem.KeyField = "MA_KM"
        Me.drdFeeItem.KeyValue = ""
        Me.drdFeeItem.LinkControl = Nothing
        Me.drdFeeItem.LinkControlValue = Nothing
        Me.drdFeeItem.LinkField = "TEN_KM"
        Me.drdFeeItem.Location = New System.Drawing.Point(122, 255)
        Me.drdFeeItem.Name = "drdFeeItem"
        Me.drdFeeItem.RowInfo = Nothing
        Me.drdFeeItem.Size = New System.Drawing.Size(280, 22)
        Me.drdFeeItem.TabIndex = 25
        Me.drdFeeItem.TableName = "bit1KhoanMuc"
        Me.drdFeeItem.Tag = Nothing
        Me.drdFeeItem.Value = ""
        Me.drdFeeItem.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'drdCaseItem
        '
        Me.drdCaseItem.DataSourceSet = Nothing
        Me.drdCaseItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.drdCaseItem.ID = 0
        Me.drdCaseItem.IdField = "ID_VV"
        Me.drdCaseItem.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.drdCaseItem.KeyField = "MA_VV"
        Me.drdCaseItem.KeyValue = ""
        Me.drdCaseItem.LinkControl = Nothing
        Me.drdCaseItem.LinkControlValue = Nothing
        Me.drdCaseItem.LinkField = "TEN_VV"
        Me.drdCaseItem.Location = New System.Drawing.Point(122, 283)
        Me.drdCaseItem.Name = "drdCaseItem"
        Me.drdCaseItem.RowInfo = Nothing
        Me.drdCaseItem.Size = New System.Drawing.Size(280, 22)
        Me.drdCaseItem.TabIndex = 28
        Me.drdCaseItem.TableName = "bit1VuViec"
        Me.drdCaseItem.Tag = Nothing
        Me.drdCaseItem.Value = ""
        Me.drdCaseItem.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'lblCaseItem
        '
        Me.lblCaseItem.AutoSize = True
        Me.lblCaseItem.BackColor = System.Drawing.Color.Transparent
        Me.lblCaseItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCaseItem.Location = New System.Drawing.Point(3, 280)
        Me.lblCaseItem.Name = "lblCaseItem"
        Me.lblCaseItem.Size = New System.Drawing.Size(113, 28)
        Me.lblCaseItem.TabIndex = 27
        Me.lblCaseItem.Text = "Vụ việc"
        Me.lblCaseItem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFeeItem
        '
        Me.lblFeeItem.AutoSize = True
        Me.lblFeeItem.BackColor = System.Drawing.Color.Transparent
        Me.lblFeeItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeeItem.Location = New System.Drawing.Point(3, 252)
        Me.lblFeeItem.Name = "lblFeeItem"
        Me.lblFeeItem.Size = New System.Drawing.Size(113, 28)
        Me.lblFeeItem.TabIndex = 24
        Me.lblFeeItem.Text = "Khoản mục"
        Me.lblFeeItem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblProduct
        '
        Me.lblProduct.AutoSize = True
        Me.lblProduct.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblProduct.Location = New System.Drawing.Point(3, 224)
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.Size = New System.Drawing.Size(113, 28)
        Me.lblProduct.TabIndex = 21
        Me.lblProduct.Text = "Sản phẩm"
        Me.lblProduct.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblContact
        '
        Me.lblContact.AutoSize = True
        Me.lblContact.BackColor = System.Drawing.Color.Transparent
        Me.lblContact.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblContact.Location = New System.Drawing.Point(3, 196)
        Me.lblContact.Name = "lblContact"
        Me.lblContact.Size = New System.Drawing.Size(113, 28)
        Me.lblContact.TabIndex = 18
        Me.lblContact.Text = "Đối tượng"
        Me.lblContact.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAccount
        '
        Me.lblAccount.AutoSize = True
        Me.lblAccount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAccount.Location = New System.Drawing.Point(3, 140)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(113, 28)
        Me.lblAccount.TabIndex = 13
        Me.lblAccount.Text = "Tài &khoản"
        Me.lblAccount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblReportRange
        '
        Me.lblReportRange.AutoSize = True
        Me.lblReportRange.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblReportRange.Location = New System.Drawing.Point(3, 84)
        Me.lblReportRange.Name = "lblReportRange"
        Me.lblReportRange.Size = New System.Drawing.Size(113, 28)
        Me.lblReportRange.TabIndex = 7
        Me.lblReportRange.Text = "&Kỳ báo cáo"
        Me.lblReportRange.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCompany
        '
        Me.lblCompany.AutoSize = True
        Me.lblCompany.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCompany.Location = New System.Drawing.Point(3, 56)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(113, 28)
        Me.lblCompany.TabIndex = 5
        Me.lblCompany.Text = "Đơn vị"
        Me.lblCompany.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'drdFactor
        '
        Me.drdFactor.DataSourceSet = Nothing
        Me.drdFactor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.drdFactor.ID = 0
        Me.drdFactor.IdField = "ID_YTP"
        Me.drdFactor.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.drdFactor.KeyField = "MA_YTP"
        Me.drdFactor.KeyValue = ""
        Me.drdFactor.LinkControl = Nothing
        Me.drdFactor.LinkControlValue = Nothing
        Me.drdFactor.LinkField = "TEN_YTP"
        Me.drdFactor.Location = New System.Drawing.Point(122, 311)
        Me.drdFactor.Name = "drdFactor"
        Me.drdFactor.RowInfo = Nothing
        Me.drdFactor.Size = New System.Drawing.Size(280, 22)
        Me.drdFactor.TabIndex = 31
        Me.drdFactor.TableName = "bit1YeuToPhi"
        Me.drdFactor.Tag = Nothing
        Me.drdFactor.Value = ""
        Me.drdFactor.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'lblFactor
        '
        Me.lblFactor.AutoSize = True
        Me.lblFactor.BackColor = System.Drawing.Color.Transparent
        Me.lblFactor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFactor.Location = New System.Drawing.Point(3, 308)
        Me.lblFactor.Name = "lblFactor"
        Me.lblFactor.Size = New System.Drawing.Size(113, 28)
        Me.lblFactor.TabIndex = 30
        Me.lblFactor.Text = "Yếu tố phí"
        Me.lblFactor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFactor
        '
        Me.TableLayoutPanelTop.SetColumnSpan(Me.txtFactor, 2)
        Me.txtFactor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFactor.Location = New System.Drawing.Point(408, 311)
        Me.txtFactor.Name = "txtFactor"
        Me.txtFactor.Size = New System.Drawing.Size(349, 22)
        Me.txtFactor.TabIndex = 32
        Me.txtFactor.TabStop = False
        Me.txtFactor.Tag = Nothing
        '
        'cmbReportRange
        '
        Me.cmbReportRange.Caption = ""
        Me.cmbReportRange.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.TableLayoutPanelTop.SetColumnSpan(Me.cmbReportRange, 3)
        Me.cmbReportRange.DeadAreaBackColor = System.Drawing.Color.Empty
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
        Me.cmbReportRange.Location = New System.Drawing.Point(122, 87)
        Me.cmbReportRange.MatchEntryTimeout = CType(2000, Long)
        Me.cmbReportRange.MaxDropDownItems = CType(5, Short)
        Me.cmbReportRange.MaxLength = 32767
        Me.cmbReportRange.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbReportRange.Name = "cmbReportRange"
        Me.cmbReportRange.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbReportRange.Size = New System.Drawing.Size(635, 22)
        Me.cmbReportRange.TabIndex = 8
        Me.cmbReportRange.TU_NGAY = New Date(CType(0, Long))
        Me.cmbReportRange.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbReportRange.PropBag = resources.GetString("cmbReportRange.PropBag")
        '
        'cmbCompany
        '
        Me.cmbCompany.Caption = ""
        Me.cmbCompany.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.TableLayoutPanelTop.SetColumnSpan(Me.cmbCompany, 3)
        Me.cmbCompany.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbCompany.DisplayColumns = "TEN_DV:Tên đơn vị;MA_DV:Mã"
        Me.cmbCompany.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbCompany.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbCompany.EditorFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCompany.Images.Add(CType(resources.GetObject("cmbCompany.Images"), System.Drawing.Image))
        Me.cmbCompany.IsBusy = True
        Me.cmbCompany.LinkControl = Nothing
        Me.cmbCompany.LinkControl2 = Nothing
        Me.cmbCompany.LinkControl2Value = Nothing
        Me.cmbCompany.LinkControlValue = Nothing
        Me.cmbCompany.LinkField = "TEN_DV"
        Me.cmbCompany.LinkField2 = Nothing
        Me.cmbCompany.Location = New System.Drawing.Point(122, 59)
        Me.cmbCompany.MatchEntryTimeout = CType(2000, Long)
        Me.cmbCompany.MaxDropDownItems = CType(5, Short)
        Me.cmbCompany.MaxLength = 32767
        Me.cmbCompany.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbCompany.Name = "cmbCompany"
        Me.cmbCompany.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbCompany.Size = New System.Drawing.Size(635, 22)
        Me.cmbCompany.TabIndex = 6
        Me.cmbCompany.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbCompany.PropBag = resources.GetString("cmbCompany.PropBag")
        '
        'lblReportList
        '
        Me.lblReportList.AutoSize = True
        Me.lblReportList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblReportList.Location = New System.Drawing.Point(3, 0)
        Me.lblReportList.Name = "lblReportList"
        Me.lblReportList.Size = New System.Drawing.Size(113, 28)
        Me.lblReportList.TabIndex = 0
        Me.lblReportList.Text = "Mẫu báo cáo"
        Me.lblReportList.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtReportTitle
        '
        Me.txtReportTitle.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TableLayoutPanelTop.SetColumnSpan(Me.txtReportTitle, 3)
        Me.txtReportTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtReportTitle.Location = New System.Drawing.Point(122, 31)
        Me.txtReportTitle.Name = "txtReportTitle"
        Me.txtReportTitle.Size = New System.Drawing.Size(635, 22)
        Me.txtReportTitle.TabIndex = 4
        Me.txtReportTitle.Tag = Nothing
        Me.txtReportTitle.Visible = False
        '
        'pnlReportMode
        '
        Me.TableLayoutPanelTop.SetColumnSpan(Me.pnlReportMode, 3)
        Me.pnlReportMode.Controls.Add(Me.chkShowSummaryInDetail)
        Me.pnlReportMode.Controls.Add(Me.optPrintPreview)
        Me.pnlReportMode.Controls.Add(Me.optSaveExcel)
        Me.pnlReportMode.Controls.Add(Me.optTableView)
        Me.pnlReportMode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlReportMode.Location = New System.Drawing.Point(122, 509)
        Me.pnlReportMode.Name = "pnlReportMode"
        Me.pnlReportMode.Size = New System.Drawing.Size(635, 21)
        Me.pnlReportMode.TabIndex = 52
        '
        'chkShowSummaryInDetail
        '
        Me.chkShowSummaryInDetail.AutoSize = True
        Me.chkShowSummaryInDetail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkShowSummaryInDetail.Dock = System.Windows.Forms.DockStyle.Right
        Me.chkShowSummaryInDetail.Location = New System.Drawing.Point(470, 0)
        Me.chkShowSummaryInDetail.Name = "chkShowSummaryInDetail"
        Me.chkShowSummaryInDetail.Size = New System.Drawing.Size(165, 21)
        Me.chkShowSummaryInDetail.TabIndex = 0
        Me.chkShowSummaryInDetail.Text = "Hiện đầu kỳ trong bảng"
        Me.chkShowSummaryInDetail.UseVisualStyleBackColor = False
        Me.chkShowSummaryInDetail.Value = False
        '
        'chkShowNT
        '
        Me.chkShowNT.AutoSize = True
        Me.chkShowNT.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TableLayoutPanelTop.SetColumnSpan(Me.chkShowNT, 2)
        Me.chkShowNT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowNT.Enabled = False
        Me.chkShowNT.Location = New System.Drawing.Point(408, 479)
        Me.chkShowNT.Name = "chkShowNT"
        Me.chkShowNT.Size = New System.Drawing.Size(349, 24)
        Me.chkShowNT.TabIndex = 50
        Me.chkShowNT.Text = "In tiền ngoại tệ và tiền quy đổi"
        Me.chkShowNT.UseVisualStyleBackColor = False
        Me.chkShowNT.Value = Nothing
        '
        'lblResource
        '
        Me.lblResource.AutoSize = True
        Me.lblResource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblResource.Location = New System.Drawing.Point(3, 420)
        Me.lblResource.Name = "lblResource"
        Me.lblResource.Size = New System.Drawing.Size(113, 28)
        Me.lblResource.TabIndex = 42
        Me.lblResource.Text = "Nguồn lực"
        Me.lblResource.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'drdResource
        '
        Me.drdResource.BIT_LOAI_NL = 0
        Me.drdResource.DataSourceSet = Nothing
        Me.drdResource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.drdResource.ID = 0
        Me.drdResource.IdField = "ID_NL"
        Me.drdResource.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.drdResource.KeyField = "MA_NL"
        Me.drdResource.KeyValue = ""
        Me.drdResource.LinkControl = Nothing
        Me.drdResource.LinkControlValue = Nothing
        Me.drdResource.LinkField = "TEN_NL"
        Me.drdResource.Location = New System.Drawing.Point(122, 423)
        Me.drdResource.Name = "drdResource"
        Me.drdResource.RowInfo = Nothing
        Me.drdResource.Size = New System.Drawing.Size(280, 22)
        Me.drdResource.TabIndex = 43
        Me.drdResource.TableName = "bit1NguonLuc"
        Me.drdResource.Tag = Nothing
        Me.drdResource.Value = ""
        Me.drdResource.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'lblWarehouse
        '
        Me.lblWarehouse.AutoSize = True
        Me.lblWarehouse.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblWarehouse.Location = New System.Drawing.Point(3, 392)
        Me.lblWarehouse.Name = "lblWarehouse"
        Me.lblWarehouse.Size = New System.Drawing.Size(113, 28)
        Me.lblWarehouse.TabIndex = 39
        Me.lblWarehouse.Text = "Kho hàng"
        Me.lblWarehouse.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'drdWarehouse
        '
        Me.drdWarehouse.DataSourceSet = Nothing
        Me.drdWarehouse.Dock = System.Windows.Forms.DockStyle.Fill
        Me.drdWarehouse.FilterByUserRight = True
        Me.drdWarehouse.ID = 0
        Me.drdWarehouse.IdField = "ID_KHO"
        Me.drdWarehouse.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.drdWarehouse.KeyField = "MA_KHO"
        Me.drdWarehouse.KeyValue = ""
        Me.drdWarehouse.LinkControl = Nothing
        Me.drdWarehouse.LinkControlValue = Nothing
        Me.drdWarehouse.LinkField = "TEN_KHO"
        Me.drdWarehouse.Location = New System.Drawing.Point(122, 395)
        Me.drdWarehouse.Name = "drdWarehouse"
        Me.drdWarehouse.RowInfo = Nothing
        Me.drdWarehouse.Size = New System.Drawing.Size(280, 22)
        Me.drdWarehouse.TabIndex = 40
        Me.drdWarehouse.TableName = "bit1Kho"
        Me.drdWarehouse.Tag = Nothing
        Me.drdWarehouse.Value = ""
        Me.drdWarehouse.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'lblContactGroup
        '
        Me.lblContactGroup.AutoSize = True
        Me.lblContactGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblContactGroup.Location = New System.Drawing.Point(3, 336)
        Me.lblContactGroup.Name = "lblContactGroup"
        Me.lblContactGroup.Size = New System.Drawing.Size(113, 28)
        Me.lblContactGroup.TabIndex = 33
        Me.lblContactGroup.Text = "Nhóm đối tượng"
        Me.lblContactGroup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'drdContactGroup
        '
        Me.drdContactGroup.DataSourceSet = Nothing
        Me.drdContactGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.drdContactGroup.ID = 0
        Me.drdContactGroup.IdField = "ID_NHOM_DT"
        Me.drdContactGroup.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.drdContactGroup.KeyField = "MA_NHOM_DT"
        Me.drdContactGroup.KeyValue = ""
        Me.drdContactGroup.LinkControl = Nothing
        Me.drdContactGroup.LinkControlValue = Nothing
        Me.drdContactGroup.LinkField = "TEN_NHOM_DT"
        Me.drdContactGroup.Location = New System.Drawing.Point(122, 339)
        Me.drdContactGroup.Name = "drdContactGroup"
        Me.drdContactGroup.RowInfo = Nothing
        Me.drdContactGroup.Size = New System.Drawing.Size(280, 22)
        Me.drdContactGroup.TabIndex = 34
        Me.drdContactGroup.TableName = "bit1NhomDoiTuong"
        Me.drdContactGroup.Tag = Nothing
        Me.drdContactGroup.Value = ""
        Me.drdContactGroup.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'lblCategory
        '
        Me.lblCategory.AutoSize = True
        Me.lblCategory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCategory.Location = New System.Drawing.Point(3, 364)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.Size = New System.Drawing.Size(113, 28)
        Me.lblCategory.TabIndex = 36
        Me.lblCategory.Text = "Nhóm sản phẩm"
        Me.lblCategory.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'drdCategory
        '
        Me.drdCategory.BIT_LOAI_NL = 0
        Me.drdCategory.DataSourceSet = Nothing
        Me.drdCategory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.drdCategory.ID = 0
        Me.drdCategory.IdField = "ID_NHOM_NL"
        Me.drdCategory.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.drdCategory.KeyField = "MA_NHOM_NL"
        Me.drdCategory.KeyValue = ""
        Me.drdCategory.LinkControl = Nothing
        Me.drdCategory.LinkControlValue = Nothing
        Me.drdCategory.LinkField = "TEN_NHOM_NL"
        Me.drdCategory.Location = New System.Drawing.Point(122, 367)
        Me.drdCategory.Name = "drdCategory"
        Me.drdCategory.RowInfo = Nothing
        Me.drdCategory.Size = New System.Drawing.Size(280, 22)
        Me.drdCategory.TabIndex = 37
        Me.drdCategory.TableName = "bit1NguonLucGroup"
        Me.drdCategory.Tag = Nothing
        Me.drdCategory.Value = ""
        Me.drdCategory.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'txtContactGroup
        '
        Me.TableLayoutPanelTop.SetColumnSpan(Me.txtContactGroup, 2)
        Me.txtContactGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtContactGroup.Location = New System.Drawing.Point(408, 339)
        Me.txtContactGroup.Name = "txtContactGroup"
        Me.txtContactGroup.Size = New System.Drawing.Size(349, 22)
        Me.txtContactGroup.TabIndex = 35
        Me.txtContactGroup.TabStop = False
        Me.txtContactGroup.Tag = Nothing
        '
        'txtCategory
        '
        Me.TableLayoutPanelTop.SetColumnSpan(Me.txtCategory, 2)
        Me.txtCategory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCategory.Location = New System.Drawing.Point(408, 367)
        Me.txtCategory.Name = "txtCategory"
        Me.txtCategory.Size = New System.Drawing.Size(349, 22)
        Me.txtCategory.TabIndex = 38
        Me.txtCategory.TabStop = False
        Me.txtCategory.Tag = Nothing
        '
        'lblResourceGroup
        '
        Me.lblResourceGroup.AutoSize = True
        Me.lblResourceGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblResourceGroup.Location = New System.Drawing.Point(3, 448)
        Me.lblResourceGroup.Name = "lblResourceGroup"
        Me.lblResourceGroup.Size = New System.Drawing.Size(113, 28)
        Me.lblResourceGroup.TabIndex = 45
        Me.lblResourceGroup.Text = "Nhóm nguồn lực"
        Me.lblResourceGroup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'drdResourceGroup
        '
        Me.drdResourceGroup.BIT_LOAI_NL = 0
        Me.drdResourceGroup.DataSourceSet = Nothing
        Me.drdResourceGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.drdResourceGroup.ID = 0
        Me.drdResourceGroup.IdField = "ID_NHOM_NL"
        Me.drdResourceGroup.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.drdResourceGroup.KeyField = "MA_NHOM_NL"
        Me.drdResourceGroup.KeyValue = ""
        Me.drdResourceGroup.LinkControl = Nothing
        Me.drdResourceGroup.LinkControlValue = Nothing
        Me.drdResourceGroup.LinkField = "TEN_NHOM_NL"
        Me.drdResourceGroup.Location = New System.Drawing.Point(122, 451)
        Me.drdResourceGroup.Name = "drdResourceGroup"
        Me.drdResourceGroup.RowInfo = Nothing
        Me.drdResourceGroup.Size = New System.Drawing.Size(280, 22)
        Me.drdResourceGroup.TabIndex = 46
        Me.drdResourceGroup.TableName = "bit1NguonLucGroup"
        Me.drdResourceGroup.Tag = Nothing
        Me.drdResourceGroup.Value = ""
        Me.drdResourceGroup.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'lblMatchingAccounts
        '
        Me.lblMatchingAccounts.AutoSize = True
        Me.lblMatchingAccounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMatchingAccounts.Location = New System.Drawing.Point(3, 168)
        Me.lblMatchingAccounts.Name = "lblMatchingAccounts"
        Me.lblMatchingAccounts.Size = New System.Drawing.Size(113, 28)
        Me.lblMatchingAccounts.TabIndex = 16
        Me.lblMatchingAccounts.Text = "Tài khoản đối ứng"
        Me.lblMatchingAccounts.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMatchingAccounts
        '
        Me.TableLayoutPanelTop.SetColumnSpan(Me.txtMatchingAccounts, 3)
        Me.txtMatchingAccounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMatchingAccounts.Location = New System.Drawing.Point(122, 171)
        Me.txtMatchingAccounts.Name = "txtMatchingAccounts"
        Me.txtMatchingAccounts.Size = New System.Drawing.Size(635, 22)
        Me.txtMatchingAccounts.TabIndex = 17
        Me.txtMatchingAccounts.Tag = Nothing
        '
        'txtAccount
        '
        Me.TableLayoutPanelTop.SetColumnSpan(Me.txtAccount, 2)
        Me.txtAccount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAccount.Location = New System.Drawing.Point(408, 143)
        Me.txtAccount.Name = "txtAccount"
        Me.txtAccount.Size = New System.Drawing.Size(349, 22)
        Me.txtAccount.TabIndex = 15
        Me.txtAccount.Tag = Nothing
        '
        'txtWarehouse
        '
        Me.TableLayoutPanelTop.SetColumnSpan(Me.txtWarehouse, 2)
        Me.txtWarehouse.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtWarehouse.Location = New System.Drawing.Point(408, 395)
        Me.txtWarehouse.Name = "txtWarehouse"
        Me.txtWarehouse.Size = New System.Drawing.Size(349, 22)
        Me.txtWarehouse.TabIndex = 41
        Me.txtWarehouse.Tag = Nothing
        '
        'dtmFromDate
        '
        Me.dtmFromDate.Calendar.DayNameLength = 1
        Me.dtmFromDate.Data = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtmFromDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtmFromDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtmFromDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtmFromDate.Label = Me.lblFromDate
        Me.dtmFromDate.Location = New System.Drawing.Point(122, 115)
        Me.dtmFromDate.Name = "dtmFromDate"
        Me.dtmFromDate.Size = New System.Drawing.Size(280, 22)
        Me.dtmFromDate.TabIndex = 10
        Me.dtmFromDate.Tag = Nothing
        Me.dtmFromDate.Value = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtmFromDate.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        '
        'lblFromDate
        '
        Me.lblFromDate.AutoSize = True
        Me.lblFromDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFromDate.Location = New System.Drawing.Point(3, 112)
        Me.lblFromDate.Name = "lblFromDate"
        Me.lblFromDate.Size = New System.Drawing.Size(113, 28)
        Me.lblFromDate.TabIndex = 9
        Me.lblFromDate.Text = "Từ &ngày"
        Me.lblFromDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblToDate
        '
        Me.lblToDate.AutoSize = True
        Me.lblToDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblToDate.Location = New System.Drawing.Point(408, 112)
        Me.lblToDate.Name = "lblToDate"
        Me.lblToDate.Size = New System.Drawing.Size(63, 28)
        Me.lblToDate.TabIndex = 11
        Me.lblToDate.Text = "Đến ngày"
        Me.lblToDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtmToDate
        '
        Me.dtmToDate.Calendar.DayNameLength = 1
        Me.dtmToDate.Data = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtmToDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtmToDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtmToDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtmToDate.Label = Me.lblToDate
        Me.dtmToDate.Location = New System.Drawing.Point(477, 115)
        Me.dtmToDate.Name = "dtmToDate"
        Me.dtmToDate.Size = New System.Drawing.Size(280, 22)
        Me.dtmToDate.TabIndex = 12
        Me.dtmToDate.Tag = Nothing
        Me.dtmToDate.Value = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtmToDate.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        '
        'cmbCurrency
        '
        Me.cmbCurrency.Caption = ""
        Me.cmbCurrency.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbCurrency.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbCurrency.DisplayColumns = "TEN_TT:Tên tiền tệ;MA_TT:Mã tiền tệ"
        Me.cmbCurrency.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbCurrency.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbCurrency.EditorFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCurrency.Images.Add(CType(resources.GetObject("cmbCurrency.Images"), System.Drawing.Image))
        Me.cmbCurrency.IsBusy = True
        Me.cmbCurrency.LinkControl = Nothing
        Me.cmbCurrency.LinkControl2 = Nothing
        Me.cmbCurrency.LinkControl2Value = Nothing
        Me.cmbCurrency.LinkControlValue = Nothing
        Me.cmbCurrency.LinkField = "TEN_TT"
        Me.cmbCurrency.LinkField2 = Nothing
        Me.cmbCurrency.Location = New System.Drawing.Point(123, 480)
        Me.cmbCurrency.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbCurrency.MatchEntryTimeout = CType(2000, Long)
        Me.cmbCurrency.MaxDropDownItems = CType(5, Short)
        Me.cmbCurrency.MaxLength = 32767
        Me.cmbCurrency.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbCurrency.Name = "cmbCurrency"
        Me.cmbCurrency.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbCurrency.Size = New System.Drawing.Size(278, 22)
        Me.cmbCurrency.TabIndex = 49
        Me.cmbCurrency.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbCurrency.PropBag = resources.GetString("cmbCurrency.PropBag")
        '
        'txtResource
        '
        Me.TableLayoutPanelTop.SetColumnSpan(Me.txtResource, 2)
        Me.txtResource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtResource.Location = New System.Drawing.Point(408, 423)
        Me.txtResource.Name = "txtResource"
        Me.txtResource.Size = New System.Drawing.Size(349, 22)
        Me.txtResource.TabIndex = 44
        Me.txtResource.Tag = Nothing
        '
        'txtResourceGroup
        '
        Me.TableLayoutPanelTop.SetColumnSpan(Me.txtResourceGroup, 2)
        Me.txtResourceGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtResourceGroup.Location = New System.Drawing.Point(408, 451)
        Me.txtResourceGroup.Name = "txtResourceGroup"
        Me.txtResourceGroup.Size = New System.Drawing.Size(349, 22)
        Me.txtResourceGroup.TabIndex = 47
        Me.txtResourceGroup.Tag = Nothing
        '
        'ReportFormBase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 586)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.TableLayoutPanelTop)
        Me.Name = "ReportFormBase"
        Me.Text = "TELDARA Reporter"
        Me.Title = "FormBaseReport"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TableLayoutPanelTop.ResumeLayout(False)
        Me.TableLayoutPanelTop.PerformLayout()
        Me.pnlReportOption.ResumeLayout(False)
        Me.pnlReportOption.PerformLayout()
        CType(Me.chkEnableGroupOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAccumulated, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCaseItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFeeItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProduct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbReportList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtContact, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drdAccount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drdContact, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drdProduct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drdFeeItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drdCaseItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drdFactor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFactor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbReportRange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbCompany, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReportTitle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlReportMode.ResumeLayout(False)
        Me.pnlReportMode.PerformLayout()
        CType(Me.chkShowSummaryInDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkShowNT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drdResource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drdWarehouse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drdContactGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drdCategory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtContactGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCategory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drdResourceGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMatchingAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAccount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWarehouse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtmFromDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtmToDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbCurrency, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtResource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtResourceGroup, System.ComponentModel.ISupportInitialize).EndInit()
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
    Public WithEvents TableLayoutPanelTop As System.Windows.Forms.TableLayoutPanel
    Public WithEvents lblFromDate As TELDARA.Controls.LabelControl
    Public WithEvents lblToDate As TELDARA.Controls.LabelControl
    Public WithEvents dtmFromDate As TELDARA.Controls.DateControl
    Public WithEvents dtmToDate As TELDARA.Controls.DateControl
    Public WithEvents cmbCurrency As TELDARA.Dictionary.TienTeComboList
    Public WithEvents lblCurrency As TELDARA.Controls.LabelControl
    Public WithEvents lblReportMode As TELDARA.Controls.LabelControl
    Public WithEvents txtCaseItem As TELDARA.Controls.TextControl
    Public WithEvents txtFeeItem As TELDARA.Controls.TextControl
    Public WithEvents txtProduct As TELDARA.Controls.TextControl
    Public WithEvents txtContact As TELDARA.Controls.TextControl
    Public WithEvents drdAccount As TELDARA.Dictionary.TaiKhoanDropDown
    Public WithEvents drdContact As TELDARA.Dictionary.DoiTuongDropDown
    Public WithEvents drdProduct As TELDARA.Dictionary.NguonLucDropDown
    Public WithEvents drdFeeItem As TELDARA.Dictionary.KhoanMucDropDown
    Public WithEvents drdCaseItem As TELDARA.Dictionary.VuViecDropDown
    Public WithEvents lblCaseItem As System.Windows.Forms.Label
    Public WithEvents lblFeeItem As System.Windows.Forms.Label
    Public WithEvents lblProduct As System.Windows.Forms.Label
    Public WithEvents lblContact As System.Windows.Forms.Label
    Public WithEvents lblAccount As System.Windows.Forms.Label
    Public WithEvents lblCompany As TELDARA.Controls.LabelControl
    Public WithEvents lblReportRange As TELDARA.Controls.LabelControl
    Public WithEvents cmbCompany As TELDARA.Dictionary.DonViComboList
    Public WithEvents cmbReportRange As TELDARA.Dictionary.KyBaoCaoComboList
    Friend WithEvents drdFactor As TELDARA.Dictionary.YeuToPhiDropDown
    Public WithEvents lblFactor As System.Windows.Forms.Label
    Public WithEvents txtFactor As TELDARA.Controls.TextControl
    Public WithEvents cmbReportList As TELDARA.Controls.ComboListControl
    Public WithEvents lblReportList As TELDARA.Controls.LabelControl
    Public WithEvents lblContactGroup As TELDARA.Controls.LabelControl
    Public WithEvents drdContactGroup As TELDARA.Dictionary.NhomDoiTuongDropDown
    Public WithEvents txtContactGroup As TELDARA.Controls.TextControl
    Public WithEvents lblCategory As TELDARA.Controls.LabelControl
    Public WithEvents drdCategory As TELDARA.Dictionary.NhomNguonLucDropDown
    Public WithEvents txtCategory As TELDARA.Controls.TextControl
    Public WithEvents lblMatchingAccounts As TELDARA.Controls.LabelControl
    Public WithEvents txtMatchingAccounts As TELDARA.Controls.TextControl
    Public WithEvents chkAccumulated As TELDARA.Controls.CheckBoxControl
    Public WithEvents chkEnableGroupOn As TELDARA.Controls.CheckBoxControl
    Friend WithEvents lblReportTitle As TELDARA.Controls.LabelControl
    Friend WithEvents txtReportTitle As TELDARA.Controls.TextControl
    Friend WithEvents pnlReportOption As System.Windows.Forms.Panel
    Friend WithEvents pnlReportMode As System.Windows.Forms.Panel
    Friend WithEvents chkShowNT As TELDARA.Controls.CheckBoxControl
    Public WithEvents chkShowSummaryInDetail As TELDARA.Controls.CheckBoxControl
    Friend WithEvents txtWarehouse As TELDARA.Controls.TextControl
    Friend WithEvents lblResource As TELDARA.Controls.LabelControl
    Friend WithEvents drdResource As TELDARA.Dictionary.NguonLucDropDown
    Friend WithEvents lblWarehouse As TELDARA.Controls.LabelControl
    Friend WithEvents drdWarehouse As TELDARA.Dictionary.KhoDropDown
    Friend WithEvents lblResourceGroup As TELDARA.Controls.LabelControl
    Friend WithEvents drdResourceGroup As TELDARA.Dictionary.NhomNguonLucDropDown
    Friend WithEvents txtAccount As TELDARA.Controls.TextControl
    Friend WithEvents txtResource As TELDARA.Controls.TextControl
    Friend WithEvents txtResourceGroup As TELDARA.Controls.TextControl
End Class
