<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BangKeLuongReportForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BangKeLuongReportForm))
        Me.txtTEN_DT = New System.Windows.Forms.TextBox()
        Me.c1ddMA_DT = New C1.Win.C1Input.C1DropDownControl()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.c1dTU_THANG = New C1.Win.C1Input.C1DateEdit()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.btnOK = New System.Windows.Forms.ToolStripButton()
        Me.btnThueThuNhap = New System.Windows.Forms.ToolStripButton()
        Me.c1dDEN_NGAY = New C1.Win.C1Input.C1DateEdit()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.c1ddMA_DT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1dTU_THANG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip.SuspendLayout()
        CType(Me.c1dDEN_NGAY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtTEN_DT
        '
        Me.txtTEN_DT.BackColor = System.Drawing.Color.White
        Me.txtTEN_DT.ForeColor = System.Drawing.Color.DimGray
        Me.txtTEN_DT.Location = New System.Drawing.Point(191, 50)
        Me.txtTEN_DT.Name = "txtTEN_DT"
        Me.txtTEN_DT.ReadOnly = True
        Me.txtTEN_DT.Size = New System.Drawing.Size(237, 21)
        Me.txtTEN_DT.TabIndex = 24
        '
        'c1ddMA_DT
        '
        Me.c1ddMA_DT.BackColor = System.Drawing.Color.White
        Me.c1ddMA_DT.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.c1ddMA_DT.Location = New System.Drawing.Point(78, 51)
        Me.c1ddMA_DT.MaxLength = 49
        Me.c1ddMA_DT.Name = "c1ddMA_DT"
        Me.c1ddMA_DT.Size = New System.Drawing.Size(107, 21)
        Me.c1ddMA_DT.TabIndex = 23
        Me.c1ddMA_DT.Tag = Nothing
        Me.c1ddMA_DT.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.Modal
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(4, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 18)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Label1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'c1dTU_THANG
        '
        Me.c1dTU_THANG.CustomFormat = "dd /MM /yyyy"
        Me.c1dTU_THANG.EditFormat.CustomFormat = "dd /MM /yyyy"
        Me.c1dTU_THANG.EditFormat.Inherit = CType(218, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.c1dTU_THANG.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.c1dTU_THANG.Location = New System.Drawing.Point(78, 15)
        Me.c1dTU_THANG.Name = "c1dTU_THANG"
        Me.c1dTU_THANG.Size = New System.Drawing.Size(107, 21)
        Me.c1dTU_THANG.TabIndex = 29
        Me.c1dTU_THANG.Tag = Nothing
        Me.c1dTU_THANG.Value = New Date(2005, 10, 4, 0, 0, 0, 0)
        Me.c1dTU_THANG.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(4, 18)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 15)
        Me.Label11.TabIndex = 28
        Me.Label11.Text = "Label11"
        '
        'ToolStrip
        '
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnClose, Me.btnOK, Me.btnThueThuNhap})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 89)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.ShowItemToolTips = False
        Me.ToolStrip.Size = New System.Drawing.Size(437, 25)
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
        'btnOK
        '
        Me.btnOK.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(107, 22)
        Me.btnOK.Text = "Xem Báo Cáo"
        '
        'btnThueThuNhap
        '
        Me.btnThueThuNhap.Image = CType(resources.GetObject("btnThueThuNhap.Image"), System.Drawing.Image)
        Me.btnThueThuNhap.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnThueThuNhap.Name = "btnThueThuNhap"
        Me.btnThueThuNhap.Size = New System.Drawing.Size(142, 22)
        Me.btnThueThuNhap.Text = "Thuế thu nhập cá nhân"
        '
        'c1dDEN_NGAY
        '
        Me.c1dDEN_NGAY.CustomFormat = "dd /MM /yyyy"
        Me.c1dDEN_NGAY.EditFormat.CustomFormat = "dd /MM /yyyy"
        Me.c1dDEN_NGAY.EditFormat.Inherit = CType(218, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.c1dDEN_NGAY.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.c1dDEN_NGAY.Location = New System.Drawing.Point(321, 15)
        Me.c1dDEN_NGAY.Name = "c1dDEN_NGAY"
        Me.c1dDEN_NGAY.Size = New System.Drawing.Size(107, 21)
        Me.c1dDEN_NGAY.TabIndex = 32
        Me.c1dDEN_NGAY.Tag = Nothing
        Me.c1dDEN_NGAY.Value = New Date(2005, 10, 4, 0, 0, 0, 0)
        Me.c1dDEN_NGAY.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(226, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 15)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "Label2"
        '
        'BangKeLuongReportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(437, 114)
        Me.Controls.Add(Me.c1dDEN_NGAY)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.c1dTU_THANG)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtTEN_DT)
        Me.Controls.Add(Me.c1ddMA_DT)
        Me.Controls.Add(Me.Label1)
        Me.KeyPreview = True
        Me.Name = "BangKeLuongReportForm"
        Me.Text = "Bảng kê phiếu Lương"
        CType(Me.c1ddMA_DT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1dTU_THANG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        CType(Me.c1dDEN_NGAY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtTEN_DT As System.Windows.Forms.TextBox
    Friend WithEvents c1ddMA_DT As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents c1dTU_THANG As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOK As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnThueThuNhap As System.Windows.Forms.ToolStripButton
    Friend WithEvents c1dDEN_NGAY As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
