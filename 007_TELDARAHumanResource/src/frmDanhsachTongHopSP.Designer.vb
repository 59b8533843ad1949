<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDanhsachTongHopSP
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDanhsachTongHopSP))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.c1dDEN_NGAY = New C1.Win.C1Input.C1DateEdit()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbBophan = New TELDARA.Controls.BitsComboBox()
        Me.c1dTU_NGAY = New C1.Win.C1Input.C1DateEdit()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.btnOK = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.txtCouting = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.c1gPSCT = New TELDARA.Controls.GridControl()
        Me.rdsp = New System.Windows.Forms.RadioButton()
        Me.rdpc = New System.Windows.Forms.RadioButton()
        Me.GroupBox2.SuspendLayout()
        CType(Me.c1dDEN_NGAY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1dTU_NGAY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.c1gPSCT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rdpc)
        Me.GroupBox2.Controls.Add(Me.rdsp)
        Me.GroupBox2.Controls.Add(Me.c1dDEN_NGAY)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.cmbBophan)
        Me.GroupBox2.Controls.Add(Me.c1dTU_NGAY)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(206, 505)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = ""
        '
        'c1dDEN_NGAY
        '
        Me.c1dDEN_NGAY.BorderColor = System.Drawing.Color.FromArgb(177, 187, 198)
        Me.c1dDEN_NGAY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1dDEN_NGAY.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dDEN_NGAY.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dDEN_NGAY.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.c1dDEN_NGAY.Location = New System.Drawing.Point(73, 44)
        Me.c1dDEN_NGAY.Name = "c1dDEN_NGAY"
        Me.c1dDEN_NGAY.Size = New System.Drawing.Size(122, 19)
        Me.c1dDEN_NGAY.TabIndex = 4
        Me.c1dDEN_NGAY.Tag = Nothing
        Me.c1dDEN_NGAY.Value = New Date(2005, 10, 4, 0, 0, 0, 0)
        Me.c1dDEN_NGAY.VisibleButtons = CType(1, C1.Win.C1Input.DropDownControlButtonFlags)
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(4, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 16)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = ""
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(4, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 18)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = ""
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbBophan
        '
        Me.cmbBophan.AutoFillStyle = CType(1, TELDARA.Controls.BitsComboBox.enmAutoFillStyle)
        Me.cmbBophan.BackColor = System.Drawing.Color.White
        Me.cmbBophan.BorderStyle = CType(0, TELDARA.Controls.BitsComboBox.enmBorderStyle)
        Me.cmbBophan.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbBophan.ColumnNum = 1
        Me.cmbBophan.DataColumns = Nothing
        Me.cmbBophan.Datasource = Nothing
        Me.cmbBophan.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbBophan.DropDownBackColor = System.Drawing.Color.FromArgb(193, 210, 238)
        Me.cmbBophan.DropDownForeColor = System.Drawing.Color.Black
        Me.cmbBophan.GridLineColor = System.Drawing.Color.LightGray
        Me.cmbBophan.GridLineHorizontal = False
        Me.cmbBophan.GridLineVertical = False
        Me.cmbBophan.IsBusy = False
        Me.cmbBophan.LoadingType = CType(1, TELDARA.Controls.BitsComboBox.enmDataSourceType)
        Me.cmbBophan.Location = New System.Drawing.Point(73, 69)
        Me.cmbBophan.LockItem = False
        Me.cmbBophan.ManagingFastMouseMoving = True
        Me.cmbBophan.ManagingFastMouseMovingInterval = 30
        Me.cmbBophan.Name = "cmbBophan"
        Me.cmbBophan.SelectedInfo = Nothing
        Me.cmbBophan.SelectedInfo = Nothing
        Me.cmbBophan.Size = New System.Drawing.Size(122, 22)
        Me.cmbBophan.TabIndex = 6
        '
        'c1dTU_NGAY
        '
        Me.c1dTU_NGAY.BorderColor = System.Drawing.Color.FromArgb(177, 187, 198)
        Me.c1dTU_NGAY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1dTU_NGAY.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dTU_NGAY.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dTU_NGAY.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.c1dTU_NGAY.Location = New System.Drawing.Point(73, 19)
        Me.c1dTU_NGAY.Name = "c1dTU_NGAY"
        Me.c1dTU_NGAY.Size = New System.Drawing.Size(122, 19)
        Me.c1dTU_NGAY.TabIndex = 2
        Me.c1dTU_NGAY.Tag = Nothing
        Me.c1dTU_NGAY.Value = New Date(2005, 10, 4, 0, 0, 0, 0)
        Me.c1dTU_NGAY.VisibleButtons = CType(1, C1.Win.C1Input.DropDownControlButtonFlags)
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(4, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 18)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = ""
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStrip
        '
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnClose, Me.btnOK, Me.btnPrint, Me.btnHelp, Me.txtCouting, Me.ToolStripLabel1})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 505)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.ShowItemToolTips = False
        Me.ToolStrip.Size = New System.Drawing.Size(970, 25)
        Me.ToolStrip.TabIndex = 3
        Me.ToolStrip.Text = "ToolStrip"
        '
        'btnClose
        '
        Me.btnClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(53, 22)
        Me.btnClose.Text = ""
        Me.btnClose.ToolTipText = ""
        '
        'btnOK
        '
        Me.btnOK.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(78, 22)
        Me.btnOK.Text = ""
        '
        'btnPrint
        '
        Me.btnPrint.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(57, 22)
        Me.btnPrint.Text = ""
        Me.btnPrint.Visible = False
        '
        'btnHelp
        '
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(86, 22)
        Me.btnHelp.Text = ""
        '
        'txtCouting
        '
        Me.txtCouting.ForeColor = System.Drawing.Color.Red
        Me.txtCouting.Name = "txtCouting"
        Me.txtCouting.Size = New System.Drawing.Size(13, 22)
        Me.txtCouting.Text = ""
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripLabel1.Text = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.c1gPSCT)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(206, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(764, 505)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = ""
        '
        'c1gPSCT
        '
        Me.c1gPSCT.BypassNonEdit = True
        Me.c1gPSCT.ColumnInfo = ""
        Me.c1gPSCT.CultureCustomize = False
        Me.c1gPSCT.CultureType = CType(1, TELDARA.Controls.GridControl.enmCultureType)
        Me.c1gPSCT.CurrencyGroupSeparator = ""
        Me.c1gPSCT.DateEditButtons = ""
        Me.c1gPSCT.DateEditorEnabled = True
        Me.c1gPSCT.DecimalDigits = 2
        Me.c1gPSCT.DecimalSeparator = ""
        Me.c1gPSCT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1gPSCT.ExportExcelHotKey = True
        Me.c1gPSCT.ExtendLastCol = True
        Me.c1gPSCT.IsBusy = False
        Me.c1gPSCT.Location = New System.Drawing.Point(3, 17)
        Me.c1gPSCT.Name = "c1gPSCT"
        Me.c1gPSCT.NumericEditButtons = ""
        Me.c1gPSCT.NumericEditorEnabled = True
        Me.c1gPSCT.Rows.DefaultSize = -1
        Me.c1gPSCT.ScrollAutoHide = True
        Me.c1gPSCT.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.c1gPSCT.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
        Me.c1gPSCT.ScrollBarsLeave = System.Windows.Forms.ScrollBars.None
        Me.c1gPSCT.Size = New System.Drawing.Size(758, 485)
        Me.c1gPSCT.StyleInfo = resources.GetString("c1gPSCT.StyleInfo")
        Me.c1gPSCT.TabIndex = 0
        '
        'rdsp
        '
        Me.rdsp.AutoSize = True
        Me.rdsp.Checked = True
        Me.rdsp.Location = New System.Drawing.Point(12, 107)
        Me.rdsp.Name = "rdsp"
        Me.rdsp.Size = New System.Drawing.Size(137, 19)
        Me.rdsp.TabIndex = 7
        Me.rdsp.TabStop = True
        Me.rdsp.Text = ""
        Me.rdsp.UseVisualStyleBackColor = True
        '
        'rdpc
        '
        Me.rdpc.AutoSize = True
        Me.rdpc.Location = New System.Drawing.Point(12, 135)
        Me.rdpc.Name = "rdpc"
        Me.rdpc.Size = New System.Drawing.Size(125, 19)
        Me.rdpc.TabIndex = 7
        Me.rdpc.Text = ""
        Me.rdpc.UseVisualStyleBackColor = True
        '
        'frmDanhsachTongHopSP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(970, 530)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.ToolStrip)
        Me.KeyPreview = True
        Me.Name = "frmDanhsachTongHopSP"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.c1dDEN_NGAY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1dTU_NGAY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.c1gPSCT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents c1dDEN_NGAY As C1.Win.C1Input.C1DateEdit
    Friend WithEvents c1dTU_NGAY As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOK As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmbBophan As TELDARA.Controls.BitsComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCouting As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents c1gPSCT As TELDARA.Controls.GridControl
    Friend WithEvents rdpc As System.Windows.Forms.RadioButton
    Friend WithEvents rdsp As System.Windows.Forms.RadioButton
End Class
