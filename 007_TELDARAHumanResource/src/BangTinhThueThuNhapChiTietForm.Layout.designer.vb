Partial Class BangTinhThueThuNhapChiTietForm
    Inherits TELDARA.CoreLib.DetailFormBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BangTinhThueThuNhapChiTietForm))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.MaHienThiTextBox = New System.Windows.Forms.TextBox()
        Me.cboDonVi = New TELDARA.Dictionary.DonViComboList()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.ID_NamTextBox = New System.Windows.Forms.TextBox()
        Me.DienGiaiLable = New System.Windows.Forms.Label()
        Me.ThangTextBox = New C1.Win.C1Input.C1DateEdit()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TuNgayTextBox = New C1.Win.C1Input.C1DateEdit()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.DenNgayTextBox = New C1.Win.C1Input.C1DateEdit()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DienGiaiTextBox = New System.Windows.Forms.TextBox()
        Me.cmdSave = New TELDARA.Controls.ButtonControl()
        Me.chkFromViewDetail = New TELDARA.Controls.CheckBoxControl()
        Me.cmdCalculate = New TELDARA.Controls.ButtonControl()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RadioOptionControl1 = New TELDARA.Controls.RadioOptionControl()
        Me.RadioOptionControl2 = New TELDARA.Controls.RadioOptionControl()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdData = New TELDARA.Controls.GridControl()
        CType(Me.errorPro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.cboDonVi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TuNgayTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DenNgayTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ThangTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkFromViewDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCalculate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 9
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.MaHienThiTextBox, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cboDonVi, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label31, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ID_NamTextBox, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label32, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TuNgayTextBox, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label36, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.DenNgayTextBox, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label33, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ThangTextBox, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.DienGiaiLable, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.DienGiaiTextBox, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdSave, 8, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkFromViewDetail, 6, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdCalculate, 8, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 3, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1272, 91)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'MaHienThiTextBox
        '
        Me.MaHienThiTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MaHienThiTextBox.Location = New System.Drawing.Point(54, 3)
        Me.MaHienThiTextBox.Name = "MaHienThiTextBox"
        Me.MaHienThiTextBox.Size = New System.Drawing.Size(160, 24)
        Me.MaHienThiTextBox.TabIndex = 1
        '
        'cboDonVi
        '
        Me.cboDonVi.Caption = ""
        Me.cboDonVi.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.TableLayoutPanel1.SetColumnSpan(Me.cboDonVi, 2)
        Me.cboDonVi.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cboDonVi.DisplayFields = Nothing
        Me.cboDonVi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboDonVi.Images.Add(CType(resources.GetObject("cboDonVi.Images"), System.Drawing.Image))
        Me.cboDonVi.Location = New System.Drawing.Point(54, 62)
        Me.cboDonVi.MatchEntryTimeout = CType(2000, Long)
        Me.cboDonVi.MaxDropDownItems = CType(5, Short)
        Me.cboDonVi.MaxLength = 32767
        Me.cboDonVi.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cboDonVi.Name = "cboDonVi"
        Me.cboDonVi.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cboDonVi.Size = New System.Drawing.Size(221, 25)
        Me.cboDonVi.TabIndex = 13
        Me.cboDonVi.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cboDonVi.PropBag = resources.GetString("cboDonVi.PropBag")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 30)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Mã tính"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label31.Location = New System.Drawing.Point(220, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(55, 30)
        Me.Label31.TabIndex = 2
        Me.Label31.Text = "Năm"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ID_NamTextBox
        '
        Me.ID_NamTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ID_NamTextBox.Location = New System.Drawing.Point(281, 3)
        Me.ID_NamTextBox.Name = "ID_NamTextBox"
        Me.ID_NamTextBox.Size = New System.Drawing.Size(185, 24)
        Me.ID_NamTextBox.TabIndex = 3
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label32.Location = New System.Drawing.Point(220, 30)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(55, 29)
        Me.Label32.TabIndex = 8
        Me.Label32.Text = "Từ ngày"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TuNgayTextBox
        '
        Me.TuNgayTextBox.BorderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.TuNgayTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        '
        '
        Me.TuNgayTextBox.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.TuNgayTextBox.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.TuNgayTextBox.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.TuNgayTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TuNgayTextBox.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.TuNgayTextBox.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.TuNgayTextBox.Location = New System.Drawing.Point(281, 33)
        Me.TuNgayTextBox.Name = "TuNgayTextBox"
        Me.TuNgayTextBox.Size = New System.Drawing.Size(185, 22)
        Me.TuNgayTextBox.TabIndex = 9
        Me.TuNgayTextBox.Tag = Nothing
        Me.TuNgayTextBox.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label36.Location = New System.Drawing.Point(472, 30)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(63, 29)
        Me.Label36.TabIndex = 10
        Me.Label36.Text = "Đến ngày"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DenNgayTextBox
        '
        Me.DenNgayTextBox.BorderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.DenNgayTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        '
        '
        Me.DenNgayTextBox.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.DenNgayTextBox.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.DenNgayTextBox.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.DenNgayTextBox.Dock = System.Windows.Forms.DockStyle.Left
        Me.DenNgayTextBox.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.DenNgayTextBox.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.DenNgayTextBox.Location = New System.Drawing.Point(541, 33)
        Me.DenNgayTextBox.Name = "DenNgayTextBox"
        Me.DenNgayTextBox.Size = New System.Drawing.Size(160, 22)
        Me.DenNgayTextBox.TabIndex = 11
        Me.DenNgayTextBox.Tag = Nothing
        Me.DenNgayTextBox.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(3, 59)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 32)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Đơn vị"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label33.Location = New System.Drawing.Point(3, 30)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(45, 29)
        Me.Label33.TabIndex = 6
        Me.Label33.Text = "Tháng"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ThangTextBox
        '
        Me.ThangTextBox.BorderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.ThangTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        '
        '
        Me.ThangTextBox.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.ThangTextBox.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.ThangTextBox.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.ThangTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ThangTextBox.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.ThangTextBox.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.ThangTextBox.Location = New System.Drawing.Point(54, 33)
        Me.ThangTextBox.Name = "ThangTextBox"
        Me.ThangTextBox.Size = New System.Drawing.Size(160, 22)
        Me.ThangTextBox.TabIndex = 7
        Me.ThangTextBox.Tag = Nothing
        Me.ThangTextBox.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'DienGiaiLable
        '
        Me.DienGiaiLable.AutoSize = True
        Me.DienGiaiLable.BackColor = System.Drawing.Color.Transparent
        Me.DienGiaiLable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DienGiaiLable.Location = New System.Drawing.Point(472, 0)
        Me.DienGiaiLable.Name = "DienGiaiLable"
        Me.DienGiaiLable.Size = New System.Drawing.Size(63, 30)
        Me.DienGiaiLable.TabIndex = 4
        Me.DienGiaiLable.Text = "Diễn giải"
        Me.DienGiaiLable.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DienGiaiTextBox
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.DienGiaiTextBox, 4)
        Me.DienGiaiTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DienGiaiTextBox.Location = New System.Drawing.Point(541, 3)
        Me.DienGiaiTextBox.Name = "DienGiaiTextBox"
        Me.DienGiaiTextBox.Size = New System.Drawing.Size(728, 24)
        Me.DienGiaiTextBox.TabIndex = 5
        '
        'cmdSave
        '
        Me.cmdSave.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdSave.Location = New System.Drawing.Point(1139, 33)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(130, 23)
        Me.cmdSave.TabIndex = 16
        Me.cmdSave.Text = "Lưu"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'chkFromViewDetail
        '
        Me.chkFromViewDetail.AutoSize = True
        Me.chkFromViewDetail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkFromViewDetail.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkFromViewDetail.Location = New System.Drawing.Point(707, 62)
        Me.chkFromViewDetail.Name = "chkFromViewDetail"
        Me.chkFromViewDetail.Size = New System.Drawing.Size(162, 26)
        Me.chkFromViewDetail.TabIndex = 15
        Me.chkFromViewDetail.Text = "Toàn quyền sửa"
        Me.chkFromViewDetail.UseVisualStyleBackColor = False
        Me.chkFromViewDetail.Value = Nothing
        '
        'cmdCalculate
        '
        Me.cmdCalculate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdCalculate.Location = New System.Drawing.Point(1139, 62)
        Me.cmdCalculate.Name = "cmdCalculate"
        Me.cmdCalculate.Size = New System.Drawing.Size(130, 26)
        Me.cmdCalculate.TabIndex = 17
        Me.cmdCalculate.Text = "Tính thuế"
        Me.cmdCalculate.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel1, 3)
        Me.Panel1.Controls.Add(Me.RadioOptionControl2)
        Me.Panel1.Controls.Add(Me.RadioOptionControl1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(281, 62)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(420, 26)
        Me.Panel1.TabIndex = 14
        '
        'RadioOptionControl2
        '
        Me.RadioOptionControl2.AutoSize = True
        Me.RadioOptionControl2.Dock = System.Windows.Forms.DockStyle.Left
        Me.RadioOptionControl2.Location = New System.Drawing.Point(145, 0)
        Me.RadioOptionControl2.Name = "RadioOptionControl2"
        Me.RadioOptionControl2.Size = New System.Drawing.Size(156, 26)
        Me.RadioOptionControl2.TabIndex = 1
        Me.RadioOptionControl2.Text = "Tùy chọn 2"
        Me.RadioOptionControl2.UseVisualStyleBackColor = True
        '
        'RadioOptionControl1
        '
        Me.RadioOptionControl1.AutoSize = True
        Me.RadioOptionControl1.Dock = System.Windows.Forms.DockStyle.Left
        Me.RadioOptionControl1.Location = New System.Drawing.Point(0, 0)
        Me.RadioOptionControl1.Name = "RadioOptionControl1"
        Me.RadioOptionControl1.Size = New System.Drawing.Size(145, 26)
        Me.RadioOptionControl1.TabIndex = 0
        Me.RadioOptionControl1.Text = "Tùy chọn 1"
        Me.RadioOptionControl1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdData)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 91)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1272, 562)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Chi tiết"
        '
        'grdData
        '
        Me.grdData.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdData.CultureType = TELDARA.Controls.GridControl.enmCultureType.vi_VN_Culture
        Me.grdData.DisplayLocalDateTimeToUTC = True
        Me.grdData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdData.Location = New System.Drawing.Point(3, 20)
        Me.grdData.Name = "grdData"
        Me.grdData.Rows.DefaultSize = 24
        Me.grdData.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.grdData.Size = New System.Drawing.Size(1266, 539)
        Me.grdData.TabIndex = 0
        '
        'BangTinhThueThuNhapChiTietForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1272, 678)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Name = "BangTinhThueThuNhapChiTietForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bảng tính thuế thu nhập chi tiết"
        Me.Controls.SetChildIndex(Me.TableLayoutPanel1, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        CType(Me.errorPro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.cboDonVi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TuNgayTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DenNgayTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ThangTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkFromViewDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCalculate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#Region " Windows Form Designer generated code "


#End Region

    Friend WithEvents MaHienThiTextBox As System.Windows.Forms.TextBox
    Friend WithEvents cboDonVi As TELDARA.Dictionary.DonViComboList
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents ID_NamTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DienGiaiLable As System.Windows.Forms.Label
    Friend WithEvents ThangTextBox As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents TuNgayTextBox As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents DenNgayTextBox As C1.Win.C1Input.C1DateEdit
    Friend WithEvents DienGiaiTextBox As System.Windows.Forms.TextBox
    Friend WithEvents cmdSave As TELDARA.Controls.ButtonControl
    Friend WithEvents chkFromViewDetail As TELDARA.Controls.CheckBoxControl
    Friend WithEvents cmdCalculate As TELDARA.Controls.ButtonControl
    Friend WithEvents RadioOptionControl1 As TELDARA.Controls.RadioOptionControl
    Friend WithEvents RadioOptionControl2 As TELDARA.Controls.RadioOptionControl
    Friend WithEvents grdData As TELDARA.Controls.GridControl
End Class
