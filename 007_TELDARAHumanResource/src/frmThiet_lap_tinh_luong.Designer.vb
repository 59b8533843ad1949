<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmThiet_lap_tinh_luong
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmThiet_lap_tinh_luong))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.DomainNam = New System.Windows.Forms.DomainUpDown()
        Me.DomainThang = New System.Windows.Forms.DomainUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BtnChap_nhan = New System.Windows.Forms.Button()
        Me.imlButtonFace1 = New System.Windows.Forms.ImageList(Me.components)
        Me.BtnHuy_bo = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.DomainNam)
        Me.GroupBox1.Controls.Add(Me.DomainThang)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(372, 56)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        '
        'DomainNam
        '
        Me.DomainNam.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DomainNam.Items.Add("")
        Me.DomainNam.Items.Add("")
        Me.DomainNam.Items.Add("")
        Me.DomainNam.Items.Add("")
        Me.DomainNam.Items.Add("")
        Me.DomainNam.Items.Add("")
        Me.DomainNam.Items.Add("")
        Me.DomainNam.Items.Add("")
        Me.DomainNam.Items.Add("")
        Me.DomainNam.Items.Add("")
        Me.DomainNam.Items.Add("")
        Me.DomainNam.Location = New System.Drawing.Point(284, 20)
        Me.DomainNam.Name = "DomainNam"
        Me.DomainNam.ReadOnly = True
        Me.DomainNam.Size = New System.Drawing.Size(76, 22)
        Me.DomainNam.TabIndex = 11
        '
        'DomainThang
        '
        Me.DomainThang.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DomainThang.Items.Add("")
        Me.DomainThang.Items.Add("")
        Me.DomainThang.Items.Add("")
        Me.DomainThang.Items.Add("")
        Me.DomainThang.Items.Add("")
        Me.DomainThang.Items.Add("")
        Me.DomainThang.Items.Add("")
        Me.DomainThang.Items.Add("")
        Me.DomainThang.Items.Add("")
        Me.DomainThang.Items.Add("")
        Me.DomainThang.Items.Add("")
        Me.DomainThang.Items.Add("")
        Me.DomainThang.Location = New System.Drawing.Point(188, 20)
        Me.DomainThang.Name = "DomainThang"
        Me.DomainThang.ReadOnly = True
        Me.DomainThang.Size = New System.Drawing.Size(48, 22)
        Me.DomainThang.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(248, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 16)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Năm"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(146, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Tháng"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(121, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Tính lương trong kỳ"
        '
        'BtnChap_nhan
        '
        Me.BtnChap_nhan.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnChap_nhan.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.BtnChap_nhan.ImageIndex = 4
        Me.BtnChap_nhan.ImageList = Me.imlButtonFace1
        Me.BtnChap_nhan.Location = New System.Drawing.Point(208, 68)
        Me.BtnChap_nhan.Name = "BtnChap_nhan"
        Me.BtnChap_nhan.Size = New System.Drawing.Size(80, 28)
        Me.BtnChap_nhan.TabIndex = 6
        Me.BtnChap_nhan.Text = "OK"
        Me.BtnChap_nhan.UseVisualStyleBackColor = True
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
        'BtnHuy_bo
        '
        Me.BtnHuy_bo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHuy_bo.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.BtnHuy_bo.ImageIndex = 2
        Me.BtnHuy_bo.ImageList = Me.imlButtonFace1
        Me.BtnHuy_bo.Location = New System.Drawing.Point(292, 68)
        Me.BtnHuy_bo.Name = "BtnHuy_bo"
        Me.BtnHuy_bo.Size = New System.Drawing.Size(80, 28)
        Me.BtnHuy_bo.TabIndex = 7
        Me.BtnHuy_bo.Text = "Hủy"
        Me.BtnHuy_bo.UseVisualStyleBackColor = True
        '
        'frmThiet_lap_tinh_luong
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(383, 103)
        Me.Controls.Add(Me.BtnHuy_bo)
        Me.Controls.Add(Me.BtnChap_nhan)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmThiet_lap_tinh_luong"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Thiết lập kỳ tính lương"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As Windows.Forms.GroupBox
    Friend WithEvents Label3 As Windows.Forms.Label
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents BtnChap_nhan As Windows.Forms.Button
    Friend WithEvents BtnHuy_bo As Windows.Forms.Button
    Friend WithEvents imlButtonFace1 As Windows.Forms.ImageList
    Friend WithEvents DomainThang As Windows.Forms.DomainUpDown
    Friend WithEvents DomainNam As Windows.Forms.DomainUpDown
End Class
