Partial Class frmPrint_Options_QD_TB
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents btnHuy As System.Windows.Forms.Button
    Friend WithEvents rptTB As System.Windows.Forms.RadioButton
    Friend WithEvents rptQD As System.Windows.Forms.RadioButton
    Friend WithEvents rptXN As System.Windows.Forms.RadioButton
    Friend WithEvents btnnhan As System.Windows.Forms.Button
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrint_Options_QD_TB))
        Me.imlButtonFace1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnHuy = New System.Windows.Forms.Button()
        Me.btnnhan = New System.Windows.Forms.Button()
        Me.rptTB = New System.Windows.Forms.RadioButton()
        Me.rptQD = New System.Windows.Forms.RadioButton()
        Me.rptXN = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'imlButtonFace1
        '
        Me.imlButtonFace1.ImageStream = CType(resources.GetObject("imlButtonFace1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlButtonFace1.TransparentColor = System.Drawing.Color.Transparent
        Me.imlButtonFace1.Images.SetKeyName(0, "")
        Me.imlButtonFace1.Images.SetKeyName(1, "")
        Me.imlButtonFace1.Images.SetKeyName(2, "")
        Me.imlButtonFace1.Images.SetKeyName(3, "")
        Me.imlButtonFace1.Images.SetKeyName(4, "")
        Me.imlButtonFace1.Images.SetKeyName(5, "")
        Me.imlButtonFace1.Images.SetKeyName(6, "")
        Me.imlButtonFace1.Images.SetKeyName(7, "")
        Me.imlButtonFace1.Images.SetKeyName(8, "")
        Me.imlButtonFace1.Images.SetKeyName(9, "")
        '
        'btnHuy
        '
        Me.btnHuy.BackColor = System.Drawing.Color.Transparent
        Me.btnHuy.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnHuy.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHuy.ImageIndex = 2
        Me.btnHuy.ImageList = Me.imlButtonFace1
        Me.btnHuy.Location = New System.Drawing.Point(162, 87)
        Me.btnHuy.Name = "btnHuy"
        Me.btnHuy.Size = New System.Drawing.Size(99, 25)
        Me.btnHuy.TabIndex = 23
        Me.btnHuy.Text = "Hủy"
        Me.btnHuy.UseVisualStyleBackColor = False
        '
        'btnnhan
        '
        Me.btnnhan.BackColor = System.Drawing.Color.Transparent
        Me.btnnhan.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnnhan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnnhan.ImageIndex = 4
        Me.btnnhan.ImageList = Me.imlButtonFace1
        Me.btnnhan.Location = New System.Drawing.Point(64, 87)
        Me.btnnhan.Name = "btnnhan"
        Me.btnnhan.Size = New System.Drawing.Size(99, 25)
        Me.btnnhan.TabIndex = 22
        Me.btnnhan.Text = "Đồng ý"
        Me.btnnhan.UseVisualStyleBackColor = False
        '
        'rptTB
        '
        Me.rptTB.AutoSize = True
        Me.rptTB.Checked = True
        Me.rptTB.Location = New System.Drawing.Point(12, 12)
        Me.rptTB.Name = "rptTB"
        Me.rptTB.Size = New System.Drawing.Size(180, 18)
        Me.rptTB.TabIndex = 30
        Me.rptTB.TabStop = True
        Me.rptTB.Text = "Thông báo tuyển dụng"
        Me.rptTB.UseVisualStyleBackColor = True
        '
        'rptQD
        '
        Me.rptQD.AutoSize = True
        Me.rptQD.Location = New System.Drawing.Point(12, 36)
        Me.rptQD.Name = "rptQD"
        Me.rptQD.Size = New System.Drawing.Size(202, 18)
        Me.rptQD.TabIndex = 31
        Me.rptQD.Text = "Báo cáo quyết định"
        Me.rptQD.UseVisualStyleBackColor = True
        '
        'rptXN
        '
        Me.rptXN.AutoSize = True
        Me.rptXN.Location = New System.Drawing.Point(12, 60)
        Me.rptXN.Name = "rptXN"
        Me.rptXN.Size = New System.Drawing.Size(180, 18)
        Me.rptXN.TabIndex = 31
        Me.rptXN.Text = "Báo cáo xác nhận công tác"
        Me.rptXN.UseVisualStyleBackColor = True
        '
        'frmPrint_Options_QD_TB
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(293, 124)
        Me.Controls.Add(Me.rptXN)
        Me.Controls.Add(Me.rptQD)
        Me.Controls.Add(Me.rptTB)
        Me.Controls.Add(Me.btnHuy)
        Me.Controls.Add(Me.btnnhan)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmPrint_Options_QD_TB"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Xác định điều kiện"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
