<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBaoCaoLuongSP
    Inherits TELDARA.CoreLib.FormBase16

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBaoCaoLuongSP))
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.btnOK = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rdTonghop = New System.Windows.Forms.RadioButton()
        Me.rdChitiet = New System.Windows.Forms.RadioButton()
        Me.txtTITLE = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.c1ddMA_DT = New C1.Win.C1Input.C1DropDownControl()
        Me.txtTEN_DT = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.c1ddMA_BP = New C1.Win.C1Input.C1DropDownControl()
        Me.txtTEN_BP = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.c1dDEN_NGAY = New C1.Win.C1Input.C1DateEdit()
        Me.c1dTU_NGAY = New C1.Win.C1Input.C1DateEdit()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ToolStrip.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.c1ddMA_DT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1ddMA_BP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1dDEN_NGAY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1dTU_NGAY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnClose, Me.btnOK, Me.btnPrint, Me.btnHelp})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 165)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.ShowItemToolTips = False
        Me.ToolStrip.Size = New System.Drawing.Size(513, 25)
        Me.ToolStrip.TabIndex = 2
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdTonghop)
        Me.GroupBox1.Controls.Add(Me.rdChitiet)
        Me.GroupBox1.Controls.Add(Me.txtTITLE)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.c1ddMA_DT)
        Me.GroupBox1.Controls.Add(Me.txtTEN_DT)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.c1ddMA_BP)
        Me.GroupBox1.Controls.Add(Me.txtTEN_BP)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.c1dDEN_NGAY)
        Me.GroupBox1.Controls.Add(Me.c1dTU_NGAY)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 27)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(513, 134)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'rdTonghop
        '
        Me.rdTonghop.AutoSize = True
        Me.rdTonghop.Location = New System.Drawing.Point(426, 110)
        Me.rdTonghop.Name = "rdTonghop"
        Me.rdTonghop.Size = New System.Drawing.Size(79, 19)
        Me.rdTonghop.TabIndex = 13
        Me.rdTonghop.Text = ""
        Me.rdTonghop.UseVisualStyleBackColor = True
        '
        'rdChitiet
        '
        Me.rdChitiet.AutoSize = True
        Me.rdChitiet.Checked = True
        Me.rdChitiet.Location = New System.Drawing.Point(349, 110)
        Me.rdChitiet.Name = "rdChitiet"
        Me.rdChitiet.Size = New System.Drawing.Size(64, 19)
        Me.rdChitiet.TabIndex = 12
        Me.rdChitiet.TabStop = True
        Me.rdChitiet.Text = ""
        Me.rdChitiet.UseVisualStyleBackColor = True
        '
        'txtTITLE
        '
        Me.txtTITLE.Location = New System.Drawing.Point(97, 79)
        Me.txtTITLE.Name = "txtTITLE"
        Me.txtTITLE.Size = New System.Drawing.Size(410, 21)
        Me.txtTITLE.TabIndex = 11
        Me.txtTITLE.Text = ""
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(6, 81)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(95, 16)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = ""
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'c1ddMA_DT
        '
        Me.c1ddMA_DT.BorderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.c1ddMA_DT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1ddMA_DT.ErrorInfo.ShowErrorMessage = False
        Me.c1ddMA_DT.Location = New System.Drawing.Point(97, 58)
        Me.c1ddMA_DT.Name = "c1ddMA_DT"
        Me.c1ddMA_DT.Size = New System.Drawing.Size(155, 19)
        Me.c1ddMA_DT.TabIndex = 8
        Me.c1ddMA_DT.Tag = Nothing
        Me.c1ddMA_DT.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.Modal
        '
        'txtTEN_DT
        '
        Me.txtTEN_DT.BackColor = System.Drawing.SystemColors.HighlightText
        Me.txtTEN_DT.ForeColor = System.Drawing.Color.Blue
        Me.txtTEN_DT.Location = New System.Drawing.Point(255, 58)
        Me.txtTEN_DT.Name = "txtTEN_DT"
        Me.txtTEN_DT.ReadOnly = True
        Me.txtTEN_DT.Size = New System.Drawing.Size(251, 21)
        Me.txtTEN_DT.TabIndex = 9
        Me.txtTEN_DT.TabStop = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(7, 61)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 18)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = ""
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'c1ddMA_BP
        '
        Me.c1ddMA_BP.BorderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.c1ddMA_BP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1ddMA_BP.ErrorInfo.ShowErrorMessage = False
        Me.c1ddMA_BP.Location = New System.Drawing.Point(97, 34)
        Me.c1ddMA_BP.Name = "c1ddMA_BP"
        Me.c1ddMA_BP.Size = New System.Drawing.Size(155, 19)
        Me.c1ddMA_BP.TabIndex = 5
        Me.c1ddMA_BP.Tag = Nothing
        Me.c1ddMA_BP.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.Modal
        '
        'txtTEN_BP
        '
        Me.txtTEN_BP.BackColor = System.Drawing.SystemColors.HighlightText
        Me.txtTEN_BP.ForeColor = System.Drawing.Color.Blue
        Me.txtTEN_BP.Location = New System.Drawing.Point(255, 34)
        Me.txtTEN_BP.Name = "txtTEN_BP"
        Me.txtTEN_BP.ReadOnly = True
        Me.txtTEN_BP.Size = New System.Drawing.Size(251, 21)
        Me.txtTEN_BP.TabIndex = 6
        Me.txtTEN_BP.TabStop = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 18)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = ""
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'c1dDEN_NGAY
        '
        Me.c1dDEN_NGAY.BorderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.c1dDEN_NGAY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1dDEN_NGAY.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dDEN_NGAY.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dDEN_NGAY.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.c1dDEN_NGAY.Location = New System.Drawing.Point(349, 11)
        Me.c1dDEN_NGAY.Name = "c1dDEN_NGAY"
        Me.c1dDEN_NGAY.Size = New System.Drawing.Size(157, 19)
        Me.c1dDEN_NGAY.TabIndex = 3
        Me.c1dDEN_NGAY.Tag = Nothing
        Me.c1dDEN_NGAY.Value = New Date(2005, 10, 4, 0, 0, 0, 0)
        Me.c1dDEN_NGAY.VisibleButtons = CType(1, C1.Win.C1Input.DropDownControlButtonFlags)
        '
        'c1dTU_NGAY
        '
        Me.c1dTU_NGAY.BorderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.c1dTU_NGAY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1dTU_NGAY.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dTU_NGAY.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dTU_NGAY.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.c1dTU_NGAY.Location = New System.Drawing.Point(97, 10)
        Me.c1dTU_NGAY.Name = "c1dTU_NGAY"
        Me.c1dTU_NGAY.Size = New System.Drawing.Size(157, 19)
        Me.c1dTU_NGAY.TabIndex = 1
        Me.c1dTU_NGAY.Tag = Nothing
        Me.c1dTU_NGAY.Value = New Date(2005, 10, 4, 0, 0, 0, 0)
        Me.c1dTU_NGAY.VisibleButtons = CType(1, C1.Win.C1Input.DropDownControlButtonFlags)
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 18)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = ""
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(258, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 16)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = ""
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Location = New System.Drawing.Point(0, -7)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(513, 38)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(94, 11)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(306, 24)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = ""
        '
        'frmBaoCaoLuongSP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(513, 190)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ToolStrip)
        Me.KeyPreview = True
        Me.Name = "frmBaoCaoLuongSP"
        Me.Text = ""
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.c1ddMA_DT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1ddMA_BP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1dDEN_NGAY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1dTU_NGAY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOK As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents c1dDEN_NGAY As C1.Win.C1Input.C1DateEdit
    Friend WithEvents c1dTU_NGAY As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents c1ddMA_BP As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents txtTEN_BP As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents c1ddMA_DT As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents txtTEN_DT As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtTITLE As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents rdTonghop As System.Windows.Forms.RadioButton
    Friend WithEvents rdChitiet As System.Windows.Forms.RadioButton
End Class
