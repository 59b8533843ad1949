<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNhanSuDenHanBaoHiem_Report
    Inherits TELDARA.CoreLib.FormBase16

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNhanSuDenHanBaoHiem_Report))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.C1dTU_NGAY = New C1.Win.C1Input.C1DateEdit
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtTHOI_GIAN_HD = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtTEN_LOAI_HD = New System.Windows.Forms.TextBox
        Me.c1ddLOAI_HOP_DONG = New C1.Win.C1Input.C1DropDownControl
        Me.Label17 = New System.Windows.Forms.Label
        Me.c1dDEN_NGAY = New C1.Win.C1Input.C1DateEdit
        Me.txtTEN_BC = New System.Windows.Forms.TextBox
        Me.c1ddBO_PHAN = New C1.Win.C1Input.C1DropDownControl
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtTEN_DT = New System.Windows.Forms.TextBox
        Me.txtTEN_BP = New System.Windows.Forms.TextBox
        Me.c1ddDT = New C1.Win.C1Input.C1DropDownControl
        Me.Label7 = New System.Windows.Forms.Label
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.btnClose = New System.Windows.Forms.ToolStripButton
        Me.btnOK = New System.Windows.Forms.ToolStripButton
        Me.btnPrint = New System.Windows.Forms.ToolStripButton
        Me.btnHelp = New System.Windows.Forms.ToolStripButton
        Me.rdTIENG_VIET = New System.Windows.Forms.RadioButton
        Me.rdENGLISH = New System.Windows.Forms.RadioButton
        Me.GroupBox1.SuspendLayout()
        CType(Me.C1dTU_NGAY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1ddLOAI_HOP_DONG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1dDEN_NGAY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1ddBO_PHAN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1ddDT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdTIENG_VIET)
        Me.GroupBox1.Controls.Add(Me.rdENGLISH)
        Me.GroupBox1.Controls.Add(Me.C1dTU_NGAY)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.txtTHOI_GIAN_HD)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.txtTEN_LOAI_HD)
        Me.GroupBox1.Controls.Add(Me.c1ddLOAI_HOP_DONG)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.c1dDEN_NGAY)
        Me.GroupBox1.Controls.Add(Me.txtTEN_BC)
        Me.GroupBox1.Controls.Add(Me.c1ddBO_PHAN)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtTEN_DT)
        Me.GroupBox1.Controls.Add(Me.txtTEN_BP)
        Me.GroupBox1.Controls.Add(Me.c1ddDT)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(515, 194)
        Me.GroupBox1.TabIndex = 27
        Me.GroupBox1.TabStop = False
        '
        'C1dTU_NGAY
        '
        Me.C1dTU_NGAY.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.C1dTU_NGAY.Location = New System.Drawing.Point(113, 50)
        Me.C1dTU_NGAY.Name = "C1dTU_NGAY"
        Me.C1dTU_NGAY.Size = New System.Drawing.Size(107, 21)
        Me.C1dTU_NGAY.TabIndex = 57
        Me.C1dTU_NGAY.Tag = Nothing
        Me.C1dTU_NGAY.Value = New Date(2005, 10, 4, 0, 0, 0, 0)
        Me.C1dTU_NGAY.VisibleButtons = CType(1, C1.Win.C1Input.DropDownControlButtonFlags)
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(12, 52)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(95, 18)
        Me.Label16.TabIndex = 56
        Me.Label16.Text = "Ngày đầu báo cáo"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTHOI_GIAN_HD
        '
        Me.txtTHOI_GIAN_HD.BackColor = System.Drawing.Color.White
        Me.txtTHOI_GIAN_HD.ForeColor = System.Drawing.Color.DimGray
        Me.txtTHOI_GIAN_HD.Location = New System.Drawing.Point(439, 76)
        Me.txtTHOI_GIAN_HD.Name = "txtTHOI_GIAN_HD"
        Me.txtTHOI_GIAN_HD.ReadOnly = True
        Me.txtTHOI_GIAN_HD.Size = New System.Drawing.Size(65, 21)
        Me.txtTHOI_GIAN_HD.TabIndex = 55
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(382, 80)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(61, 19)
        Me.Label18.TabIndex = 54
        Me.Label18.Text = "Thời gian (tháng)"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTEN_LOAI_HD
        '
        Me.txtTEN_LOAI_HD.BackColor = System.Drawing.Color.White
        Me.txtTEN_LOAI_HD.ForeColor = System.Drawing.Color.DimGray
        Me.txtTEN_LOAI_HD.Location = New System.Drawing.Point(225, 79)
        Me.txtTEN_LOAI_HD.Name = "txtTEN_LOAI_HD"
        Me.txtTEN_LOAI_HD.ReadOnly = True
        Me.txtTEN_LOAI_HD.Size = New System.Drawing.Size(151, 21)
        Me.txtTEN_LOAI_HD.TabIndex = 53
        '
        'c1ddLOAI_HOP_DONG
        '
        Me.c1ddLOAI_HOP_DONG.BackColor = System.Drawing.Color.White
        Me.c1ddLOAI_HOP_DONG.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.c1ddLOAI_HOP_DONG.Location = New System.Drawing.Point(113, 78)
        Me.c1ddLOAI_HOP_DONG.MaxLength = 49
        Me.c1ddLOAI_HOP_DONG.Name = "c1ddLOAI_HOP_DONG"
        Me.c1ddLOAI_HOP_DONG.Size = New System.Drawing.Size(107, 21)
        Me.c1ddLOAI_HOP_DONG.TabIndex = 52
        Me.c1ddLOAI_HOP_DONG.Tag = Nothing
        Me.c1ddLOAI_HOP_DONG.VisibleButtons = CType(4, C1.Win.C1Input.DropDownControlButtonFlags)
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(10, 79)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(95, 18)
        Me.Label17.TabIndex = 51
        Me.Label17.Text = "Loại hợp đồng"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'c1dDEN_NGAY
        '
        Me.c1dDEN_NGAY.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.c1dDEN_NGAY.Location = New System.Drawing.Point(395, 49)
        Me.c1dDEN_NGAY.Name = "c1dDEN_NGAY"
        Me.c1dDEN_NGAY.Size = New System.Drawing.Size(107, 21)
        Me.c1dDEN_NGAY.TabIndex = 50
        Me.c1dDEN_NGAY.Tag = Nothing
        Me.c1dDEN_NGAY.Value = New Date(2005, 10, 4, 0, 0, 0, 0)
        Me.c1dDEN_NGAY.VisibleButtons = CType(1, C1.Win.C1Input.DropDownControlButtonFlags)
        '
        'txtTEN_BC
        '
        Me.txtTEN_BC.Location = New System.Drawing.Point(113, 162)
        Me.txtTEN_BC.Name = "txtTEN_BC"
        Me.txtTEN_BC.Size = New System.Drawing.Size(392, 21)
        Me.txtTEN_BC.TabIndex = 49
        Me.txtTEN_BC.Text = "Danh sách nhân viên đến hạn bảo hiểm"
        '
        'c1ddBO_PHAN
        '
        Me.c1ddBO_PHAN.BackColor = System.Drawing.Color.White
        Me.c1ddBO_PHAN.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.c1ddBO_PHAN.Location = New System.Drawing.Point(113, 108)
        Me.c1ddBO_PHAN.MaxLength = 49
        Me.c1ddBO_PHAN.Name = "c1ddBO_PHAN"
        Me.c1ddBO_PHAN.Size = New System.Drawing.Size(107, 21)
        Me.c1ddBO_PHAN.TabIndex = 43
        Me.c1ddBO_PHAN.Tag = Nothing
        Me.c1ddBO_PHAN.VisibleButtons = CType(4, C1.Win.C1Input.DropDownControlButtonFlags)
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(296, 54)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 17)
        Me.Label4.TabIndex = 41
        Me.Label4.Text = "Bộ phận"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(10, 166)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 17)
        Me.Label5.TabIndex = 48
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 110)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(95, 19)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "Loại báo cáo"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTEN_DT
        '
        Me.txtTEN_DT.BackColor = System.Drawing.Color.White
        Me.txtTEN_DT.ForeColor = System.Drawing.Color.DimGray
        Me.txtTEN_DT.Location = New System.Drawing.Point(225, 136)
        Me.txtTEN_DT.Name = "txtTEN_DT"
        Me.txtTEN_DT.ReadOnly = True
        Me.txtTEN_DT.Size = New System.Drawing.Size(280, 21)
        Me.txtTEN_DT.TabIndex = 47
        '
        'txtTEN_BP
        '
        Me.txtTEN_BP.BackColor = System.Drawing.Color.White
        Me.txtTEN_BP.ForeColor = System.Drawing.Color.DimGray
        Me.txtTEN_BP.Location = New System.Drawing.Point(225, 109)
        Me.txtTEN_BP.Name = "txtTEN_BP"
        Me.txtTEN_BP.ReadOnly = True
        Me.txtTEN_BP.Size = New System.Drawing.Size(280, 21)
        Me.txtTEN_BP.TabIndex = 44
        '
        'c1ddDT
        '
        Me.c1ddDT.BackColor = System.Drawing.Color.White
        Me.c1ddDT.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.c1ddDT.Location = New System.Drawing.Point(113, 135)
        Me.c1ddDT.MaxLength = 49
        Me.c1ddDT.Name = "c1ddDT"
        Me.c1ddDT.Size = New System.Drawing.Size(107, 21)
        Me.c1ddDT.TabIndex = 46
        Me.c1ddDT.Tag = Nothing
        Me.c1ddDT.VisibleButtons = CType(4, C1.Win.C1Input.DropDownControlButtonFlags)
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(12, 137)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(95, 19)
        Me.Label7.TabIndex = 45
        Me.Label7.Text = "Ngày cuối báo cáo"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStrip
        '
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnClose, Me.btnOK, Me.btnPrint, Me.btnHelp})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 198)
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
        Me.btnClose.Text = "Đóng"
        Me.btnClose.ToolTipText = "Thoát (Alt + C)"
        '
        'btnOK
        '
        Me.btnOK.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(78, 22)
        Me.btnOK.Text = "OK"
        '
        'btnPrint
        '
        Me.btnPrint.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(57, 22)
        Me.btnPrint.Text = "In Báo Cáo"
        Me.btnPrint.Visible = False
        '
        'btnHelp
        '
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(86, 22)
        Me.btnHelp.Text = "Hướng dẫn"
        '
        'rdTIENG_VIET
        '
        Me.rdTIENG_VIET.AutoSize = True
        Me.rdTIENG_VIET.Location = New System.Drawing.Point(113, 20)
        Me.rdTIENG_VIET.Name = "rdTIENG_VIET"
        Me.rdTIENG_VIET.Size = New System.Drawing.Size(79, 19)
        Me.rdTIENG_VIET.TabIndex = 59
        Me.rdTIENG_VIET.TabStop = True
        Me.rdTIENG_VIET.Text = "Tiếng Việt"
        Me.rdTIENG_VIET.UseVisualStyleBackColor = True
        '
        'rdENGLISH
        '
        Me.rdENGLISH.AutoSize = True
        Me.rdENGLISH.Location = New System.Drawing.Point(225, 20)
        Me.rdENGLISH.Name = "rdENGLISH"
        Me.rdENGLISH.Size = New System.Drawing.Size(67, 19)
        Me.rdENGLISH.TabIndex = 58
        Me.rdENGLISH.TabStop = True
        Me.rdENGLISH.Text = "English"
        Me.rdENGLISH.UseVisualStyleBackColor = True
        '
        'frmNhanSuDenHanBaoHiem_Report
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(515, 223)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.GroupBox1)
        Me.KeyPreview = True
        Me.Name = "frmNhanSuDenHanBaoHiem_Report"
        Me.Text = "Danh sách nhân viên đến hạn bảo hiểm"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.C1dTU_NGAY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1ddLOAI_HOP_DONG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1dDEN_NGAY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1ddBO_PHAN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1ddDT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents c1dDEN_NGAY As C1.Win.C1Input.C1DateEdit
    Friend WithEvents txtTEN_BC As System.Windows.Forms.TextBox
    Friend WithEvents c1ddBO_PHAN As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtTEN_DT As System.Windows.Forms.TextBox
    Friend WithEvents txtTEN_BP As System.Windows.Forms.TextBox
    Friend WithEvents c1ddDT As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOK As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtTHOI_GIAN_HD As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtTEN_LOAI_HD As System.Windows.Forms.TextBox
    Friend WithEvents c1ddLOAI_HOP_DONG As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents C1dTU_NGAY As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents rdTIENG_VIET As System.Windows.Forms.RadioButton
    Friend WithEvents rdENGLISH As System.Windows.Forms.RadioButton
End Class
