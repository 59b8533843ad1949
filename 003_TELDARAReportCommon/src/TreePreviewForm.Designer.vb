<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TreePreviewForm
	Inherits TELDARA.CoreLib.FormBase16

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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TreePreviewForm))
		Me.lblRender = New System.Windows.Forms.Label()
		Me.lblReportMessage = New System.Windows.Forms.Label()
		Me.ToolStrip = New System.Windows.Forms.ToolStrip()
		Me.btnCalc = New System.Windows.Forms.ToolStripButton()
		Me.btnBitsOption = New System.Windows.Forms.ToolStripButton()
		Me.btnBitsHelp = New System.Windows.Forms.ToolStripButton()
		Me.btnExportExcel = New System.Windows.Forms.ToolStripButton()
		Me.btnExportXmlExcel = New System.Windows.Forms.ToolStripButton()
		Me.btnSearch = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
		Me.btnClose = New System.Windows.Forms.ToolStripButton()
		Me.lblSoBanGhi = New System.Windows.Forms.ToolStripLabel()
		Me.btnPrint = New System.Windows.Forms.ToolStripButton()
		Me.c1gData = New TELDARA.Controls.GridControl()
		Me.varTITLE = New System.Windows.Forms.Label()
		Me.lblSubTitle = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.OpeningBalanceEdit = New C1.Win.C1Input.C1NumericEdit()
		Me.DebitAmountEdit = New C1.Win.C1Input.C1NumericEdit()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.CreditAmountEdit = New C1.Win.C1Input.C1NumericEdit()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.ClosingBalanceEdit = New C1.Win.C1Input.C1NumericEdit()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.grpDauKy = New System.Windows.Forms.GroupBox()
		Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
		Me.ToolStrip.SuspendLayout()
		CType(Me.c1gData, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.OpeningBalanceEdit, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DebitAmountEdit, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.CreditAmountEdit, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ClosingBalanceEdit, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.grpDauKy.SuspendLayout()
		Me.TableLayoutPanel1.SuspendLayout()
		Me.SuspendLayout()
		'
		'lblRender
		'
		Me.lblRender.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.lblRender.BackColor = System.Drawing.Color.White
		Me.lblRender.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblRender.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblRender.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.lblRender.Image = CType(resources.GetObject("lblRender.Image"), System.Drawing.Image)
		Me.lblRender.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.lblRender.Location = New System.Drawing.Point(289, 247)
		Me.lblRender.Name = "lblRender"
		Me.lblRender.Size = New System.Drawing.Size(439, 48)
		Me.lblRender.TabIndex = 6
		Me.lblRender.Tag = "Chương trình đang hoàn thành trang {0}.Xin quý vị chờ trong giây lát . . ."
		Me.lblRender.Text = "Chương trình đang tải dữ liệu. Xin quý vị chờ trong giây lát . . ." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Nhấn phím ESC để dừng báo cáo)"
		Me.lblRender.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.lblRender.Visible = False
		'
		'lblReportMessage
		'
		Me.lblReportMessage.AutoSize = True
		Me.lblReportMessage.BackColor = System.Drawing.Color.Red
		Me.lblReportMessage.ForeColor = System.Drawing.Color.White
		Me.lblReportMessage.Location = New System.Drawing.Point(12, 9)
		Me.lblReportMessage.Name = "lblReportMessage"
		Me.lblReportMessage.Size = New System.Drawing.Size(98, 15)
		Me.lblReportMessage.TabIndex = 8
		Me.lblReportMessage.Text = "Report Message"
		Me.lblReportMessage.Visible = False
		'
		'ToolStrip
		'
		Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.ToolStrip.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnCalc, Me.btnBitsOption, Me.btnBitsHelp, Me.btnExportExcel, Me.btnExportXmlExcel, Me.btnSearch, Me.ToolStripSeparator1, Me.btnClose, Me.lblSoBanGhi, Me.btnPrint})
		Me.ToolStrip.Location = New System.Drawing.Point(0, 518)
		Me.ToolStrip.Name = "ToolStrip"
		Me.ToolStrip.ShowItemToolTips = False
		Me.ToolStrip.Size = New System.Drawing.Size(1016, 25)
		Me.ToolStrip.TabIndex = 9
		Me.ToolStrip.Text = "ToolStrip"
		'
		'btnCalc
		'
		Me.btnCalc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.btnCalc.Image = CType(resources.GetObject("btnCalc.Image"), System.Drawing.Image)
		Me.btnCalc.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.btnCalc.Name = "btnCalc"
		Me.btnCalc.Size = New System.Drawing.Size(23, 22)
		Me.btnCalc.Text = "ToolStripButton1"
		'
		'btnBitsOption
		'
		Me.btnBitsOption.Image = CType(resources.GetObject("btnBitsOption.Image"), System.Drawing.Image)
		Me.btnBitsOption.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.btnBitsOption.Name = "btnBitsOption"
		Me.btnBitsOption.Size = New System.Drawing.Size(91, 22)
		Me.btnBitsOption.Text = "Tùy &chọn[F9]"
		Me.btnBitsOption.Visible = False
		'
		'btnBitsHelp
		'
		Me.btnBitsHelp.Image = CType(resources.GetObject("btnBitsHelp.Image"), System.Drawing.Image)
		Me.btnBitsHelp.ImageTransparentColor = System.Drawing.Color.Black
		Me.btnBitsHelp.Name = "btnBitsHelp"
		Me.btnBitsHelp.Size = New System.Drawing.Size(86, 22)
		Me.btnBitsHelp.Text = "T&rợ giúp[F1]"
		Me.btnBitsHelp.Visible = False
		'
		'btnExportExcel
		'
		Me.btnExportExcel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.btnExportExcel.Image = CType(resources.GetObject("btnExportExcel.Image"), System.Drawing.Image)
		Me.btnExportExcel.ImageTransparentColor = System.Drawing.Color.Black
		Me.btnExportExcel.Name = "btnExportExcel"
		Me.btnExportExcel.Size = New System.Drawing.Size(23, 22)
		Me.btnExportExcel.Text = "&Excel[F12]"
		Me.btnExportExcel.ToolTipText = "Kết xuất EXCEL dạng bảng"
		'
		'btnExportXmlExcel
		'
		Me.btnExportXmlExcel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.btnExportXmlExcel.Image = CType(resources.GetObject("btnExportXmlExcel.Image"), System.Drawing.Image)
		Me.btnExportXmlExcel.ImageTransparentColor = System.Drawing.Color.Black
		Me.btnExportXmlExcel.Name = "btnExportXmlExcel"
		Me.btnExportXmlExcel.Size = New System.Drawing.Size(23, 22)
		Me.btnExportXmlExcel.Text = "&Lưu Excel(Express)"
		'
		'btnSearch
		'
		Me.btnSearch.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
		Me.btnSearch.ImageTransparentColor = System.Drawing.Color.Black
		Me.btnSearch.Name = "btnSearch"
		Me.btnSearch.Size = New System.Drawing.Size(110, 22)
		Me.btnSearch.Text = "&Tìm chứng từ[F7]"
		'
		'ToolStripSeparator1
		'
		Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
		Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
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
		'lblSoBanGhi
		'
		Me.lblSoBanGhi.Name = "lblSoBanGhi"
		Me.lblSoBanGhi.Size = New System.Drawing.Size(57, 22)
		Me.lblSoBanGhi.Text = "Số bản ghi"
		'
		'btnPrint
		'
		Me.btnPrint.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
		Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
		Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Black
		Me.btnPrint.Name = "btnPrint"
		Me.btnPrint.Size = New System.Drawing.Size(57, 22)
		Me.btnPrint.Text = "&In(F2)"
		'
		'c1gData
		'
		Me.c1gData.AllowFiltering = True
		Me.c1gData.AutoClipboard = True
		Me.c1gData.BypassNonEdit = True
		Me.c1gData.ColumnInfo = "10,1,0,0,0,100,Columns:0{Width:20;}" & Global.Microsoft.VisualBasic.ChrW(9)
		Me.c1gData.CultureCustomize = False
		Me.c1gData.CultureType = TELDARA.Controls.GridControl.enmCultureType.CustomFormat
		Me.c1gData.CurrencyGroupSeparator = ","
		Me.c1gData.DateEditButtons = ""
		Me.c1gData.DateEditorEnabled = True
		Me.c1gData.DecimalDigits = 2
		Me.c1gData.DecimalSeparator = "."
		Me.c1gData.Dock = System.Windows.Forms.DockStyle.Fill
		Me.c1gData.ExportExcelHotKey = True
		Me.c1gData.Font = New System.Drawing.Font("Arial", 9.0!)
		Me.c1gData.IDCol = ""
		Me.c1gData.IsBusy = False
		Me.c1gData.Location = New System.Drawing.Point(0, 112)
		Me.c1gData.Name = "c1gData"
		Me.c1gData.NumericEditButtons = ""
		Me.c1gData.NumericEditorEnabled = True
		Me.c1gData.Rows.DefaultSize = 20
		Me.c1gData.ScrollAutoHide = True
		Me.c1gData.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.c1gData.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
		Me.c1gData.ScrollBarsLeave = System.Windows.Forms.ScrollBars.None
		Me.c1gData.ShowCursor = True
		Me.c1gData.Size = New System.Drawing.Size(1016, 406)
		Me.c1gData.StyleInfo = resources.GetString("c1gData.StyleInfo")
		Me.c1gData.TabIndex = 10
		'
		'varTITLE
		'
		Me.varTITLE.Dock = System.Windows.Forms.DockStyle.Top
		Me.varTITLE.Font = New System.Drawing.Font("Times New Roman", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.varTITLE.Location = New System.Drawing.Point(0, 0)
		Me.varTITLE.Name = "varTITLE"
		Me.varTITLE.Size = New System.Drawing.Size(1016, 44)
		Me.varTITLE.TabIndex = 11
		Me.varTITLE.Text = "TIÊU ĐỀ"
		Me.varTITLE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lblSubTitle
		'
		Me.lblSubTitle.Dock = System.Windows.Forms.DockStyle.Top
		Me.lblSubTitle.Location = New System.Drawing.Point(0, 44)
		Me.lblSubTitle.Name = "lblSubTitle"
		Me.lblSubTitle.Size = New System.Drawing.Size(1016, 23)
		Me.lblSubTitle.TabIndex = 12
		Me.lblSubTitle.Tag = "({0})"
		Me.lblSubTitle.Text = "Tiêu đề phụ"
		Me.lblSubTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Label1.Location = New System.Drawing.Point(3, 0)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(44, 25)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Đầu kỳ"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'OpeningBalanceEdit
		'
		Me.OpeningBalanceEdit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.OpeningBalanceEdit.Calculator.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.OpeningBalanceEdit.Calculator.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
		Me.OpeningBalanceEdit.Calculator.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
		Me.OpeningBalanceEdit.CustomFormat = TELDARA.CoreLib.App.NumericFormat
		Me.OpeningBalanceEdit.Dock = System.Windows.Forms.DockStyle.Fill
		Me.OpeningBalanceEdit.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
		Me.OpeningBalanceEdit.ImagePadding = New System.Windows.Forms.Padding(0)
		Me.OpeningBalanceEdit.Location = New System.Drawing.Point(53, 3)
		Me.OpeningBalanceEdit.Name = "OpeningBalanceEdit"
		Me.OpeningBalanceEdit.Size = New System.Drawing.Size(172, 19)
		Me.OpeningBalanceEdit.TabIndex = 1
		Me.OpeningBalanceEdit.Tag = Nothing
		Me.OpeningBalanceEdit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.OpeningBalanceEdit.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
		'
		'DebitAmountEdit
		'
		Me.DebitAmountEdit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.DebitAmountEdit.Calculator.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.DebitAmountEdit.Calculator.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
		Me.DebitAmountEdit.Calculator.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
		Me.DebitAmountEdit.CustomFormat = TELDARA.CoreLib.App.NumericFormat
		Me.DebitAmountEdit.Dock = System.Windows.Forms.DockStyle.Fill
		Me.DebitAmountEdit.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
		Me.DebitAmountEdit.ImagePadding = New System.Windows.Forms.Padding(0)
		Me.DebitAmountEdit.Location = New System.Drawing.Point(321, 3)
		Me.DebitAmountEdit.Name = "DebitAmountEdit"
		Me.DebitAmountEdit.Size = New System.Drawing.Size(172, 19)
		Me.DebitAmountEdit.TabIndex = 3
		Me.DebitAmountEdit.Tag = Nothing
		Me.DebitAmountEdit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.DebitAmountEdit.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Label2.Location = New System.Drawing.Point(231, 0)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(84, 25)
		Me.Label2.TabIndex = 2
		Me.Label2.Text = "Phát sinh nợ"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'CreditAmountEdit
		'
		Me.CreditAmountEdit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.CreditAmountEdit.Calculator.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.CreditAmountEdit.Calculator.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
		Me.CreditAmountEdit.Calculator.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
		Me.CreditAmountEdit.CustomFormat = TELDARA.CoreLib.App.NumericFormat
		Me.CreditAmountEdit.Dock = System.Windows.Forms.DockStyle.Fill
		Me.CreditAmountEdit.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
		Me.CreditAmountEdit.ImagePadding = New System.Windows.Forms.Padding(0)
		Me.CreditAmountEdit.Location = New System.Drawing.Point(589, 3)
		Me.CreditAmountEdit.Name = "CreditAmountEdit"
		Me.CreditAmountEdit.Size = New System.Drawing.Size(172, 19)
		Me.CreditAmountEdit.TabIndex = 5
		Me.CreditAmountEdit.Tag = Nothing
		Me.CreditAmountEdit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.CreditAmountEdit.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Label3.Location = New System.Drawing.Point(499, 0)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(84, 25)
		Me.Label3.TabIndex = 4
		Me.Label3.Text = "Phát sinh có"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'ClosingBalanceEdit
		'
		Me.ClosingBalanceEdit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.ClosingBalanceEdit.Calculator.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.ClosingBalanceEdit.Calculator.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
		Me.ClosingBalanceEdit.Calculator.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
		Me.ClosingBalanceEdit.CustomFormat = TELDARA.CoreLib.App.NumericFormat
		Me.ClosingBalanceEdit.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ClosingBalanceEdit.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
		Me.ClosingBalanceEdit.ImagePadding = New System.Windows.Forms.Padding(0)
		Me.ClosingBalanceEdit.Location = New System.Drawing.Point(832, 3)
		Me.ClosingBalanceEdit.Name = "ClosingBalanceEdit"
		Me.ClosingBalanceEdit.Size = New System.Drawing.Size(175, 19)
		Me.ClosingBalanceEdit.TabIndex = 7
		Me.ClosingBalanceEdit.Tag = Nothing
		Me.ClosingBalanceEdit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ClosingBalanceEdit.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Label4.Location = New System.Drawing.Point(767, 0)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(59, 25)
		Me.Label4.TabIndex = 6
		Me.Label4.Text = "Cuối kỳ"
		Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'grpDauKy
		'
		Me.grpDauKy.Controls.Add(Me.TableLayoutPanel1)
		Me.grpDauKy.Dock = System.Windows.Forms.DockStyle.Top
		Me.grpDauKy.Location = New System.Drawing.Point(0, 67)
		Me.grpDauKy.Name = "grpDauKy"
		Me.grpDauKy.Size = New System.Drawing.Size(1016, 45)
		Me.grpDauKy.TabIndex = 14
		Me.grpDauKy.TabStop = False
		Me.grpDauKy.Text = "Thông tin đầu kỳ"
		'
		'TableLayoutPanel1
		'
		Me.TableLayoutPanel1.ColumnCount = 8
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
		Me.TableLayoutPanel1.Controls.Add(Me.ClosingBalanceEdit, 7, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.Label4, 6, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.OpeningBalanceEdit, 1, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.CreditAmountEdit, 5, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.Label2, 2, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.Label3, 4, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.DebitAmountEdit, 3, 0)
		Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 17)
		Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
		Me.TableLayoutPanel1.RowCount = 2
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel1.Size = New System.Drawing.Size(1010, 25)
		Me.TableLayoutPanel1.TabIndex = 15
		'
		'TreePreviewForm
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
		Me.ClientSize = New System.Drawing.Size(1016, 543)
		Me.Controls.Add(Me.lblRender)
		Me.Controls.Add(Me.lblReportMessage)
		Me.Controls.Add(Me.c1gData)
		Me.Controls.Add(Me.ToolStrip)
		Me.Controls.Add(Me.grpDauKy)
		Me.Controls.Add(Me.lblSubTitle)
		Me.Controls.Add(Me.varTITLE)
		Me.Name = "TreePreviewForm"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Tag = "{0} - [F2] In báo cáo ra máy in"
		Me.Text = "TELDARA Print Preview - [F2: In báo cáo] | [F7: Tìm chứng từ] | [F12: Lưu ra" &
    " file]"
		Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
		Me.ToolStrip.ResumeLayout(False)
		Me.ToolStrip.PerformLayout()
		CType(Me.c1gData, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.OpeningBalanceEdit, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DebitAmountEdit, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.CreditAmountEdit, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ClosingBalanceEdit, System.ComponentModel.ISupportInitialize).EndInit()
		Me.grpDauKy.ResumeLayout(False)
		Me.TableLayoutPanel1.ResumeLayout(False)
		Me.TableLayoutPanel1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents lblRender As System.Windows.Forms.Label
	Friend WithEvents lblReportMessage As System.Windows.Forms.Label
	Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
	Friend WithEvents btnCalc As System.Windows.Forms.ToolStripButton
	Friend WithEvents btnBitsOption As System.Windows.Forms.ToolStripButton
	Friend WithEvents btnBitsHelp As System.Windows.Forms.ToolStripButton
	Friend WithEvents btnSearch As System.Windows.Forms.ToolStripButton
	Friend WithEvents btnExportExcel As System.Windows.Forms.ToolStripButton
	Friend WithEvents btnExportXmlExcel As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
	Friend WithEvents c1gData As TELDARA.Controls.GridControl
	Friend WithEvents varTITLE As System.Windows.Forms.Label
	Friend WithEvents lblSubTitle As System.Windows.Forms.Label
	Friend WithEvents lblSoBanGhi As System.Windows.Forms.ToolStripLabel
	Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
	Friend WithEvents Label1 As Label
	Friend WithEvents OpeningBalanceEdit As C1.Win.C1Input.C1NumericEdit
	Friend WithEvents DebitAmountEdit As C1.Win.C1Input.C1NumericEdit
	Friend WithEvents Label2 As Label
	Friend WithEvents CreditAmountEdit As C1.Win.C1Input.C1NumericEdit
	Friend WithEvents Label3 As Label
	Friend WithEvents ClosingBalanceEdit As C1.Win.C1Input.C1NumericEdit
	Friend WithEvents Label4 As Label
	Friend WithEvents grpDauKy As GroupBox
	Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
End Class
