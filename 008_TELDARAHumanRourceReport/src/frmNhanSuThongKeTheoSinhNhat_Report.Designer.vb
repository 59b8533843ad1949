<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNhanSuThongKeTheoSinhNhat_Report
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

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNhanSuThongKeTheoSinhNhat_Report))
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.btnOK = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.c1dDEN_NGAY = New C1.Win.C1Input.C1DateEdit()
        Me.txtTITLE2 = New System.Windows.Forms.TextBox()
        Me.c1dTU_NGAY = New C1.Win.C1Input.C1DateEdit()
        Me.c1ddMA_BP2 = New C1.Win.C1Input.C1DropDownControl()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTEN_DT2 = New System.Windows.Forms.TextBox()
        Me.txtTEN_BP2 = New System.Windows.Forms.TextBox()
        Me.c1ddMA_DT2 = New C1.Win.C1Input.C1DropDownControl()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rdTIENG_VIET = New System.Windows.Forms.RadioButton()
        Me.rdENGLISH = New System.Windows.Forms.RadioButton()
        Me.ToolStrip.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.c1dDEN_NGAY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1dTU_NGAY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1ddMA_BP2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1ddMA_DT2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnClose, Me.btnOK, Me.btnPrint, Me.btnHelp})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 180)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.ShowItemToolTips = False
        Me.ToolStrip.Size = New System.Drawing.Size(515, 25)
        Me.ToolStrip.TabIndex = 26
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
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rdTIENG_VIET)
        Me.GroupBox2.Controls.Add(Me.rdENGLISH)
        Me.GroupBox2.Controls.Add(Me.c1dDEN_NGAY)
        Me.GroupBox2.Controls.Add(Me.txtTITLE2)
        Me.GroupBox2.Controls.Add(Me.c1dTU_NGAY)
        Me.GroupBox2.Controls.Add(Me.c1ddMA_BP2)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtTEN_DT2)
        Me.GroupBox2.Controls.Add(Me.txtTEN_BP2)
        Me.GroupBox2.Controls.Add(Me.c1ddMA_DT2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(515, 205)
        Me.GroupBox2.TabIndex = 27
        Me.GroupBox2.TabStop = False
        '
        'c1dDEN_NGAY
        '
        Me.c1dDEN_NGAY.FormatType = CType(26, C1.Win.C1Input.FormatTypeEnum)
        Me.c1dDEN_NGAY.Location = New System.Drawing.Point(393, 49)
        Me.c1dDEN_NGAY.Name = "c1dDEN_NGAY"
        Me.c1dDEN_NGAY.Size = New System.Drawing.Size(107, 21)
        Me.c1dDEN_NGAY.TabIndex = 12
        Me.c1dDEN_NGAY.Tag = Nothing
        Me.c1dDEN_NGAY.Value = New Date(2005, 10, 4, 0, 0, 0, 0)
        Me.c1dDEN_NGAY.VisibleButtons = CType(1, C1.Win.C1Input.DropDownControlButtonFlags)
        '
        'txtTITLE2
        '
        Me.txtTITLE2.Location = New System.Drawing.Point(108, 151)
        Me.txtTITLE2.Name = "txtTITLE2"
        Me.txtTITLE2.Size = New System.Drawing.Size(392, 21)
        Me.txtTITLE2.TabIndex = 21
        Me.txtTITLE2.Text = ""
        '
        'c1dTU_NGAY
        '
        Me.c1dTU_NGAY.FormatType = CType(26, C1.Win.C1Input.FormatTypeEnum)
        Me.c1dTU_NGAY.Location = New System.Drawing.Point(111, 49)
        Me.c1dTU_NGAY.Name = "c1dTU_NGAY"
        Me.c1dTU_NGAY.Size = New System.Drawing.Size(107, 21)
        Me.c1dTU_NGAY.TabIndex = 10
        Me.c1dTU_NGAY.Tag = Nothing
        Me.c1dTU_NGAY.Value = New Date(2005, 10, 4, 0, 0, 0, 0)
        Me.c1dTU_NGAY.VisibleButtons = CType(1, C1.Win.C1Input.DropDownControlButtonFlags)
        '
        'c1ddMA_BP2
        '
        Me.c1ddMA_BP2.BackColor = System.Drawing.Color.White
        Me.c1ddMA_BP2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.c1ddMA_BP2.Location = New System.Drawing.Point(110, 85)
        Me.c1ddMA_BP2.MaxLength = 49
        Me.c1ddMA_BP2.Name = "c1ddMA_BP2"
        Me.c1ddMA_BP2.Size = New System.Drawing.Size(107, 21)
        Me.c1ddMA_BP2.TabIndex = 14
        Me.c1ddMA_BP2.Tag = Nothing
        Me.c1ddMA_BP2.VisibleButtons = CType(4, C1.Win.C1Input.DropDownControlButtonFlags)
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(321, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(66, 16)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = ""
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(10, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 18)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = ""
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(7, 155)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 16)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = ""
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(9, 87)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 18)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = ""
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTEN_DT2
        '
        Me.txtTEN_DT2.BackColor = System.Drawing.Color.White
        Me.txtTEN_DT2.ForeColor = System.Drawing.Color.DimGray
        Me.txtTEN_DT2.Location = New System.Drawing.Point(222, 119)
        Me.txtTEN_DT2.Name = "txtTEN_DT2"
        Me.txtTEN_DT2.ReadOnly = True
        Me.txtTEN_DT2.Size = New System.Drawing.Size(280, 21)
        Me.txtTEN_DT2.TabIndex = 18
        '
        'txtTEN_BP2
        '
        Me.txtTEN_BP2.BackColor = System.Drawing.Color.White
        Me.txtTEN_BP2.ForeColor = System.Drawing.Color.DimGray
        Me.txtTEN_BP2.Location = New System.Drawing.Point(222, 86)
        Me.txtTEN_BP2.Name = "txtTEN_BP2"
        Me.txtTEN_BP2.ReadOnly = True
        Me.txtTEN_BP2.Size = New System.Drawing.Size(280, 21)
        Me.txtTEN_BP2.TabIndex = 15
        '
        'c1ddMA_DT2
        '
        Me.c1ddMA_DT2.BackColor = System.Drawing.Color.White
        Me.c1ddMA_DT2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.c1ddMA_DT2.Location = New System.Drawing.Point(110, 118)
        Me.c1ddMA_DT2.MaxLength = 49
        Me.c1ddMA_DT2.Name = "c1ddMA_DT2"
        Me.c1ddMA_DT2.Size = New System.Drawing.Size(107, 21)
        Me.c1ddMA_DT2.TabIndex = 17
        Me.c1ddMA_DT2.Tag = Nothing
        Me.c1ddMA_DT2.VisibleButtons = CType(4, C1.Win.C1Input.DropDownControlButtonFlags)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(9, 120)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 18)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = ""
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rdTIENG_VIET
        '
        Me.rdTIENG_VIET.AutoSize = True
        Me.rdTIENG_VIET.Location = New System.Drawing.Point(323, 12)
        Me.rdTIENG_VIET.Name = "rdTIENG_VIET"
        Me.rdTIENG_VIET.Size = New System.Drawing.Size(79, 19)
        Me.rdTIENG_VIET.TabIndex = 63
        Me.rdTIENG_VIET.TabStop = True
        Me.rdTIENG_VIET.Text = ""
        Me.rdTIENG_VIET.UseVisualStyleBackColor = True
        '
        'rdENGLISH
        '
        Me.rdENGLISH.AutoSize = True
        Me.rdENGLISH.Location = New System.Drawing.Point(435, 12)
        Me.rdENGLISH.Name = "rdENGLISH"
        Me.rdENGLISH.Size = New System.Drawing.Size(67, 19)
        Me.rdENGLISH.TabIndex = 62
        Me.rdENGLISH.TabStop = True
        Me.rdENGLISH.Text = ""
        Me.rdENGLISH.UseVisualStyleBackColor = True
        '
        'frmNhanSuThongKeTheoSinhNhat_Report
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(515, 205)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.GroupBox2)
        Me.KeyPreview = True
        Me.Name = "frmNhanSuThongKeTheoSinhNhat_Report"
        Me.Text = ""
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.c1dDEN_NGAY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1dTU_NGAY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1ddMA_BP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1ddMA_DT2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOK As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents c1dDEN_NGAY As C1.Win.C1Input.C1DateEdit
    Friend WithEvents txtTITLE2 As System.Windows.Forms.TextBox
    Friend WithEvents c1dTU_NGAY As C1.Win.C1Input.C1DateEdit
    Friend WithEvents c1ddMA_BP2 As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTEN_DT2 As System.Windows.Forms.TextBox
    Friend WithEvents txtTEN_BP2 As System.Windows.Forms.TextBox
    Friend WithEvents c1ddMA_DT2 As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rdTIENG_VIET As System.Windows.Forms.RadioButton
    Friend WithEvents rdENGLISH As System.Windows.Forms.RadioButton
End Class
