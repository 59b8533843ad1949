Partial Class frmPrint_Options
    Inherits TELDARA.CoreLib.FormBase16

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents btnHuy As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rptBoPhan As System.Windows.Forms.RadioButton
    Friend WithEvents rptDonVi As System.Windows.Forms.RadioButton
    Friend WithEvents rptDT As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbID_LoaiHD As TELDARA.Controls.BitsComboBox
    Friend WithEvents btnnhan As System.Windows.Forms.Button
'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrint_Options))
        Me.imlButtonFace1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnHuy = New System.Windows.Forms.Button()
        Me.btnnhan = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rptBoPhan = New System.Windows.Forms.RadioButton()
        Me.rptDonVi = New System.Windows.Forms.RadioButton()
        Me.rptDT = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbID_LoaiHD = New TELDARA.Controls.BitsComboBox()
        Me.GroupBox1.SuspendLayout()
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
        Me.btnHuy.Location = New System.Drawing.Point(529, 425)
        Me.btnHuy.Name = "btnHuy"
        Me.btnHuy.Size = New System.Drawing.Size(99, 25)
        Me.btnHuy.TabIndex = 23
        Me.btnHuy.Text = "Chọn lại"
        Me.btnHuy.UseVisualStyleBackColor = False
        '
        'btnnhan
        '
        Me.btnnhan.BackColor = System.Drawing.Color.Transparent
        Me.btnnhan.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnnhan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnnhan.ImageIndex = 4
        Me.btnnhan.ImageList = Me.imlButtonFace1
        Me.btnnhan.Location = New System.Drawing.Point(431, 425)
        Me.btnnhan.Name = "btnnhan"
        Me.btnnhan.Size = New System.Drawing.Size(99, 25)
        Me.btnnhan.TabIndex = 22
        Me.btnnhan.Text = "   OK"
        Me.btnnhan.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rptBoPhan)
        Me.GroupBox1.Controls.Add(Me.rptDonVi)
        Me.GroupBox1.Controls.Add(Me.rptDT)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmbID_LoaiHD)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(437, 87)
        Me.GroupBox1.TabIndex = 27
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "In báo cáo"
        '
        'rptBoPhan
        '
        Me.rptBoPhan.AutoSize = True
        Me.rptBoPhan.Location = New System.Drawing.Point(354, 54)
        Me.rptBoPhan.Name = "rptBoPhan"
        Me.rptBoPhan.Size = New System.Drawing.Size(70, 18)
        Me.rptBoPhan.TabIndex = 29
        Me.rptBoPhan.Text = "BÁO CÁO BỘ PHẬN"
        Me.rptBoPhan.UseVisualStyleBackColor = True
        '
        'rptDonVi
        '
        Me.rptDonVi.AutoSize = True
        Me.rptDonVi.Location = New System.Drawing.Point(103, 54)
        Me.rptDonVi.Name = "rptDonVi"
        Me.rptDonVi.Size = New System.Drawing.Size(59, 18)
        Me.rptDonVi.TabIndex = 30
        Me.rptDonVi.Text = "BÁO CÁO ĐƠN VỊ"
        Me.rptDonVi.UseVisualStyleBackColor = True
        '
        'rptDT
        '
        Me.rptDT.AutoSize = True
        Me.rptDT.Checked = True
        Me.rptDT.Location = New System.Drawing.Point(230, 54)
        Me.rptDT.Name = "rptDT"
        Me.rptDT.Size = New System.Drawing.Size(80, 18)
        Me.rptDT.TabIndex = 31
        Me.rptDT.TabStop = True
        Me.rptDT.Text = "BÁO CÁO ĐỐI TƯỢNG"
        Me.rptDT.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 14)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Loại hợp đồng"
        '
        'cmbID_LoaiHD
        '
        Me.cmbID_LoaiHD.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cmbID_LoaiHD.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbID_LoaiHD.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.StartWith
        Me.cmbID_LoaiHD.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.Simple
        Me.cmbID_LoaiHD.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbID_LoaiHD.ColumnNum = 1
        Me.cmbID_LoaiHD.DataColumns = Nothing
        Me.cmbID_LoaiHD.Datasource = Nothing
        Me.cmbID_LoaiHD.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbID_LoaiHD.DropDownBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cmbID_LoaiHD.DropDownForeColor = System.Drawing.Color.Black
        Me.cmbID_LoaiHD.GridLineColor = System.Drawing.Color.LightGray
        Me.cmbID_LoaiHD.GridLineHorizontal = False
        Me.cmbID_LoaiHD.GridLineVertical = False
        Me.cmbID_LoaiHD.IsBusy = False
        Me.cmbID_LoaiHD.LoadingType = TELDARA.Controls.BitsComboBox.enmDataSourceType.AutoDetect
        Me.cmbID_LoaiHD.Location = New System.Drawing.Point(103, 18)
        Me.cmbID_LoaiHD.LockItem = False
        Me.cmbID_LoaiHD.ManagingFastMouseMoving = True
        Me.cmbID_LoaiHD.ManagingFastMouseMovingInterval = 30
        Me.cmbID_LoaiHD.Name = "cmbID_LoaiHD"
        Me.cmbID_LoaiHD.SelectedInfo = Nothing
        Me.cmbID_LoaiHD.SelectedInfo = Nothing
        Me.cmbID_LoaiHD.Size = New System.Drawing.Size(321, 23)
        Me.cmbID_LoaiHD.TabIndex = 27
        Me.cmbID_LoaiHD.Text = "Trúng thầu"
        '
        'frmPrint_Options
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(632, 453)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnHuy)
        Me.Controls.Add(Me.btnnhan)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmPrint_Options"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "In báo cáo"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
