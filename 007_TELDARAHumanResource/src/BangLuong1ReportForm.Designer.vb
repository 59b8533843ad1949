Imports TELDARA.Controls


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BangLuong1ReportForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BangLuong1ReportForm))
        Me.c1ddMA_BP = New C1.Win.C1Input.C1DropDownControl()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTEN_DT = New System.Windows.Forms.TextBox()
        Me.txtTEN_BP = New System.Windows.Forms.TextBox()
        Me.c1ddMA_DT = New C1.Win.C1Input.C1DropDownControl()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.c1dTHANG_NAM = New C1.Win.C1Input.C1DateEdit()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.btnluongcongnhat = New System.Windows.Forms.ToolStripButton()
        Me.btnBangLuongSanpham = New System.Windows.Forms.ToolStripButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtTieude = New System.Windows.Forms.TextBox()
        Me.rdChitiet = New System.Windows.Forms.RadioButton()
        Me.rdTonghop = New System.Windows.Forms.RadioButton()
        Me.rdPhieuluong = New System.Windows.Forms.RadioButton()
        CType(Me.c1ddMA_BP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1ddMA_DT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1dTHANG_NAM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'c1ddMA_BP
        '
        Me.c1ddMA_BP.BorderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.c1ddMA_BP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1ddMA_BP.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.c1ddMA_BP.Location = New System.Drawing.Point(78, 38)
        Me.c1ddMA_BP.MaxLength = 49
        Me.c1ddMA_BP.Name = "c1ddMA_BP"
        Me.c1ddMA_BP.Size = New System.Drawing.Size(107, 19)
        Me.c1ddMA_BP.TabIndex = 20
        Me.c1ddMA_BP.Tag = Nothing
        Me.c1ddMA_BP.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.Modal
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(4, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 18)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Bộ phận"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTEN_DT
        '
        Me.txtTEN_DT.BackColor = System.Drawing.Color.White
        Me.txtTEN_DT.ForeColor = System.Drawing.Color.DimGray
        Me.txtTEN_DT.Location = New System.Drawing.Point(191, 63)
        Me.txtTEN_DT.Name = "txtTEN_DT"
        Me.txtTEN_DT.ReadOnly = True
        Me.txtTEN_DT.Size = New System.Drawing.Size(256, 21)
        Me.txtTEN_DT.TabIndex = 24
        '
        'txtTEN_BP
        '
        Me.txtTEN_BP.BackColor = System.Drawing.Color.White
        Me.txtTEN_BP.ForeColor = System.Drawing.Color.DimGray
        Me.txtTEN_BP.Location = New System.Drawing.Point(191, 38)
        Me.txtTEN_BP.Name = "txtTEN_BP"
        Me.txtTEN_BP.ReadOnly = True
        Me.txtTEN_BP.Size = New System.Drawing.Size(256, 21)
        Me.txtTEN_BP.TabIndex = 21
        '
        'c1ddMA_DT
        '
        Me.c1ddMA_DT.BorderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.c1ddMA_DT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1ddMA_DT.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.c1ddMA_DT.Location = New System.Drawing.Point(78, 64)
        Me.c1ddMA_DT.MaxLength = 49
        Me.c1ddMA_DT.Name = "c1ddMA_DT"
        Me.c1ddMA_DT.Size = New System.Drawing.Size(107, 19)
        Me.c1ddMA_DT.TabIndex = 23
        Me.c1ddMA_DT.Tag = Nothing
        Me.c1ddMA_DT.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.Modal
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(4, 63)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 18)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Nhóm nghề"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'c1dTHANG_NAM
        '
        Me.c1dTHANG_NAM.BorderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.c1dTHANG_NAM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        '
        '
        Me.c1dTHANG_NAM.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dTHANG_NAM.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dTHANG_NAM.CustomFormat = "MM/yyyy"
        Me.c1dTHANG_NAM.EditFormat.CustomFormat = "MM/yyyy"
        Me.c1dTHANG_NAM.EditFormat.Inherit = CType(((((C1.Win.C1Input.FormatInfoInheritFlags.FormatType Or C1.Win.C1Input.FormatInfoInheritFlags.NullText) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.EmptyAsNull) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.c1dTHANG_NAM.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.c1dTHANG_NAM.Location = New System.Drawing.Point(78, 15)
        Me.c1dTHANG_NAM.Name = "c1dTHANG_NAM"
        Me.c1dTHANG_NAM.Size = New System.Drawing.Size(369, 19)
        Me.c1dTHANG_NAM.TabIndex = 29
        Me.c1dTHANG_NAM.Tag = Nothing
        Me.c1dTHANG_NAM.Value = New Date(2005, 10, 4, 0, 0, 0, 0)
        Me.c1dTHANG_NAM.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(4, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(42, 15)
        Me.Label11.TabIndex = 28
        Me.Label11.Text = "Tháng"
        '
        'ToolStrip
        '
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnClose, Me.btnluongcongnhat, Me.btnBangLuongSanpham})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 150)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.ShowItemToolTips = False
        Me.ToolStrip.Size = New System.Drawing.Size(450, 25)
        Me.ToolStrip.TabIndex = 30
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
        Me.btnClose.ToolTipText = "Đóng"
        '
        'btnluongcongnhat
        '
        Me.btnluongcongnhat.Image = Global.TELDARA.HumanResource.My.Resources.Resources.PrintPreview_16x16
        Me.btnluongcongnhat.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnluongcongnhat.Name = "btnluongcongnhat"
        Me.btnluongcongnhat.Size = New System.Drawing.Size(132, 22)
        Me.btnluongcongnhat.Text = "Bảng Lương Công Nhật"
        '
        'btnBangLuongSanpham
        '
        Me.btnBangLuongSanpham.Image = Global.TELDARA.HumanResource.My.Resources.Resources.PrintPreview_16x16
        Me.btnBangLuongSanpham.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBangLuongSanpham.Name = "btnBangLuongSanpham"
        Me.btnBangLuongSanpham.Size = New System.Drawing.Size(130, 22)
        Me.btnBangLuongSanpham.Text = "Bảng Lương Sản Phẩm"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(4, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 18)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "Kiểu báo cáo"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTieude
        '
        Me.txtTieude.BackColor = System.Drawing.Color.White
        Me.txtTieude.ForeColor = System.Drawing.Color.Black
        Me.txtTieude.Location = New System.Drawing.Point(78, 87)
        Me.txtTieude.Name = "txtTieude"
        Me.txtTieude.Size = New System.Drawing.Size(369, 21)
        Me.txtTieude.TabIndex = 24
        Me.txtTieude.Text = ""
        '
        'rdChitiet
        '
        Me.rdChitiet.AutoSize = True
        Me.rdChitiet.Location = New System.Drawing.Point(371, 119)
        Me.rdChitiet.Name = "rdChitiet"
        Me.rdChitiet.Size = New System.Drawing.Size(64, 19)
        Me.rdChitiet.TabIndex = 31
        Me.rdChitiet.Text = "Chi tiết"
        Me.rdChitiet.UseVisualStyleBackColor = True
        '
        'rdTonghop
        '
        Me.rdTonghop.AutoSize = True
        Me.rdTonghop.Location = New System.Drawing.Point(256, 119)
        Me.rdTonghop.Name = "rdTonghop"
        Me.rdTonghop.Size = New System.Drawing.Size(79, 19)
        Me.rdTonghop.TabIndex = 31
        Me.rdTonghop.Text = "Tổng hợp"
        Me.rdTonghop.UseVisualStyleBackColor = True
        '
        'rdPhieuluong
        '
        Me.rdPhieuluong.AutoSize = True
        Me.rdPhieuluong.Checked = True
        Me.rdPhieuluong.Location = New System.Drawing.Point(129, 119)
        Me.rdPhieuluong.Name = "rdPhieuluong"
        Me.rdPhieuluong.Size = New System.Drawing.Size(95, 19)
        Me.rdPhieuluong.TabIndex = 32
        Me.rdPhieuluong.TabStop = True
        Me.rdPhieuluong.Text = "Phiếu lương"
        Me.rdPhieuluong.UseVisualStyleBackColor = True
        '
        'BangLuong1ReportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(450, 175)
        Me.Controls.Add(Me.rdPhieuluong)
        Me.Controls.Add(Me.rdTonghop)
        Me.Controls.Add(Me.rdChitiet)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.c1dTHANG_NAM)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.c1ddMA_BP)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtTieude)
        Me.Controls.Add(Me.txtTEN_DT)
        Me.Controls.Add(Me.txtTEN_BP)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.c1ddMA_DT)
        Me.Controls.Add(Me.Label1)
        Me.KeyPreview = True
        Me.Name = "BangLuong1ReportForm"
        Me.Text = "BangLuong1ReportForm"
        CType(Me.c1ddMA_BP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1ddMA_DT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1dTHANG_NAM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents c1ddMA_BP As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTEN_DT As System.Windows.Forms.TextBox
    Friend WithEvents txtTEN_BP As System.Windows.Forms.TextBox
    Friend WithEvents c1ddMA_DT As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents c1dTHANG_NAM As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnluongcongnhat As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnBangLuongSanpham As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtTieude As System.Windows.Forms.TextBox
    Friend WithEvents rdChitiet As System.Windows.Forms.RadioButton
    Friend WithEvents rdTonghop As System.Windows.Forms.RadioButton
    Friend WithEvents rdPhieuluong As System.Windows.Forms.RadioButton
End Class
