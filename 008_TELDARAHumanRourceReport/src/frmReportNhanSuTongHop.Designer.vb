<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportNhanSuTongHop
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
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReportNhanSuTongHop))
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.btnOK = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtTITLE = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtTEN_DT = New System.Windows.Forms.TextBox()
        Me.c1ddMA_DT = New C1.Win.C1Input.C1DropDownControl()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTEN_BP = New System.Windows.Forms.TextBox()
        Me.c1ddMA_BP = New C1.Win.C1Input.C1DropDownControl()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.c1dDEN_NGAY = New C1.Win.C1Input.C1DateEdit()
        Me.c1dTU_NGAY = New C1.Win.C1Input.C1DateEdit()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.rdTIENG_VIET = New System.Windows.Forms.RadioButton()
        Me.rdENGLISH = New System.Windows.Forms.RadioButton()
        Me.ToolStrip.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.c1ddMA_DT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1ddMA_BP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1dDEN_NGAY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1dTU_NGAY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnClose, Me.btnOK, Me.btnPrint, Me.btnHelp})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 157)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.ShowItemToolTips = False
        Me.ToolStrip.Size = New System.Drawing.Size(507, 25)
        Me.ToolStrip.TabIndex = 22
        Me.ToolStrip.Text = "ToolStrip"
        '
        'btnClose
        '
        Me.btnClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(53, 22)
        Me.btnClose.Text = "Quit"
        Me.btnClose.ToolTipText = "Close"
        '
        'btnOK
        '
        Me.btnOK.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(78, 22)
        Me.btnOK.Text = "Xem in"
        '
        'btnPrint
        '
        Me.btnPrint.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(57, 22)
        Me.btnPrint.Text = "Print"
        Me.btnPrint.Visible = False
        '
        'btnHelp
        '
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(86, 22)
        Me.btnHelp.Text = "Trợ giúp"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdTIENG_VIET)
        Me.GroupBox1.Controls.Add(Me.rdENGLISH)
        Me.GroupBox1.Controls.Add(Me.txtTITLE)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtTEN_DT)
        Me.GroupBox1.Controls.Add(Me.c1ddMA_DT)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtTEN_BP)
        Me.GroupBox1.Controls.Add(Me.c1ddMA_BP)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.c1dDEN_NGAY)
        Me.GroupBox1.Controls.Add(Me.c1dTU_NGAY)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(507, 157)
        Me.GroupBox1.TabIndex = 23
        Me.GroupBox1.TabStop = False
        '
        'txtTITLE
        '
        Me.txtTITLE.Location = New System.Drawing.Point(108, 106)
        Me.txtTITLE.Name = "txtTITLE"
        Me.txtTITLE.Size = New System.Drawing.Size(392, 21)
        Me.txtTITLE.TabIndex = 21
        Me.txtTITLE.Text = ""
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(7, 110)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 16)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "Title:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTEN_DT
        '
        Me.txtTEN_DT.BackColor = System.Drawing.Color.White
        Me.txtTEN_DT.ForeColor = System.Drawing.Color.DimGray
        Me.txtTEN_DT.Location = New System.Drawing.Point(222, 77)
        Me.txtTEN_DT.Name = "txtTEN_DT"
        Me.txtTEN_DT.ReadOnly = True
        Me.txtTEN_DT.Size = New System.Drawing.Size(280, 21)
        Me.txtTEN_DT.TabIndex = 18
        '
        'c1ddMA_DT
        '
        Me.c1ddMA_DT.BackColor = System.Drawing.Color.White
        Me.c1ddMA_DT.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.c1ddMA_DT.Location = New System.Drawing.Point(110, 76)
        Me.c1ddMA_DT.MaxLength = 49
        Me.c1ddMA_DT.Name = "c1ddMA_DT"
        Me.c1ddMA_DT.Size = New System.Drawing.Size(107, 21)
        Me.c1ddMA_DT.TabIndex = 17
        Me.c1ddMA_DT.Tag = Nothing
        Me.c1ddMA_DT.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.Modal
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(9, 78)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 18)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Từ ngày:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTEN_BP
        '
        Me.txtTEN_BP.BackColor = System.Drawing.Color.White
        Me.txtTEN_BP.ForeColor = System.Drawing.Color.DimGray
        Me.txtTEN_BP.Location = New System.Drawing.Point(222, 47)
        Me.txtTEN_BP.Name = "txtTEN_BP"
        Me.txtTEN_BP.ReadOnly = True
        Me.txtTEN_BP.Size = New System.Drawing.Size(280, 21)
        Me.txtTEN_BP.TabIndex = 15
        '
        'c1ddMA_BP
        '
        Me.c1ddMA_BP.BackColor = System.Drawing.Color.White
        Me.c1ddMA_BP.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.c1ddMA_BP.Location = New System.Drawing.Point(110, 46)
        Me.c1ddMA_BP.MaxLength = 49
        Me.c1ddMA_BP.Name = "c1ddMA_BP"
        Me.c1ddMA_BP.Size = New System.Drawing.Size(107, 21)
        Me.c1ddMA_BP.TabIndex = 14
        Me.c1ddMA_BP.Tag = Nothing
        Me.c1ddMA_BP.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.Modal
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(9, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 18)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Đến phòng ban:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'c1dDEN_NGAY
        '
        Me.c1dDEN_NGAY.FormatType = C1.Win.C1Input.FormatTypeEnum.ShortDate
        Me.c1dDEN_NGAY.Location = New System.Drawing.Point(395, 16)
        Me.c1dDEN_NGAY.Name = "c1dDEN_NGAY"
        Me.c1dDEN_NGAY.Size = New System.Drawing.Size(107, 21)
        Me.c1dDEN_NGAY.TabIndex = 12
        Me.c1dDEN_NGAY.Tag = Nothing
        Me.c1dDEN_NGAY.Value = New Date(2005, 10, 4, 0, 0, 0, 0)
        Me.c1dDEN_NGAY.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'c1dTU_NGAY
        '
        Me.c1dTU_NGAY.FormatType = C1.Win.C1Input.FormatTypeEnum.ShortDate
        Me.c1dTU_NGAY.Location = New System.Drawing.Point(110, 16)
        Me.c1dTU_NGAY.Name = "c1dTU_NGAY"
        Me.c1dTU_NGAY.Size = New System.Drawing.Size(107, 21)
        Me.c1dTU_NGAY.TabIndex = 10
        Me.c1dTU_NGAY.Tag = Nothing
        Me.c1dTU_NGAY.Value = New Date(2005, 10, 4, 0, 0, 0, 0)
        Me.c1dTU_NGAY.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(306, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 16)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Đến ngày:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(9, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 18)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Đến đối tượng:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rdTIENG_VIET
        '
        Me.rdTIENG_VIET.AutoSize = True
        Me.rdTIENG_VIET.Location = New System.Drawing.Point(110, 133)
        Me.rdTIENG_VIET.Name = "rdTIENG_VIET"
        Me.rdTIENG_VIET.Size = New System.Drawing.Size(79, 19)
        Me.rdTIENG_VIET.TabIndex = 65
        Me.rdTIENG_VIET.TabStop = True
        Me.rdTIENG_VIET.Text = "Tiếng Việt"
        Me.rdTIENG_VIET.UseVisualStyleBackColor = True
        '
        'rdENGLISH
        '
        Me.rdENGLISH.AutoSize = True
        Me.rdENGLISH.Location = New System.Drawing.Point(222, 133)
        Me.rdENGLISH.Name = "rdENGLISH"
        Me.rdENGLISH.Size = New System.Drawing.Size(67, 19)
        Me.rdENGLISH.TabIndex = 64
        Me.rdENGLISH.TabStop = True
        Me.rdENGLISH.Text = "English"
        Me.rdENGLISH.UseVisualStyleBackColor = True
        '
        'frmReportNhanSuTongHop
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(507, 182)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ToolStrip)
        Me.KeyPreview = True
        Me.Name = "frmReportNhanSuTongHop"
        Me.Text = "Danh bạ  nhân viên"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.c1ddMA_DT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1ddMA_BP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1dDEN_NGAY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1dTU_NGAY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOK As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTEN_BP As System.Windows.Forms.TextBox
    Friend WithEvents c1ddMA_BP As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents c1dDEN_NGAY As C1.Win.C1Input.C1DateEdit
    Friend WithEvents c1dTU_NGAY As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtTEN_DT As System.Windows.Forms.TextBox
    Friend WithEvents c1ddMA_DT As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTITLE As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents rdTIENG_VIET As System.Windows.Forms.RadioButton
    Friend WithEvents rdENGLISH As System.Windows.Forms.RadioButton

End Class
