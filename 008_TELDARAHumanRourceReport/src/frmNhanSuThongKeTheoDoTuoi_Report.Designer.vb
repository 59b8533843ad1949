<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNhanSuThongKeTheoDoTuoi_Report
    Inherits TELDARA.CoreLib.FormBase16

    'Yêu cầu bởi Trình thiết kế Windows Form
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Ghi chú: thủ tục sau được yêu cầu bởi Trình thiết kế Windows Form 
    ' Có thể được sửa đổi bằng cách sử dụng Trình thiết kế Windows Form. 
    ' Không thể sửa đổi nó bằng cách sử dụng trình soạn thảo mã.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNhanSuThongKeTheoDoTuoi_Report))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.c1ddNAM_TUOI = New C1.Win.C1Input.C1DateEdit()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.btnOK = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.C1DateEdit1 = New C1.Win.C1Input.C1DateEdit()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.c1nTUOI_DEN = New C1.Win.C1Input.C1NumericEdit()
        Me.c1nTUOI_TU = New C1.Win.C1Input.C1NumericEdit()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtTITLE1 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtTEN_DT1 = New System.Windows.Forms.TextBox()
        Me.c1ddMA_DT1 = New C1.Win.C1Input.C1DropDownControl()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtTEN_BP1 = New System.Windows.Forms.TextBox()
        Me.c1ddMA_BP1 = New C1.Win.C1Input.C1DropDownControl()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.rdTIENG_VIET = New System.Windows.Forms.RadioButton()
        Me.rdENGLISH = New System.Windows.Forms.RadioButton()
        CType(Me.c1ddNAM_TUOI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.C1DateEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1nTUOI_DEN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1nTUOI_TU, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1ddMA_DT1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1ddMA_BP1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 100)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'c1ddNAM_TUOI
        '
        Me.c1ddNAM_TUOI.Location = New System.Drawing.Point(0, 0)
        Me.c1ddNAM_TUOI.Name = "c1ddNAM_TUOI"
        Me.c1ddNAM_TUOI.Size = New System.Drawing.Size(200, 20)
        Me.c1ddNAM_TUOI.TabIndex = 0
        Me.c1ddNAM_TUOI.Tag = Nothing
        '
        'ToolStrip
        '
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnClose, Me.btnOK, Me.btnPrint, Me.btnHelp})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 170)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.ShowItemToolTips = False
        Me.ToolStrip.Size = New System.Drawing.Size(515, 25)
        Me.ToolStrip.TabIndex = 25
        Me.ToolStrip.Text = "ToolStrip"
        '
        'btnClose
        '
        Me.btnClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(53, 22)
        Me.btnClose.Text = "Thoát"
        Me.btnClose.ToolTipText = "Thoát (Esc)"
        '
        'btnOK
        '
        Me.btnOK.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(78, 22)
        Me.btnOK.Text = "In (F12)"
        '
        'btnPrint
        '
        Me.btnPrint.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(57, 22)
        Me.btnPrint.Text = "In ấn"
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
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rdTIENG_VIET)
        Me.GroupBox2.Controls.Add(Me.rdENGLISH)
        Me.GroupBox2.Controls.Add(Me.C1DateEdit1)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.c1nTUOI_DEN)
        Me.GroupBox2.Controls.Add(Me.c1nTUOI_TU)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtTITLE1)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.txtTEN_DT1)
        Me.GroupBox2.Controls.Add(Me.c1ddMA_DT1)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.txtTEN_BP1)
        Me.GroupBox2.Controls.Add(Me.c1ddMA_BP1)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(515, 195)
        Me.GroupBox2.TabIndex = 26
        Me.GroupBox2.TabStop = False
        '
        'C1DateEdit1
        '
        Me.C1DateEdit1.EditFormat.Inherit = CType(218, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.C1DateEdit1.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.C1DateEdit1.Location = New System.Drawing.Point(415, 41)
        Me.C1DateEdit1.Name = "C1DateEdit1"
        Me.C1DateEdit1.Size = New System.Drawing.Size(85, 21)
        Me.C1DateEdit1.TabIndex = 27
        Me.C1DateEdit1.Tag = Nothing
        Me.C1DateEdit1.Value = New Date(2005, 10, 4, 0, 0, 0, 0)
        Me.C1DateEdit1.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(323, 44)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(83, 15)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "Tính đến năm"
        '
        'c1nTUOI_DEN
        '
        Me.c1nTUOI_DEN.BackColor = System.Drawing.SystemColors.HighlightText
        Me.c1nTUOI_DEN.FormatType = CType(6, C1.Win.C1Input.FormatTypeEnum)
        Me.c1nTUOI_DEN.GapHeight = 0
        Me.c1nTUOI_DEN.Location = New System.Drawing.Point(214, 40)
        Me.c1nTUOI_DEN.Name = "c1nTUOI_DEN"
        Me.c1nTUOI_DEN.Size = New System.Drawing.Size(58, 21)
        Me.c1nTUOI_DEN.TabIndex = 25
        Me.c1nTUOI_DEN.Tag = Nothing
        Me.c1nTUOI_DEN.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.c1nTUOI_DEN.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.c1nTUOI_DEN.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        '
        'c1nTUOI_TU
        '
        Me.c1nTUOI_TU.BackColor = System.Drawing.SystemColors.HighlightText
        Me.c1nTUOI_TU.EditFormat.FormatType = CType(6, C1.Win.C1Input.FormatTypeEnum)
        Me.c1nTUOI_TU.EditFormat.Inherit = CType(220, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.c1nTUOI_TU.FormatType = CType(6, C1.Win.C1Input.FormatTypeEnum)
        Me.c1nTUOI_TU.GapHeight = 0
        Me.c1nTUOI_TU.Location = New System.Drawing.Point(110, 41)
        Me.c1nTUOI_TU.Name = "c1nTUOI_TU"
        Me.c1nTUOI_TU.Size = New System.Drawing.Size(63, 21)
        Me.c1nTUOI_TU.TabIndex = 24
        Me.c1nTUOI_TU.Tag = Nothing
        Me.c1nTUOI_TU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.c1nTUOI_TU.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.c1nTUOI_TU.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(178, 43)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(30, 15)
        Me.Label10.TabIndex = 23
        Me.Label10.Text = "đến"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 47)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(45, 15)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "Tuổi từ"
        '
        'txtTITLE1
        '
        Me.txtTITLE1.Location = New System.Drawing.Point(108, 145)
        Me.txtTITLE1.Name = "txtTITLE1"
        Me.txtTITLE1.Size = New System.Drawing.Size(392, 21)
        Me.txtTITLE1.TabIndex = 21
        Me.txtTITLE1.Text = "Thống kê nhân sự theo độ tuổi"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(7, 149)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(95, 16)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "Tiêu đề báo cáo"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTEN_DT1
        '
        Me.txtTEN_DT1.BackColor = System.Drawing.Color.White
        Me.txtTEN_DT1.ForeColor = System.Drawing.Color.DimGray
        Me.txtTEN_DT1.Location = New System.Drawing.Point(222, 114)
        Me.txtTEN_DT1.Name = "txtTEN_DT1"
        Me.txtTEN_DT1.ReadOnly = True
        Me.txtTEN_DT1.Size = New System.Drawing.Size(280, 21)
        Me.txtTEN_DT1.TabIndex = 18
        '
        'c1ddMA_DT1
        '
        Me.c1ddMA_DT1.BackColor = System.Drawing.Color.White
        Me.c1ddMA_DT1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.c1ddMA_DT1.Location = New System.Drawing.Point(110, 113)
        Me.c1ddMA_DT1.MaxLength = 49
        Me.c1ddMA_DT1.Name = "c1ddMA_DT1"
        Me.c1ddMA_DT1.Size = New System.Drawing.Size(107, 21)
        Me.c1ddMA_DT1.TabIndex = 17
        Me.c1ddMA_DT1.Tag = Nothing
        Me.c1ddMA_DT1.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.Modal
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(9, 115)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(95, 18)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Nhân viên"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTEN_BP1
        '
        Me.txtTEN_BP1.BackColor = System.Drawing.Color.White
        Me.txtTEN_BP1.ForeColor = System.Drawing.Color.DimGray
        Me.txtTEN_BP1.Location = New System.Drawing.Point(222, 77)
        Me.txtTEN_BP1.Name = "txtTEN_BP1"
        Me.txtTEN_BP1.ReadOnly = True
        Me.txtTEN_BP1.Size = New System.Drawing.Size(280, 21)
        Me.txtTEN_BP1.TabIndex = 15
        '
        'c1ddMA_BP1
        '
        Me.c1ddMA_BP1.BackColor = System.Drawing.Color.White
        Me.c1ddMA_BP1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.c1ddMA_BP1.Location = New System.Drawing.Point(110, 76)
        Me.c1ddMA_BP1.MaxLength = 49
        Me.c1ddMA_BP1.Name = "c1ddMA_BP1"
        Me.c1ddMA_BP1.Size = New System.Drawing.Size(107, 21)
        Me.c1ddMA_BP1.TabIndex = 14
        Me.c1ddMA_BP1.Tag = Nothing
        Me.c1ddMA_BP1.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.Modal
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(9, 78)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(95, 18)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Phòng ban"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rdTIENG_VIET
        '
        Me.rdTIENG_VIET.AutoSize = True
        Me.rdTIENG_VIET.Location = New System.Drawing.Point(110, 12)
        Me.rdTIENG_VIET.Name = "rdTIENG_VIET"
        Me.rdTIENG_VIET.Size = New System.Drawing.Size(79, 19)
        Me.rdTIENG_VIET.TabIndex = 61
        Me.rdTIENG_VIET.TabStop = True
        Me.rdTIENG_VIET.Text = "Tiếng Việt"
        Me.rdTIENG_VIET.UseVisualStyleBackColor = True
        '
        'rdENGLISH
        '
        Me.rdENGLISH.AutoSize = True
        Me.rdENGLISH.Location = New System.Drawing.Point(222, 12)
        Me.rdENGLISH.Name = "rdENGLISH"
        Me.rdENGLISH.Size = New System.Drawing.Size(67, 19)
        Me.rdENGLISH.TabIndex = 60
        Me.rdENGLISH.TabStop = True
        Me.rdENGLISH.Text = "English"
        Me.rdENGLISH.UseVisualStyleBackColor = True
        '
        'frmNhanSuThongKeTheoDoTuoi_Report
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(515, 195)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.GroupBox2)
        Me.KeyPreview = True
        Me.Name = "frmNhanSuThongKeTheoDoTuoi_Report"
        Me.Text = "Thống kê nhân sự theo độ tuổi"
        CType(Me.c1ddNAM_TUOI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.C1DateEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1nTUOI_DEN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1nTUOI_TU, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1ddMA_DT1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1ddMA_BP1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents c1ddNAM_TUOI As C1.Win.C1Input.C1DateEdit
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOK As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents C1DateEdit1 As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents c1nTUOI_DEN As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents c1nTUOI_TU As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtTITLE1 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtTEN_DT1 As System.Windows.Forms.TextBox
    Friend WithEvents c1ddMA_DT1 As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtTEN_BP1 As System.Windows.Forms.TextBox
    Friend WithEvents c1ddMA_BP1 As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents rdTIENG_VIET As System.Windows.Forms.RadioButton
    Friend WithEvents rdENGLISH As System.Windows.Forms.RadioButton
End Class
