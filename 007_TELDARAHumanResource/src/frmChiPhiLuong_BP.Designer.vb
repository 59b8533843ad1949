<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChiPhiLuong_BP
    Inherits TELDARA.CoreLib.FormBase16

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If (disposing) Then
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChiPhiLuong_BP))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbTuThang = New TELDARA.Controls.BitsComboBox()
        Me.cmbNam = New TELDARA.Controls.BitsComboBox()
        Me.cmbDenthang = New TELDARA.Controls.BitsComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.C1Bo_Phan = New TELDARA.Controls.GridControl()
        Me.BtnChon = New System.Windows.Forms.Button()
        Me.imlButtonFace1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Btnkhong = New System.Windows.Forms.Button()
        Me.BtnIn = New System.Windows.Forms.Button()
        Me.BtnDong = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.C1Bo_Phan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbTuThang)
        Me.GroupBox1.Controls.Add(Me.cmbNam)
        Me.GroupBox1.Controls.Add(Me.cmbDenthang)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(4, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(380, 56)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = ""
        '
        'cmbTuThang
        '
        Me.cmbTuThang.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Suggest
        Me.cmbTuThang.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.Fixed3D
        Me.cmbTuThang.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbTuThang.ColumnNum = 1
        Me.cmbTuThang.DataColumns = Nothing
        Me.cmbTuThang.Datasource = Nothing
        Me.cmbTuThang.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTuThang.DropDownBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cmbTuThang.DropDownForeColor = System.Drawing.Color.Black
        Me.cmbTuThang.GridLineColor = System.Drawing.Color.LightGray
        Me.cmbTuThang.GridLineHorizontal = False
        Me.cmbTuThang.GridLineVertical = False
        Me.cmbTuThang.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"})
        Me.cmbTuThang.LoadingType = TELDARA.Controls.BitsComboBox.enmDataSourceType.FromProgrammer
        Me.cmbTuThang.Location = New System.Drawing.Point(60, 24)
        Me.cmbTuThang.LockItem = False
        Me.cmbTuThang.ManagingFastMouseMoving = True
        Me.cmbTuThang.ManagingFastMouseMovingInterval = 30
        Me.cmbTuThang.Name = "cmbTuThang"
        Me.cmbTuThang.SelectedInfo = Nothing
        Me.cmbTuThang.SelectedInfo = Nothing
        Me.cmbTuThang.Size = New System.Drawing.Size(56, 22)
        Me.cmbTuThang.TabIndex = 1
        '
        'cmbNam
        '
        Me.cmbNam.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Suggest
        Me.cmbNam.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.Fixed3D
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
        Me.cmbNam.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", ""})
        Me.cmbNam.LoadingType = TELDARA.Controls.BitsComboBox.enmDataSourceType.FromProgrammer
        Me.cmbNam.Location = New System.Drawing.Point(288, 24)
        Me.cmbNam.LockItem = False
        Me.cmbNam.ManagingFastMouseMoving = True
        Me.cmbNam.ManagingFastMouseMovingInterval = 30
        Me.cmbNam.Name = "cmbNam"
        Me.cmbNam.SelectedInfo = Nothing
        Me.cmbNam.SelectedInfo = Nothing
        Me.cmbNam.Size = New System.Drawing.Size(84, 22)
        Me.cmbNam.TabIndex = 5
        '
        'cmbDenthang
        '
        Me.cmbDenthang.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Suggest
        Me.cmbDenthang.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.Fixed3D
        Me.cmbDenthang.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbDenthang.ColumnNum = 1
        Me.cmbDenthang.DataColumns = Nothing
        Me.cmbDenthang.Datasource = Nothing
        Me.cmbDenthang.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDenthang.DropDownBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cmbDenthang.DropDownForeColor = System.Drawing.Color.Black
        Me.cmbDenthang.GridLineColor = System.Drawing.Color.LightGray
        Me.cmbDenthang.GridLineHorizontal = False
        Me.cmbDenthang.GridLineVertical = False
        Me.cmbDenthang.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"})
        Me.cmbDenthang.LoadingType = TELDARA.Controls.BitsComboBox.enmDataSourceType.FromProgrammer
        Me.cmbDenthang.Location = New System.Drawing.Point(184, 24)
        Me.cmbDenthang.LockItem = False
        Me.cmbDenthang.ManagingFastMouseMoving = True
        Me.cmbDenthang.ManagingFastMouseMovingInterval = 30
        Me.cmbDenthang.Name = "cmbDenthang"
        Me.cmbDenthang.SelectedInfo = Nothing
        Me.cmbDenthang.SelectedInfo = Nothing
        Me.cmbDenthang.Size = New System.Drawing.Size(56, 22)
        Me.cmbDenthang.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(252, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 15)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Năm"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(120, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Đến tháng"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Từ tháng"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(221, 16)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Đánh dấu chọn bộ phận cần lấy dữ liệu"
        '
        'C1Bo_Phan
        '
        Me.C1Bo_Phan.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.C1Bo_Phan.AutoResize = False
        Me.C1Bo_Phan.BackColor = System.Drawing.Color.LavenderBlush
        Me.C1Bo_Phan.BypassNonEdit = True
        Me.C1Bo_Phan.ColumnInfo = resources.GetString("C1Bo_Phan.ColumnInfo")
        Me.C1Bo_Phan.CultureCustomize = False
        Me.C1Bo_Phan.CultureType = TELDARA.Controls.GridControl.enmCultureType.FromGlobal
        Me.C1Bo_Phan.DateEditButtons = CType(2, C1.Win.C1Input.DropDownControlButtonFlags)
        Me.C1Bo_Phan.DateEditorEnabled = True
        Me.C1Bo_Phan.DecimalDigits = 2
        Me.C1Bo_Phan.ForeColor = System.Drawing.Color.Blue
        Me.C1Bo_Phan.Location = New System.Drawing.Point(4, 116)
        Me.C1Bo_Phan.Name = "C1Bo_Phan"
        Me.C1Bo_Phan.NumericEditButtons = CType(0, C1.Win.C1Input.DropDownControlButtonFlags)
        Me.C1Bo_Phan.NumericEditorEnabled = True
        Me.C1Bo_Phan.Rows.DefaultSize = -1
        Me.C1Bo_Phan.Rows.Fixed = 0
        Me.C1Bo_Phan.ScrollAutoHide = True
        Me.C1Bo_Phan.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
        Me.C1Bo_Phan.ScrollBarsLeave = System.Windows.Forms.ScrollBars.None
        Me.C1Bo_Phan.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.C1Bo_Phan.Size = New System.Drawing.Size(380, 164)
        Me.C1Bo_Phan.StyleInfo = resources.GetString("C1Bo_Phan.StyleInfo")
        Me.C1Bo_Phan.TabIndex = 3
        '
        'BtnChon
        '
        Me.BtnChon.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnChon.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.BtnChon.ImageIndex = 5
        Me.BtnChon.ImageList = Me.imlButtonFace1
        Me.BtnChon.Location = New System.Drawing.Point(4, 296)
        Me.BtnChon.Name = "BtnChon"
        Me.BtnChon.Size = New System.Drawing.Size(84, 28)
        Me.BtnChon.TabIndex = 4
        Me.BtnChon.Text = "&Chọn tất"
        Me.BtnChon.UseVisualStyleBackColor = True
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
        'Btnkhong
        '
        Me.Btnkhong.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btnkhong.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Btnkhong.ImageIndex = 3
        Me.Btnkhong.ImageList = Me.imlButtonFace1
        Me.Btnkhong.Location = New System.Drawing.Point(92, 296)
        Me.Btnkhong.Name = "Btnkhong"
        Me.Btnkhong.Size = New System.Drawing.Size(84, 28)
        Me.Btnkhong.TabIndex = 5
        Me.Btnkhong.Text = "&Không chọn"
        Me.Btnkhong.UseVisualStyleBackColor = True
        '
        'BtnIn
        '
        Me.BtnIn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnIn.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.BtnIn.ImageIndex = 9
        Me.BtnIn.ImageList = Me.imlButtonFace1
        Me.BtnIn.Location = New System.Drawing.Point(184, 296)
        Me.BtnIn.Name = "BtnIn"
        Me.BtnIn.Size = New System.Drawing.Size(84, 28)
        Me.BtnIn.TabIndex = 6
        Me.BtnIn.Text = "&In báo cáo"
        Me.BtnIn.UseVisualStyleBackColor = True
        '
        'BtnDong
        '
        Me.BtnDong.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnDong.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.BtnDong.ImageIndex = 7
        Me.BtnDong.ImageList = Me.imlButtonFace1
        Me.BtnDong.Location = New System.Drawing.Point(292, 296)
        Me.BtnDong.Name = "BtnDong"
        Me.BtnDong.Size = New System.Drawing.Size(84, 28)
        Me.BtnDong.TabIndex = 7
        Me.BtnDong.Text = "Đ&ó&ng"
        Me.BtnDong.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(64, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(260, 19)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Loại kỳ lương"
        '
        'frmChiPhiLuong_BP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(388, 333)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.BtnDong)
        Me.Controls.Add(Me.BtnIn)
        Me.Controls.Add(Me.Btnkhong)
        Me.Controls.Add(Me.BtnChon)
        Me.Controls.Add(Me.C1Bo_Phan)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.KeyPreview = True
        Me.Name = "frmChiPhiLuong_BP"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Thu thuế"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.C1Bo_Phan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbNam As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbDenthang As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents C1Bo_Phan As TELDARA.Controls.GridControl
    Friend WithEvents BtnChon As System.Windows.Forms.Button
    Friend WithEvents Btnkhong As System.Windows.Forms.Button
    Friend WithEvents BtnIn As System.Windows.Forms.Button
    Friend WithEvents BtnDong As System.Windows.Forms.Button
    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents cmbTuThang As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
