<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TongHopSoLieuForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TongHopSoLieuForm))
        Me.c1gDonVi = New TELDARA.Controls.GridControl()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.c1dDEN_NGAY = New C1.Win.C1Input.C1DateEdit()
        Me.c1dTU_NGAY = New C1.Win.C1Input.C1DateEdit()
        Me.lblDEN_NGAY = New System.Windows.Forms.Label()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.btnCalculate = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.ProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.chkCheckAll = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.c1gDonVi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1dDEN_NGAY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1dTU_NGAY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'c1gDonVi
        '
        Me.c1gDonVi.BypassNonEdit = True
        Me.c1gDonVi.ColumnInfo = resources.GetString("c1gDonVi.ColumnInfo")
        Me.TableLayoutPanel1.SetColumnSpan(Me.c1gDonVi, 3)
        Me.c1gDonVi.CultureCustomize = False
        Me.c1gDonVi.CultureType = TELDARA.Controls.GridControl.enmCultureType.Format_type_it_IT
        Me.c1gDonVi.CurrencyGroupSeparator = ","
        Me.c1gDonVi.DateEditButtons = ""
        Me.c1gDonVi.DateEditorEnabled = True
        Me.c1gDonVi.DecimalDigits = 2
        Me.c1gDonVi.DecimalSeparator = "."
        Me.c1gDonVi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1gDonVi.ExportExcelHotKey = True
        Me.c1gDonVi.ExtendLastCol = True
        Me.c1gDonVi.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.c1gDonVi.IDCol = ""
        Me.c1gDonVi.IsBusy = False
        Me.c1gDonVi.Location = New System.Drawing.Point(103, 53)
        Me.c1gDonVi.Name = "c1gDonVi"
        Me.c1gDonVi.NumericEditButtons = ""
        Me.c1gDonVi.NumericEditorEnabled = True
        Me.c1gDonVi.Rows.DefaultSize = 20
        Me.c1gDonVi.ScrollAutoHide = True
        Me.c1gDonVi.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.c1gDonVi.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
        Me.c1gDonVi.ScrollBarsLeave = System.Windows.Forms.ScrollBars.None
        Me.c1gDonVi.Size = New System.Drawing.Size(654, 368)
        Me.c1gDonVi.StyleInfo = resources.GetString("c1gDonVi.StyleInfo")
        Me.c1gDonVi.TabIndex = 13
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(94, 25)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Từ tháng"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'c1dDEN_NGAY
        '
        Me.c1dDEN_NGAY.AllowSpinLoop = False
        Me.c1dDEN_NGAY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1dDEN_NGAY.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.c1dDEN_NGAY.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dDEN_NGAY.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dDEN_NGAY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1dDEN_NGAY.FormatType = C1.Win.C1Input.FormatTypeEnum.ShortDate
        Me.c1dDEN_NGAY.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1dDEN_NGAY.Location = New System.Drawing.Point(483, 3)
        Me.c1dDEN_NGAY.Name = "c1dDEN_NGAY"
        Me.c1dDEN_NGAY.Size = New System.Drawing.Size(274, 19)
        Me.c1dDEN_NGAY.TabIndex = 4
        Me.c1dDEN_NGAY.Tag = Nothing
        Me.c1dDEN_NGAY.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'c1dTU_NGAY
        '
        Me.c1dTU_NGAY.AllowSpinLoop = False
        Me.c1dTU_NGAY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1dTU_NGAY.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.c1dTU_NGAY.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dTU_NGAY.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dTU_NGAY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1dTU_NGAY.FormatType = C1.Win.C1Input.FormatTypeEnum.ShortDate
        Me.c1dTU_NGAY.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1dTU_NGAY.Location = New System.Drawing.Point(103, 3)
        Me.c1dTU_NGAY.Name = "c1dTU_NGAY"
        Me.c1dTU_NGAY.Size = New System.Drawing.Size(274, 19)
        Me.c1dTU_NGAY.TabIndex = 2
        Me.c1dTU_NGAY.Tag = Nothing
        Me.c1dTU_NGAY.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'lblDEN_NGAY
        '
        Me.lblDEN_NGAY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDEN_NGAY.Location = New System.Drawing.Point(383, 0)
        Me.lblDEN_NGAY.Name = "lblDEN_NGAY"
        Me.lblDEN_NGAY.Size = New System.Drawing.Size(94, 25)
        Me.lblDEN_NGAY.TabIndex = 3
        Me.lblDEN_NGAY.Text = "Đến tháng"
        Me.lblDEN_NGAY.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolStrip
        '
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnClose, Me.btnHelp, Me.btnCalculate, Me.btnPrint, Me.ProgressBar1})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 374)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.ShowItemToolTips = False
        Me.ToolStrip.Size = New System.Drawing.Size(760, 25)
        Me.ToolStrip.TabIndex = 12
        Me.ToolStrip.Text = "ToolStrip"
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
        'btnHelp
        '
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(86, 22)
        Me.btnHelp.Text = "T&rợ giúp(F1)"
        Me.btnHelp.Visible = False
        '
        'btnCalculate
        '
        Me.btnCalculate.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnCalculate.Image = CType(resources.GetObject("btnCalculate.Image"), System.Drawing.Image)
        Me.btnCalculate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCalculate.Name = "btnCalculate"
        Me.btnCalculate.Size = New System.Drawing.Size(72, 22)
        Me.btnCalculate.Text = "Tổng hợp"
        '
        'btnPrint
        '
        Me.btnPrint.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(57, 22)
        Me.btnPrint.Text = "&In(F2)"
        Me.btnPrint.Visible = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.AutoSize = False
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(300, 22)
        Me.ProgressBar1.Visible = False
        '
        'chkCheckAll
        '
        Me.chkCheckAll.AutoSize = True
        Me.chkCheckAll.Checked = True
        Me.chkCheckAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCheckAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkCheckAll.Location = New System.Drawing.Point(103, 28)
        Me.chkCheckAll.Name = "chkCheckAll"
        Me.chkCheckAll.Size = New System.Drawing.Size(274, 19)
        Me.chkCheckAll.TabIndex = 3
        Me.chkCheckAll.Text = "Số dư tài khoản"
        Me.chkCheckAll.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.chkCheckAll, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.c1gDonVi, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.c1dDEN_NGAY, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.c1dTU_NGAY, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDEN_NGAY, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.CheckBox1, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(760, 374)
        Me.TableLayoutPanel1.TabIndex = 14
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(3, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(94, 25)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Loại tổng hợp"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBox1.Location = New System.Drawing.Point(483, 28)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(274, 19)
        Me.CheckBox1.TabIndex = 3
        Me.CheckBox1.Text = "Hàng tồn kho"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(3, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 374)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Đơn vị"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TongHopSoLieuForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.ClientSize = New System.Drawing.Size(760, 396)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.ToolStrip)
        Me.Name = "TongHopSoLieuForm"
        Me.Text = "Tổng hợp và chốt số liệu"
        CType(Me.c1gDonVi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1dDEN_NGAY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1dTU_NGAY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents c1gDonVi As TELDARA.Controls.GridControl
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents c1dDEN_NGAY As C1.Win.C1Input.C1DateEdit
    Friend WithEvents c1dTU_NGAY As C1.Win.C1Input.C1DateEdit
    Friend WithEvents lblDEN_NGAY As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCalculate As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents chkCheckAll As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ToolStripProgressBar
End Class
