<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNhanSuDanhSach_Report
  Inherits TELDARA.CoreLib.FormBase16

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
      If Not (components Is Nothing) Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(disposing)
  End Sub
  Private components As System.ComponentModel.IContainer

  ' NOTE: The following procedure is required by the Windows Form Designer
  ' It can be modified using the Windows Form Designer.  
  ' Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNhanSuDanhSach_Report))
    Me.ToolStrip = New System.Windows.Forms.ToolStrip()
    Me.btnClose = New System.Windows.Forms.ToolStripButton()
    Me.btnOK = New System.Windows.Forms.ToolStripButton()
    Me.btnPrint = New System.Windows.Forms.ToolStripButton()
    Me.btnHelp = New System.Windows.Forms.ToolStripButton()
    Me.GroupBox2 = New System.Windows.Forms.GroupBox()
    Me.txtTITLE2 = New System.Windows.Forms.TextBox()
    Me.c1ddMA_BP2 = New C1.Win.C1Input.C1DropDownControl()
    Me.Label5 = New System.Windows.Forms.Label()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.txtTEN_DT2 = New System.Windows.Forms.TextBox()
    Me.txtTEN_BP2 = New System.Windows.Forms.TextBox()
    Me.c1ddMA_DT2 = New C1.Win.C1Input.C1DropDownControl()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.rdENGLISH = New System.Windows.Forms.RadioButton()
    Me.rdTIENG_VIET = New System.Windows.Forms.RadioButton()
    Me.ToolStrip.SuspendLayout()
    Me.GroupBox2.SuspendLayout()
    CType(Me.c1ddMA_BP2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.c1ddMA_DT2, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'ToolStrip
    '
    Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
    Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnClose, Me.btnOK, Me.btnPrint, Me.btnHelp})
    Me.ToolStrip.Location = New System.Drawing.Point(0, 117)
    Me.ToolStrip.Name = "ToolStrip"
    Me.ToolStrip.ShowItemToolTips = False
    Me.ToolStrip.Size = New System.Drawing.Size(504, 25)
    Me.ToolStrip.TabIndex = 28
    Me.ToolStrip.Text = "ToolStrip"
    '
    'btnClose
    '
    Me.btnClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
    Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
    Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.btnClose.Name = "btnClose"
    Me.btnClose.Size = New System.Drawing.Size(53, 22)
    Me.btnClose.Text = "Ket thuc"
    Me.btnClose.ToolTipText = "Ket thuc"
    '
    'btnOK
    '
    Me.btnOK.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
    Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
    Me.btnOK.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(78, 22)
    Me.btnOK.Text = "F12-Hien thi"
    '
    'btnPrint
    '
    Me.btnPrint.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
    Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
    Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Black
    Me.btnPrint.Name = "btnPrint"
    Me.btnPrint.Size = New System.Drawing.Size(57, 22)
    Me.btnPrint.Text = "In (F10)"
    Me.btnPrint.Visible = False
    '
    'btnHelp
    '
    Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
    Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Black
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(86, 22)
    Me.btnHelp.Text = "Giup/Helps"
    '
    'GroupBox2
    '
    Me.GroupBox2.Controls.Add(Me.rdTIENG_VIET)
    Me.GroupBox2.Controls.Add(Me.rdENGLISH)
    Me.GroupBox2.Controls.Add(Me.txtTITLE2)
    Me.GroupBox2.Controls.Add(Me.c1ddMA_BP2)
    Me.GroupBox2.Controls.Add(Me.Label5)
    Me.GroupBox2.Controls.Add(Me.Label2)
    Me.GroupBox2.Controls.Add(Me.txtTEN_DT2)
    Me.GroupBox2.Controls.Add(Me.txtTEN_BP2)
    Me.GroupBox2.Controls.Add(Me.c1ddMA_DT2)
    Me.GroupBox2.Controls.Add(Me.Label1)
    Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
    Me.GroupBox2.Name = "GroupBox2"
    Me.GroupBox2.Size = New System.Drawing.Size(515, 128)
    Me.GroupBox2.TabIndex = 29
    Me.GroupBox2.TabStop = False
    '
    'txtTITLE2
    '
    Me.txtTITLE2.Location = New System.Drawing.Point(110, 87)
    Me.txtTITLE2.Name = "txtTITLE2"
    Me.txtTITLE2.Size = New System.Drawing.Size(392, 21)
    Me.txtTITLE2.TabIndex = 21
    Me.txtTITLE2.Text = "DANH SÁCH NHÂN SỰ"
    '
    'c1ddMA_BP2
    '
    Me.c1ddMA_BP2.BackColor = System.Drawing.Color.White
    Me.c1ddMA_BP2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
    Me.c1ddMA_BP2.Location = New System.Drawing.Point(110, 37)
    Me.c1ddMA_BP2.MaxLength = 49
    Me.c1ddMA_BP2.Name = "c1ddMA_BP2"
    Me.c1ddMA_BP2.Size = New System.Drawing.Size(107, 21)
    Me.c1ddMA_BP2.TabIndex = 14
    Me.c1ddMA_BP2.Tag = Nothing
    Me.c1ddMA_BP2.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.Modal
    '
    'Label5
    '
    Me.Label5.BackColor = System.Drawing.Color.Transparent
    Me.Label5.Location = New System.Drawing.Point(7, 91)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(95, 16)
    Me.Label5.TabIndex = 20
    Me.Label5.Text = "Tiêu đề báo cáo:"
    Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label2
    '
    Me.Label2.Location = New System.Drawing.Point(9, 39)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(95, 18)
    Me.Label2.TabIndex = 13
    Me.Label2.Text = "Mã bộ phận:"
    Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'txtTEN_DT2
    '
    Me.txtTEN_DT2.BackColor = System.Drawing.Color.White
    Me.txtTEN_DT2.ForeColor = System.Drawing.Color.DimGray
    Me.txtTEN_DT2.Location = New System.Drawing.Point(222, 64)
    Me.txtTEN_DT2.Name = "txtTEN_DT2"
    Me.txtTEN_DT2.ReadOnly = True
    Me.txtTEN_DT2.Size = New System.Drawing.Size(280, 21)
    Me.txtTEN_DT2.TabIndex = 18
    '
    'txtTEN_BP2
    '
    Me.txtTEN_BP2.BackColor = System.Drawing.Color.White
    Me.txtTEN_BP2.ForeColor = System.Drawing.Color.DimGray
    Me.txtTEN_BP2.Location = New System.Drawing.Point(222, 39)
    Me.txtTEN_BP2.Name = "txtTEN_BP2"
    Me.txtTEN_BP2.ReadOnly = True
    Me.txtTEN_BP2.Size = New System.Drawing.Size(280, 21)
    Me.txtTEN_BP2.TabIndex = 15
    '
    'c1ddMA_DT2
    '
    Me.c1ddMA_DT2.BackColor = System.Drawing.Color.White
    Me.c1ddMA_DT2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
    Me.c1ddMA_DT2.Location = New System.Drawing.Point(110, 64)
    Me.c1ddMA_DT2.MaxLength = 49
    Me.c1ddMA_DT2.Name = "c1ddMA_DT2"
    Me.c1ddMA_DT2.Size = New System.Drawing.Size(107, 21)
    Me.c1ddMA_DT2.TabIndex = 17
    Me.c1ddMA_DT2.Tag = Nothing
    Me.c1ddMA_DT2.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.Modal
    '
    'Label1
    '
    Me.Label1.Location = New System.Drawing.Point(9, 64)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(95, 18)
    Me.Label1.TabIndex = 16
    Me.Label1.Text = "Đối tượng thống kê:"
    Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'rdENGLISH
    '
    Me.rdENGLISH.AutoSize = True
    Me.rdENGLISH.Location = New System.Drawing.Point(222, 11)
    Me.rdENGLISH.Name = "rdENGLISH"
    Me.rdENGLISH.Size = New System.Drawing.Size(67, 19)
    Me.rdENGLISH.TabIndex = 22
    Me.rdENGLISH.TabStop = True
    Me.rdENGLISH.Text = "English"
    Me.rdENGLISH.UseVisualStyleBackColor = True
    '
    'rdTIENG_VIET
    '
    Me.rdTIENG_VIET.AutoSize = True
    Me.rdTIENG_VIET.Location = New System.Drawing.Point(110, 11)
    Me.rdTIENG_VIET.Name = "rdTIENG_VIET"
    Me.rdTIENG_VIET.Size = New System.Drawing.Size(79, 19)
    Me.rdTIENG_VIET.TabIndex = 23
    Me.rdTIENG_VIET.TabStop = True
    Me.rdTIENG_VIET.Text = "Tiếng Việt"
    Me.rdTIENG_VIET.UseVisualStyleBackColor = True
    '
    'frmNhanSuDanhSach_Report
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(504, 142)
    Me.Controls.Add(Me.ToolStrip)
    Me.Controls.Add(Me.GroupBox2)
    Me.KeyPreview = True
    Me.Name = "frmNhanSuDanhSach_Report"
    Me.Text = "Báo cáo danh sách nhân sự..."
    Me.ToolStrip.ResumeLayout(False)
    Me.ToolStrip.PerformLayout()
    Me.GroupBox2.ResumeLayout(False)
    Me.GroupBox2.PerformLayout()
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
  Friend WithEvents txtTITLE2 As System.Windows.Forms.TextBox
  Friend WithEvents c1ddMA_BP2 As C1.Win.C1Input.C1DropDownControl
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents txtTEN_DT2 As System.Windows.Forms.TextBox
  Friend WithEvents txtTEN_BP2 As System.Windows.Forms.TextBox
  Friend WithEvents c1ddMA_DT2 As C1.Win.C1Input.C1DropDownControl
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents rdTIENG_VIET As System.Windows.Forms.RadioButton
  Friend WithEvents rdENGLISH As System.Windows.Forms.RadioButton
End Class
