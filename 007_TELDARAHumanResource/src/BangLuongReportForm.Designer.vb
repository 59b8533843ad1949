<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BangLuongReportForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BangLuongReportForm))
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
        Me.btnOK = New System.Windows.Forms.ToolStripButton()
        Me.btnBangLuongLanThem = New System.Windows.Forms.ToolStripButton()
        Me.btnBangLuongBaoHiem = New System.Windows.Forms.ToolStripButton()
        Me.btnThueThuNhap = New System.Windows.Forms.ToolStripButton()
        Me.btnPhieuLuong = New System.Windows.Forms.ToolStripButton()
        CType(Me.c1ddMA_BP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1ddMA_DT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1dTHANG_NAM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'c1ddMA_BP
        '
        Me.c1ddMA_BP.BorderColor = System.Drawing.Color.FromArgb(177, 187, 198)
        Me.c1ddMA_BP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1ddMA_BP.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.c1ddMA_BP.Location = New System.Drawing.Point(78, 50)
        Me.c1ddMA_BP.MaxLength = 49
        Me.c1ddMA_BP.Name = "c1ddMA_BP"
        Me.c1ddMA_BP.Size = New System.Drawing.Size(107, 19)
        Me.c1ddMA_BP.TabIndex = 20
        Me.c1ddMA_BP.Tag = Nothing
        Me.c1ddMA_BP.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.Modal
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(4, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 18)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Bo phn "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTEN_DT
        '
        Me.txtTEN_DT.BackColor = System.Drawing.Color.White
        Me.txtTEN_DT.ForeColor = System.Drawing.Color.DimGray
        Me.txtTEN_DT.Location = New System.Drawing.Point(191, 76)
        Me.txtTEN_DT.Name = "txtTEN_DT"
        Me.txtTEN_DT.ReadOnly = True
        Me.txtTEN_DT.Size = New System.Drawing.Size(443, 21)
        Me.txtTEN_DT.TabIndex = 24
        '
        'txtTEN_BP
        '
        Me.txtTEN_BP.BackColor = System.Drawing.Color.White
        Me.txtTEN_BP.ForeColor = System.Drawing.Color.DimGray
        Me.txtTEN_BP.Location = New System.Drawing.Point(191, 51)
        Me.txtTEN_BP.Name = "txtTEN_BP"
        Me.txtTEN_BP.ReadOnly = True
        Me.txtTEN_BP.Size = New System.Drawing.Size(443, 21)
        Me.txtTEN_BP.TabIndex = 21
        '
        'c1ddMA_DT
        '
        Me.c1ddMA_DT.BorderColor = System.Drawing.Color.FromArgb(177, 187, 198)
        Me.c1ddMA_DT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1ddMA_DT.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.c1ddMA_DT.Location = New System.Drawing.Point(78, 77)
        Me.c1ddMA_DT.MaxLength = 49
        Me.c1ddMA_DT.Name = "c1ddMA_DT"
        Me.c1ddMA_DT.Size = New System.Drawing.Size(107, 19)
        Me.c1ddMA_DT.TabIndex = 23
        Me.c1ddMA_DT.Tag = Nothing
        Me.c1ddMA_DT.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.Modal
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(4, 76)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 18)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "C nhn"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'c1dTHANG_NAM
        '
        Me.c1dTHANG_NAM.BorderColor = System.Drawing.Color.FromArgb(177, 187, 198)
        Me.c1dTHANG_NAM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1dTHANG_NAM.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.c1dTHANG_NAM.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.c1dTHANG_NAM.CustomFormat = "MM/yyyy"
        Me.c1dTHANG_NAM.EditFormat.CustomFormat = "MM/yyyy"
        Me.c1dTHANG_NAM.EditFormat.Inherit = CType(218, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.c1dTHANG_NAM.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.c1dTHANG_NAM.Location = New System.Drawing.Point(78, 15)
        Me.c1dTHANG_NAM.Name = "c1dTHANG_NAM"
        Me.c1dTHANG_NAM.Size = New System.Drawing.Size(107, 19)
        Me.c1dTHANG_NAM.TabIndex = 29
        Me.c1dTHANG_NAM.Tag = Nothing
        Me.c1dTHANG_NAM.Value = New Date(2005, 10, 4, 0, 0, 0, 0)
        Me.c1dTHANG_NAM.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(4, 18)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(42, 15)
        Me.Label11.TabIndex = 28
        Me.Label11.Text = "Thng/Nm"
        '
        'ToolStrip
        '
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnClose, Me.btnOK, Me.btnBangLuongLanThem, Me.btnBangLuongBaoHiem, Me.btnThueThuNhap, Me.btnPhieuLuong})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 107)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.ShowItemToolTips = False
        Me.ToolStrip.Size = New System.Drawing.Size(646, 25)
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
        Me.btnClose.Text = "Thot (&x)"
        Me.btnClose.ToolTipText = "Thot (ESC)"
        '
        'btnOK
        '
        Me.btnOK.Image = My.Resources.Printer
        Me.btnOK.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(107, 22)
        Me.btnOK.Text = "In thng lng (&E)"
        '
        'btnBangLuongLanThem
        '
        Me.btnBangLuongLanThem.Image = My.Resources.Printer
        Me.btnBangLuongLanThem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBangLuongLanThem.Name = "btnBangLuongLanThem"
        Me.btnBangLuongLanThem.Size = New System.Drawing.Size(103, 22)
        Me.btnBangLuongLanThem.Text = "Bng lng ph(L)"
        '
        'btnBangLuongBaoHiem
        '
        Me.btnBangLuongBaoHiem.Image = My.Resources.Printer
        Me.btnBangLuongBaoHiem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBangLuongBaoHiem.Name = "btnBangLuongBaoHiem"
        Me.btnBangLuongBaoHiem.Size = New System.Drawing.Size(127, 22)
        Me.btnBangLuongBaoHiem.Text = "Bng lng bo him(H)"
        '
        'btnThueThuNhap
        '
        Me.btnThueThuNhap.Image = My.Resources.Printer
        Me.btnThueThuNhap.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnThueThuNhap.Name = "btnThueThuNhap"
        Me.btnThueThuNhap.Size = New System.Drawing.Size(142, 22)
        Me.btnThueThuNhap.Text = "Mu thu thu nhp(T)"
        '
        'btnPhieuLuong
        '
        Me.btnPhieuLuong.Image = My.Resources.Printer
        Me.btnPhieuLuong.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPhieuLuong.Name = "btnPhieuLuong"
        Me.btnPhieuLuong.Size = New System.Drawing.Size(106, 22)
        Me.btnPhieuLuong.Text = "In phiu thu nhp (&C)"
        '
        'BangLuongReportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(646, 132)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.c1dTHANG_NAM)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.c1ddMA_BP)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtTEN_DT)
        Me.Controls.Add(Me.txtTEN_BP)
        Me.Controls.Add(Me.c1ddMA_DT)
        Me.Controls.Add(Me.Label1)
        Me.KeyPreview = True
        Me.Name = "BangLuongReportForm"
        Me.Text = "In bo co"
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
    Friend WithEvents btnOK As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPhieuLuong As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnThueThuNhap As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnBangLuongLanThem As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnBangLuongBaoHiem As System.Windows.Forms.ToolStripButton
End Class
