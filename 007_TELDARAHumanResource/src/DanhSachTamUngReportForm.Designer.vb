<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DanhSachTamUngReportForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DanhSachTamUngReportForm))
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Btnkhong = New System.Windows.Forms.Button()
        Me.imlButtonFace1 = New System.Windows.Forms.ImageList(Me.components)
        Me.BtnChon = New System.Windows.Forms.Button()
        Me.C1Bo_Phan = New TELDARA.Controls.GridControl()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.BtnDong = New System.Windows.Forms.Button()
        Me.BtnIn = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbthang = New TELDARA.Controls.BitsComboBox()
        Me.cmbNam = New TELDARA.Controls.BitsComboBox()
        Me.lbltieude = New System.Windows.Forms.Label()
        CType(Me.C1Bo_Phan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(216, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 15)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Năm"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Tháng"
        '
        'Btnkhong
        '
        Me.Btnkhong.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btnkhong.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Btnkhong.ImageIndex = 3
        Me.Btnkhong.ImageList = Me.imlButtonFace1
        Me.Btnkhong.Location = New System.Drawing.Point(96, 288)
        Me.Btnkhong.Name = "Btnkhong"
        Me.Btnkhong.Size = New System.Drawing.Size(88, 28)
        Me.Btnkhong.TabIndex = 22
        Me.Btnkhong.Text = "&Không"
        Me.Btnkhong.UseVisualStyleBackColor = True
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
        'BtnChon
        '
        Me.BtnChon.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnChon.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.BtnChon.ImageIndex = 5
        Me.BtnChon.ImageList = Me.imlButtonFace1
        Me.BtnChon.Location = New System.Drawing.Point(4, 288)
        Me.BtnChon.Name = "BtnChon"
        Me.BtnChon.Size = New System.Drawing.Size(88, 28)
        Me.BtnChon.TabIndex = 21
        Me.BtnChon.Text = "&Chọn"
        Me.BtnChon.UseVisualStyleBackColor = True
        '
        'C1Bo_Phan
        '
        Me.C1Bo_Phan.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.C1Bo_Phan.AutoResize = False
        Me.C1Bo_Phan.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.C1Bo_Phan.BypassNonEdit = True
        Me.C1Bo_Phan.ColumnInfo = resources.GetString("C1Bo_Phan.ColumnInfo")
        Me.C1Bo_Phan.CultureCustomize = False
        Me.C1Bo_Phan.CultureType = TELDARA.Controls.GridControl.enmCultureType.V5
        Me.C1Bo_Phan.DateEditButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        Me.C1Bo_Phan.DateEditorEnabled = True
        Me.C1Bo_Phan.DecimalDigits = 2
        Me.C1Bo_Phan.ForeColor = System.Drawing.Color.Blue
        Me.C1Bo_Phan.Location = New System.Drawing.Point(4, 116)
        Me.C1Bo_Phan.Name = "C1Bo_Phan"
        Me.C1Bo_Phan.NumericEditButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
        Me.C1Bo_Phan.NumericEditorEnabled = True
        Me.C1Bo_Phan.Rows.DefaultSize = -1
        Me.C1Bo_Phan.Rows.Fixed = 0
        Me.C1Bo_Phan.ScrollAutoHide = True
        Me.C1Bo_Phan.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
        Me.C1Bo_Phan.ScrollBarsLeave = System.Windows.Forms.ScrollBars.None
        Me.C1Bo_Phan.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.C1Bo_Phan.Size = New System.Drawing.Size(380, 164)
        Me.C1Bo_Phan.StyleInfo = resources.GetString("C1Bo_Phan.StyleInfo")
        Me.C1Bo_Phan.TabIndex = 20
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 92)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(221, 16)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Phòng ban"
        '
        'BtnDong
        '
        Me.BtnDong.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnDong.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.BtnDong.ImageIndex = 7
        Me.BtnDong.ImageList = Me.imlButtonFace1
        Me.BtnDong.Location = New System.Drawing.Point(292, 288)
        Me.BtnDong.Name = "BtnDong"
        Me.BtnDong.Size = New System.Drawing.Size(84, 28)
        Me.BtnDong.TabIndex = 24
        Me.BtnDong.Text = "Đồng &ý"
        Me.BtnDong.UseVisualStyleBackColor = True
        '
        'BtnIn
        '
        Me.BtnIn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnIn.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.BtnIn.ImageIndex = 9
        Me.BtnIn.ImageList = Me.imlButtonFace1
        Me.BtnIn.Location = New System.Drawing.Point(188, 288)
        Me.BtnIn.Name = "BtnIn"
        Me.BtnIn.Size = New System.Drawing.Size(84, 28)
        Me.BtnIn.TabIndex = 23
        Me.BtnIn.Text = "&In báo cáo"
        Me.BtnIn.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbthang)
        Me.GroupBox1.Controls.Add(Me.cmbNam)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(4, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(380, 56)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Thời gian"
        '
        'cmbthang
        '
        Me.cmbthang.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.LeftMatch
        Me.cmbthang.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.Single
        Me.cmbthang.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbthang.ColumnNum = 1
        Me.cmbthang.DataColumns = Nothing
        Me.cmbthang.Datasource = Nothing
        Me.cmbthang.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbthang.DropDownBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cmbthang.DropDownForeColor = System.Drawing.Color.Black
        Me.cmbthang.GridLineColor = System.Drawing.Color.LightGray
        Me.cmbthang.GridLineHorizontal = False
        Me.cmbthang.GridLineVertical = False
        Me.cmbthang.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
        Me.cmbthang.LoadingType = TELDARA.Controls.BitsComboBox.enmDataSourceType.ComboBoxItem
        Me.cmbthang.Location = New System.Drawing.Point(76, 24)
        Me.cmbthang.LockItem = False
        Me.cmbthang.ManagingFastMouseMoving = True
        Me.cmbthang.ManagingFastMouseMovingInterval = 30
        Me.cmbthang.Name = "cmbthang"
        Me.cmbthang.SelectedInfo = Nothing
        Me.cmbthang.SelectedInfo = Nothing
        Me.cmbthang.Size = New System.Drawing.Size(72, 22)
        Me.cmbthang.TabIndex = 1
        '
        'cmbNam
        '
        Me.cmbNam.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.LeftMatch
        Me.cmbNam.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.Single
        Me.cmbNam.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbNam.ColumnNum = 1
        Me.cmbNam.DataColumns = Nothing
        Me.cmbNam.Datasource = Nothing
        Me.cmbNam.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbNam.DropDownBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cmbNam.DropDownForeColor = System.Drawing.Color.Black
        Me.cmbNam.GridLineColor = System.Drawing.Color.LightGray
        Me.cmbNam.GridLineHorizontal = False
        Me.cmbNam.GridLineVertical = False
        Me.cmbNam.Items.AddRange(New Object() {"2014", "2015", "2016", "2017", "2018", "2019", "2020", "2021", "2022", "2023", "2024"})
        Me.cmbNam.LoadingType = TELDARA.Controls.BitsComboBox.enmDataSourceType.ComboBoxItem
        Me.cmbNam.Location = New System.Drawing.Point(256, 24)
        Me.cmbNam.LockItem = False
        Me.cmbNam.ManagingFastMouseMoving = True
        Me.cmbNam.ManagingFastMouseMovingInterval = 30
        Me.cmbNam.Name = "cmbNam"
        Me.cmbNam.SelectedInfo = Nothing
        Me.cmbNam.SelectedInfo = Nothing
        Me.cmbNam.Size = New System.Drawing.Size(112, 22)
        Me.cmbNam.TabIndex = 5
        '
        'lbltieude
        '
        Me.lbltieude.AutoSize = True
        Me.lbltieude.Location = New System.Drawing.Point(64, 4)
        Me.lbltieude.Name = "lbltieude"
        Me.lbltieude.Size = New System.Drawing.Size(272, 19)
        Me.lbltieude.TabIndex = 25
        Me.lbltieude.Text = "Tạm ứng"
        '
        'DanhSachTamUngReportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(387, 318)
        Me.Controls.Add(Me.lbltieude)
        Me.Controls.Add(Me.Btnkhong)
        Me.Controls.Add(Me.BtnChon)
        Me.Controls.Add(Me.C1Bo_Phan)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.BtnDong)
        Me.Controls.Add(Me.BtnIn)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DanhSachTamUngReportForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Danh sách nhận tạm ứng"
        CType(Me.C1Bo_Phan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Btnkhong As System.Windows.Forms.Button
    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents BtnChon As System.Windows.Forms.Button
    Friend WithEvents C1Bo_Phan As TELDARA.Controls.GridControl
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents BtnDong As System.Windows.Forms.Button
    Friend WithEvents BtnIn As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbthang As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbNam As TELDARA.Controls.BitsComboBox
    Friend WithEvents lbltieude As System.Windows.Forms.Label
End Class
