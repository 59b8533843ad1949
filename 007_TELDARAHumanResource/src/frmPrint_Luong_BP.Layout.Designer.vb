Partial Public Class frmPrint_Luong_BP
    Inherits TELDARA.CoreLib.FormBase16

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrint_Luong_BP))
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboBang = New TELDARA.Controls.BitsComboBox()
        Me.txtBoPhan = New TELDARA.Controls.BitsComboBox()
        Me.txtLoaiNhanVien = New TELDARA.Controls.BitsComboBox()
        Me.cboTo = New TELDARA.Controls.BitsComboBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.cboPhong = New TELDARA.Controls.BitsComboBox()
        Me.txtCyNghiDotXuat = New System.Windows.Forms.Label()
        Me.groupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.tlbCommand = New System.Windows.Forms.ImageList(Me.components)
        Me.bt_ExportExcel = New System.Windows.Forms.Button()
        Me.GridControl1 = New TELDARA.Controls.GridControl()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btbatdulieu = New System.Windows.Forms.Button()
        Me.GroupBox2.SuspendLayout()
        Me.groupBox1.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(56, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(357, 19)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Tháng báo cáo:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtLoaiNhanVien)
        Me.GroupBox2.Controls.Add(Me.cboPhong)
        Me.GroupBox2.Controls.Add(Me.cboTo)
        Me.GroupBox2.Controls.Add(Me.txtBoPhan)
        Me.GroupBox2.Controls.Add(Me.RadioButton3)
        Me.GroupBox2.Controls.Add(Me.RadioButton2)
        Me.GroupBox2.Controls.Add(Me.RadioButton1)
        Me.GroupBox2.Controls.Add(Me.cboBang)
        Me.GroupBox2.Controls.Add(Me.txtCyNghiDotXuat)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(4, 36)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(352, 160)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Thông tin báo cáo"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(188, 100)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 15)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(4, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(340, 16)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = ""
        '
        'txtLoaiNhanVien
        '
        Me.txtLoaiNhanVien.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Suggest
        Me.txtLoaiNhanVien.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle._3D
        Me.txtLoaiNhanVien.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.txtLoaiNhanVien.ChildValueIndex = 1
        Me.txtLoaiNhanVien.DataSource = Nothing
        Me.txtLoaiNhanVien.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.txtLoaiNhanVien.FormattingEnabled = True
        Me.txtLoaiNhanVien.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtLoaiNhanVien.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.None
        Me.txtLoaiNhanVien.Location = New System.Drawing.Point(100, 96)
        Me.txtLoaiNhanVien.MaxDropDownItems = 30
        Me.txtLoaiNhanVien.Name = "txtLoaiNhanVien"
        Me.txtLoaiNhanVien.OnSelectedIndexChanged = Nothing
        Me.txtLoaiNhanVien.OnTextChanged = Nothing
        Me.txtLoaiNhanVien.Size = New System.Drawing.Size(76, 22)
        Me.txtLoaiNhanVien.TabIndex = 9
        '
        'cboPhong
        '
        Me.cboPhong.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Suggest
        Me.cboPhong.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle._3D
        Me.cboPhong.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboPhong.ChildValueIndex = 1
        Me.cboPhong.DataSource = Nothing
        Me.cboPhong.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboPhong.FormattingEnabled = True
        Me.cboPhong.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.t_DIC_TAB_LIST
        Me.cboPhong.Location = New System.Drawing.Point(100, 128)
        Me.cboPhong.MaxDropDownItems = 30
        Me.cboPhong.Name = "cboPhong"
        Me.cboPhong.OnSelectedIndexChanged = Nothing
        Me.cboPhong.OnTextChanged = Nothing
        Me.cboPhong.Size = New System.Drawing.Size(244, 22)
        Me.cboPhong.TabIndex = 8
        '
        'cboTo
        '
        Me.cboTo.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Suggest
        Me.cboTo.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle._3D
        Me.cboTo.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboTo.ChildValueIndex = 1
        Me.cboTo.DataSource = Nothing
        Me.cboTo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboTo.FormattingEnabled = True
        Me.cboTo.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", ""})
        Me.cboTo.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.None
        Me.cboTo.Location = New System.Drawing.Point(264, 96)
        Me.cboTo.MaxDropDownItems = 30
        Me.cboTo.Name = "cboTo"
        Me.cboTo.OnSelectedIndexChanged = Nothing
        Me.cboTo.OnTextChanged = Nothing
        Me.cboTo.Size = New System.Drawing.Size(80, 22)
        Me.cboTo.TabIndex = 7
        '
        'txtBoPhan
        '
        Me.txtBoPhan.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Suggest
        Me.txtBoPhan.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle._3D
        Me.txtBoPhan.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.txtBoPhan.ChildValueIndex = 1
        Me.txtBoPhan.DataSource = Nothing
        Me.txtBoPhan.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.txtBoPhan.FormattingEnabled = True
        Me.txtBoPhan.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtBoPhan.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.None
        Me.txtBoPhan.Location = New System.Drawing.Point(100, 64)
        Me.txtBoPhan.MaxDropDownItems = 30
        Me.txtBoPhan.Name = "txtBoPhan"
        Me.txtBoPhan.OnSelectedIndexChanged = Nothing
        Me.txtBoPhan.OnTextChanged = Nothing
        Me.txtBoPhan.Size = New System.Drawing.Size(244, 22)
        Me.txtBoPhan.TabIndex = 6
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(8, 128)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(93, 19)
        Me.RadioButton3.TabIndex = 4
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = ""
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(8, 96)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(80, 19)
        Me.RadioButton2.TabIndex = 3
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = ""
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(8, 64)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(95, 19)
        Me.RadioButton1.TabIndex = 2
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = ""
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'cboBang
        '
        Me.cboBang.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Suggest
        Me.cboBang.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle._3D
        Me.cboBang.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboBang.ChildValueIndex = 1
        Me.cboBang.DataSource = Nothing
        Me.cboBang.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboBang.FormattingEnabled = True
        Me.cboBang.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", ""})
        Me.cboBang.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.None
        Me.cboBang.Location = New System.Drawing.Point(156, 20)
        Me.cboBang.MaxDropDownItems = 30
        Me.cboBang.Name = "cboBang"
        Me.cboBang.OnSelectedIndexChanged = Nothing
        Me.cboBang.OnTextChanged = Nothing
        Me.cboBang.Size = New System.Drawing.Size(188, 22)
        Me.cboBang.TabIndex = 1
        '
        'txtCyNghiDotXuat
        '
        Me.txtCyNghiDotXuat.AutoSize = True
        Me.txtCyNghiDotXuat.Location = New System.Drawing.Point(12, 24)
        Me.txtCyNghiDotXuat.Name = "txtCyNghiDotXuat"
        Me.txtCyNghiDotXuat.Size = New System.Drawing.Size(138, 15)
        Me.txtCyNghiDotXuat.TabIndex = 0
        Me.txtCyNghiDotXuat.Text = "Nghỉ đột xuất chưa duyệt"
        '
        'groupBox1
        '
        Me.groupBox1.Controls.Add(Me.bt_ExportExcel)
        Me.groupBox1.Controls.Add(Me.Button1)
        Me.groupBox1.Controls.Add(Me.GridControl1)
        Me.groupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.groupBox1.Location = New System.Drawing.Point(4, 196)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(452, 188)
        Me.groupBox1.TabIndex = 2
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = ""
        '
        'bt_ExportExcel
        '
        Me.bt_ExportExcel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_ExportExcel.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.bt_ExportExcel.ImageIndex = 3
        Me.bt_ExportExcel.ImageList = Me.tlbCommand
        Me.bt_ExportExcel.Location = New System.Drawing.Point(360, 84)
        Me.bt_ExportExcel.Name = "bt_ExportExcel"
        Me.bt_ExportExcel.Size = New System.Drawing.Size(84, 28)
        Me.bt_ExportExcel.TabIndex = 2
        Me.bt_ExportExcel.Text = "Xuất Excel"
        Me.bt_ExportExcel.UseVisualStyleBackColor = True
        '
        'tlbCommand
        '
        Me.tlbCommand.ImageStream = CType(resources.GetObject("tlbCommand.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.tlbCommand.TransparentColor = System.Drawing.Color.Transparent
        Me.tlbCommand.Images.SetKeyName(0, "")
        Me.tlbCommand.Images.SetKeyName(1, "")
        Me.tlbCommand.Images.SetKeyName(2, "")
        Me.tlbCommand.Images.SetKeyName(3, "")
        Me.tlbCommand.Images.SetKeyName(4, "")
        Me.tlbCommand.Images.SetKeyName(5, "")
        Me.tlbCommand.Images.SetKeyName(6, "")
        Me.tlbCommand.Images.SetKeyName(7, "")
        Me.tlbCommand.Images.SetKeyName(8, "")
        Me.tlbCommand.Images.SetKeyName(9, "")
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Button1.ImageIndex = 4
        Me.Button1.ImageList = Me.tlbCommand
        Me.Button1.Location = New System.Drawing.Point(360, 48)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(84, 28)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = ""
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GridControl1
        '
        Me.GridControl1.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.GridControl1.ColumnInfo = resources.GetString("GridControl1.ColumnInfo")
        Me.GridControl1.Location = New System.Drawing.Point(4, 20)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.GridControl1.ScrollBarsMode = System.Windows.Forms.ScrollBars.None
        Me.GridControl1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.GridControl1.Size = New System.Drawing.Size(352, 164)
        Me.GridControl1.StyleInfo = resources.GetString("GridControl1.StyleInfo")
        Me.GridControl1.TabIndex = 0
        '
        'btnPrint
        '
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnPrint.ImageIndex = 7
        Me.btnPrint.ImageList = Me.tlbCommand
        Me.btnPrint.Location = New System.Drawing.Point(360, 112)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(92, 28)
        Me.btnPrint.TabIndex = 4
        Me.btnPrint.Text = "Xem [F5]"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btbatdulieu
        '
        Me.btbatdulieu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btbatdulieu.BackColor = System.Drawing.Color.Transparent
        Me.btbatdulieu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btbatdulieu.ImageIndex = 9
        Me.btbatdulieu.ImageList = Me.tlbCommand
        Me.btbatdulieu.Location = New System.Drawing.Point(409, 96)
        Me.btbatdulieu.Name = "btbatdulieu"
        Me.btbatdulieu.Size = New System.Drawing.Size(92, 25)
        Me.btbatdulieu.TabIndex = 8
        Me.btbatdulieu.Text = "null"
        Me.btbatdulieu.UseVisualStyleBackColor = False
        '
        'frmPrint_Luong_BP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(507, 424)
        Me.Controls.Add(Me.btbatdulieu)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.groupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label3)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrint_Luong_BP"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmPrint_Luong_BP"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.groupBox1.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cboBang As TELDARA.Controls.BitsComboBox
    Friend WithEvents txtBoPhan As TELDARA.Controls.BitsComboBox
    Friend WithEvents txtLoaiNhanVien As TELDARA.Controls.BitsComboBox
    Friend WithEvents cboTo As TELDARA.Controls.BitsComboBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents cboPhong As TELDARA.Controls.BitsComboBox
    Friend WithEvents txtCyNghiDotXuat As System.Windows.Forms.Label
    Friend WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents tlbCommand As System.Windows.Forms.ImageList
    Friend WithEvents bt_ExportExcel As System.Windows.Forms.Button
    Friend WithEvents GridControl1 As TELDARA.Controls.GridControl
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btbatdulieu As System.Windows.Forms.Button
End Class
