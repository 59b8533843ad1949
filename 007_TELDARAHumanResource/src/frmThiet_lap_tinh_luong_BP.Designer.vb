Partial Public Class frmThiet_lap_tinh_luong_BP
    Inherits TELDARA.CoreLib.FormBase16

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmThiet_lap_tinh_luong_BP))
        Me.lblDepartment = New System.Windows.Forms.Label()
        Me.tvDepartments = New TELDARA.Controls.TreeViewControl()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtGroup1Row8 = New System.Windows.Forms.TextBox()
        Me.txtGroup1Row7 = New System.Windows.Forms.TextBox()
        Me.txtGroup1Row6 = New System.Windows.Forms.TextBox()
        Me.txtGroup1Row5 = New System.Windows.Forms.TextBox()
        Me.txtGroup1Row4 = New System.Windows.Forms.TextBox()
        Me.txtGroup1Row3 = New System.Windows.Forms.TextBox()
        Me.txtGroup1Row2 = New System.Windows.Forms.TextBox()
        Me.txtGroup1Row1 = New System.Windows.Forms.TextBox()
        Me.lblGroup1Row8 = New System.Windows.Forms.Label()
        Me.lblGroup1Row7 = New System.Windows.Forms.Label()
        Me.lblGroup1Row6 = New System.Windows.Forms.Label()
        Me.lblGroup1Row5 = New System.Windows.Forms.Label()
        Me.lblGroup1Row4 = New System.Windows.Forms.Label()
        Me.lblGroup1Row3 = New System.Windows.Forms.Label()
        Me.lblGroup1Row2 = New System.Windows.Forms.Label()
        Me.lblGroup1Row1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtGroup2Row8 = New System.Windows.Forms.TextBox()
        Me.txtGroup2Row7 = New System.Windows.Forms.TextBox()
        Me.txtGroup2Row6 = New System.Windows.Forms.TextBox()
        Me.txtGroup2Row5 = New System.Windows.Forms.TextBox()
        Me.txtGroup2Row4 = New System.Windows.Forms.TextBox()
        Me.txtGroup2Row3 = New System.Windows.Forms.TextBox()
        Me.txtGroup2Row2 = New System.Windows.Forms.TextBox()
        Me.txtGroup2Row1 = New System.Windows.Forms.TextBox()
        Me.lblGroup2Row8 = New System.Windows.Forms.Label()
        Me.lblGroup2Row7 = New System.Windows.Forms.Label()
        Me.lblGroup2Row6 = New System.Windows.Forms.Label()
        Me.lblGroup2Row5 = New System.Windows.Forms.Label()
        Me.lblGroup2Row4 = New System.Windows.Forms.Label()
        Me.lblGroup2Row3 = New System.Windows.Forms.Label()
        Me.lblGroup2Row2 = New System.Windows.Forms.Label()
        Me.lblGroup2Row1 = New System.Windows.Forms.Label()
        Me.lblTop1 = New System.Windows.Forms.Label()
        Me.lblTop2 = New System.Windows.Forms.Label()
        Me.lblTop3 = New System.Windows.Forms.Label()
        Me.lblTop4 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtGroup3Right = New System.Windows.Forms.TextBox()
        Me.txtGroup3Left = New System.Windows.Forms.TextBox()
        Me.lblGroup3Right = New System.Windows.Forms.Label()
        Me.lblGroup3Left = New System.Windows.Forms.Label()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblDepartment
        '
        Me.lblDepartment.AutoSize = True
        Me.lblDepartment.Location = New System.Drawing.Point(96, 12)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(260, 19)
        Me.lblDepartment.TabIndex = 0
        Me.lblDepartment.Text = "lblDepartment"
        '
        'tvDepartments
        '
        Me.tvDepartments.BackColor = System.Drawing.SystemColors.Window
        Me.tvDepartments.DisplayMember = ""
        Me.tvDepartments.FieldKey = ""
        Me.tvDepartments.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tvDepartments.GroupMember = ""
        Me.tvDepartments.ImageIndex = 5
        Me.tvDepartments.ImageIndexLeaf = 4
        Me.tvDepartments.ImageIndexRoot = 7
        Me.tvDepartments.ImageList = Me.ImageList1
        Me.tvDepartments.Location = New System.Drawing.Point(4, 76)
        Me.tvDepartments.Name = "tvDepartments"
        Me.tvDepartments.ParentMember = ""
        Me.tvDepartments.SelectedNode = Nothing
        Me.tvDepartments.SelectedImageIndex = 4
        Me.tvDepartments.SelectedNode = Nothing
        Me.tvDepartments.Size = New System.Drawing.Size(208, 396)
        Me.tvDepartments.TabIndex = 6
        Me.tvDepartments.TabStop = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "gear_refresh_32.ico")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        Me.ImageList1.Images.SetKeyName(6, "")
        Me.ImageList1.Images.SetKeyName(7, "")
        Me.ImageList1.Images.SetKeyName(8, "")
        Me.ImageList1.Images.SetKeyName(9, "")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtGroup1Row8)
        Me.GroupBox1.Controls.Add(Me.txtGroup1Row7)
        Me.GroupBox1.Controls.Add(Me.txtGroup1Row6)
        Me.GroupBox1.Controls.Add(Me.txtGroup1Row5)
        Me.GroupBox1.Controls.Add(Me.txtGroup1Row4)
        Me.GroupBox1.Controls.Add(Me.txtGroup1Row3)
        Me.GroupBox1.Controls.Add(Me.txtGroup1Row2)
        Me.GroupBox1.Controls.Add(Me.txtGroup1Row1)
        Me.GroupBox1.Controls.Add(Me.lblGroup1Row8)
        Me.GroupBox1.Controls.Add(Me.lblGroup1Row7)
        Me.GroupBox1.Controls.Add(Me.lblGroup1Row6)
        Me.GroupBox1.Controls.Add(Me.lblGroup1Row5)
        Me.GroupBox1.Controls.Add(Me.lblGroup1Row4)
        Me.GroupBox1.Controls.Add(Me.lblGroup1Row3)
        Me.GroupBox1.Controls.Add(Me.lblGroup1Row2)
        Me.GroupBox1.Controls.Add(Me.lblGroup1Row1)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(220, 68)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(248, 288)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        '
        'txtGroup1Row8
        '
        Me.txtGroup1Row8.BackColor = System.Drawing.Color.White
        Me.txtGroup1Row8.Location = New System.Drawing.Point(180, 252)
        Me.txtGroup1Row8.Name = "txtGroup1Row8"
        Me.txtGroup1Row8.Size = New System.Drawing.Size(60, 22)
        Me.txtGroup1Row8.TabIndex = 15
        '
        'txtGroup1Row7
        '
        Me.txtGroup1Row7.BackColor = System.Drawing.Color.White
        Me.txtGroup1Row7.Location = New System.Drawing.Point(180, 220)
        Me.txtGroup1Row7.Name = "txtGroup1Row7"
        Me.txtGroup1Row7.Size = New System.Drawing.Size(60, 22)
        Me.txtGroup1Row7.TabIndex = 13
        '
        'txtGroup1Row6
        '
        Me.txtGroup1Row6.BackColor = System.Drawing.Color.White
        Me.txtGroup1Row6.Location = New System.Drawing.Point(180, 188)
        Me.txtGroup1Row6.Name = "txtGroup1Row6"
        Me.txtGroup1Row6.Size = New System.Drawing.Size(60, 22)
        Me.txtGroup1Row6.TabIndex = 11
        '
        'txtGroup1Row5
        '
        Me.txtGroup1Row5.BackColor = System.Drawing.Color.White
        Me.txtGroup1Row5.Location = New System.Drawing.Point(180, 156)
        Me.txtGroup1Row5.Name = "txtGroup1Row5"
        Me.txtGroup1Row5.Size = New System.Drawing.Size(60, 22)
        Me.txtGroup1Row5.TabIndex = 9
        '
        'txtGroup1Row4
        '
        Me.txtGroup1Row4.BackColor = System.Drawing.Color.White
        Me.txtGroup1Row4.Location = New System.Drawing.Point(180, 124)
        Me.txtGroup1Row4.Name = "txtGroup1Row4"
        Me.txtGroup1Row4.Size = New System.Drawing.Size(60, 22)
        Me.txtGroup1Row4.TabIndex = 7
        '
        'txtGroup1Row3
        '
        Me.txtGroup1Row3.BackColor = System.Drawing.Color.White
        Me.txtGroup1Row3.Location = New System.Drawing.Point(180, 92)
        Me.txtGroup1Row3.Name = "txtGroup1Row3"
        Me.txtGroup1Row3.Size = New System.Drawing.Size(60, 22)
        Me.txtGroup1Row3.TabIndex = 5
        '
        'txtGroup1Row2
        '
        Me.txtGroup1Row2.BackColor = System.Drawing.Color.White
        Me.txtGroup1Row2.Location = New System.Drawing.Point(180, 60)
        Me.txtGroup1Row2.Name = "txtGroup1Row2"
        Me.txtGroup1Row2.Size = New System.Drawing.Size(60, 22)
        Me.txtGroup1Row2.TabIndex = 3
        '
        'txtGroup1Row1
        '
        Me.txtGroup1Row1.BackColor = System.Drawing.Color.White
        Me.txtGroup1Row1.Location = New System.Drawing.Point(180, 28)
        Me.txtGroup1Row1.Name = "txtGroup1Row1"
        Me.txtGroup1Row1.Size = New System.Drawing.Size(60, 22)
        Me.txtGroup1Row1.TabIndex = 1
        '
        'lblGroup1Row8
        '
        Me.lblGroup1Row8.AutoSize = True
        Me.lblGroup1Row8.Location = New System.Drawing.Point(8, 256)
        Me.lblGroup1Row8.Name = "lblGroup1Row8"
        Me.lblGroup1Row8.Size = New System.Drawing.Size(98, 16)
        Me.lblGroup1Row8.TabIndex = 14
        Me.lblGroup1Row8.Text = "lblGroup1Row8"
        '
        'lblGroup1Row7
        '
        Me.lblGroup1Row7.AutoSize = True
        Me.lblGroup1Row7.Location = New System.Drawing.Point(8, 220)
        Me.lblGroup1Row7.Name = "lblGroup1Row7"
        Me.lblGroup1Row7.Size = New System.Drawing.Size(120, 16)
        Me.lblGroup1Row7.TabIndex = 12
        Me.lblGroup1Row7.Text = "lblGroup1Row7"
        '
        'lblGroup1Row6
        '
        Me.lblGroup1Row6.AutoSize = True
        Me.lblGroup1Row6.Location = New System.Drawing.Point(8, 188)
        Me.lblGroup1Row6.Name = "lblGroup1Row6"
        Me.lblGroup1Row6.Size = New System.Drawing.Size(123, 16)
        Me.lblGroup1Row6.TabIndex = 10
        Me.lblGroup1Row6.Text = "lblGroup1Row6"
        '
        'lblGroup1Row5
        '
        Me.lblGroup1Row5.AutoSize = True
        Me.lblGroup1Row5.Location = New System.Drawing.Point(8, 156)
        Me.lblGroup1Row5.Name = "lblGroup1Row5"
        Me.lblGroup1Row5.Size = New System.Drawing.Size(100, 16)
        Me.lblGroup1Row5.TabIndex = 8
        Me.lblGroup1Row5.Text = "lblGroup1Row5"
        '
        'lblGroup1Row4
        '
        Me.lblGroup1Row4.AutoSize = True
        Me.lblGroup1Row4.Location = New System.Drawing.Point(8, 124)
        Me.lblGroup1Row4.Name = "lblGroup1Row4"
        Me.lblGroup1Row4.Size = New System.Drawing.Size(91, 16)
        Me.lblGroup1Row4.TabIndex = 6
        Me.lblGroup1Row4.Text = "lblGroup1Row4"
        '
        'lblGroup1Row3
        '
        Me.lblGroup1Row3.AutoSize = True
        Me.lblGroup1Row3.Location = New System.Drawing.Point(8, 92)
        Me.lblGroup1Row3.Name = "lblGroup1Row3"
        Me.lblGroup1Row3.Size = New System.Drawing.Size(168, 16)
        Me.lblGroup1Row3.TabIndex = 4
        Me.lblGroup1Row3.Text = "lblGroup1Row3"
        '
        'lblGroup1Row2
        '
        Me.lblGroup1Row2.AutoSize = True
        Me.lblGroup1Row2.Location = New System.Drawing.Point(8, 60)
        Me.lblGroup1Row2.Name = "lblGroup1Row2"
        Me.lblGroup1Row2.Size = New System.Drawing.Size(122, 16)
        Me.lblGroup1Row2.TabIndex = 2
        Me.lblGroup1Row2.Text = "lblGroup1Row2"
        '
        'lblGroup1Row1
        '
        Me.lblGroup1Row1.AutoSize = True
        Me.lblGroup1Row1.Location = New System.Drawing.Point(8, 28)
        Me.lblGroup1Row1.Name = "lblGroup1Row1"
        Me.lblGroup1Row1.Size = New System.Drawing.Size(125, 16)
        Me.lblGroup1Row1.TabIndex = 0
        Me.lblGroup1Row1.Text = "lblGroup1Row1"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtGroup2Row8)
        Me.GroupBox2.Controls.Add(Me.txtGroup2Row7)
        Me.GroupBox2.Controls.Add(Me.txtGroup2Row6)
        Me.GroupBox2.Controls.Add(Me.txtGroup2Row5)
        Me.GroupBox2.Controls.Add(Me.txtGroup2Row4)
        Me.GroupBox2.Controls.Add(Me.txtGroup2Row3)
        Me.GroupBox2.Controls.Add(Me.txtGroup2Row2)
        Me.GroupBox2.Controls.Add(Me.txtGroup2Row1)
        Me.GroupBox2.Controls.Add(Me.lblGroup2Row8)
        Me.GroupBox2.Controls.Add(Me.lblGroup2Row7)
        Me.GroupBox2.Controls.Add(Me.lblGroup2Row6)
        Me.GroupBox2.Controls.Add(Me.lblGroup2Row5)
        Me.GroupBox2.Controls.Add(Me.lblGroup2Row4)
        Me.GroupBox2.Controls.Add(Me.lblGroup2Row3)
        Me.GroupBox2.Controls.Add(Me.lblGroup2Row2)
        Me.GroupBox2.Controls.Add(Me.lblGroup2Row1)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(472, 68)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(232, 288)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "GroupBox2"
        '
        'txtGroup2Row8
        '
        Me.txtGroup2Row8.BackColor = System.Drawing.Color.White
        Me.txtGroup2Row8.Location = New System.Drawing.Point(160, 252)
        Me.txtGroup2Row8.Name = "txtGroup2Row8"
        Me.txtGroup2Row8.Size = New System.Drawing.Size(60, 22)
        Me.txtGroup2Row8.TabIndex = 15
        '
        'txtGroup2Row7
        '
        Me.txtGroup2Row7.BackColor = System.Drawing.Color.White
        Me.txtGroup2Row7.Location = New System.Drawing.Point(160, 220)
        Me.txtGroup2Row7.Name = "txtGroup2Row7"
        Me.txtGroup2Row7.Size = New System.Drawing.Size(60, 22)
        Me.txtGroup2Row7.TabIndex = 13
        '
        'txtGroup2Row6
        '
        Me.txtGroup2Row6.BackColor = System.Drawing.Color.White
        Me.txtGroup2Row6.Location = New System.Drawing.Point(160, 188)
        Me.txtGroup2Row6.Name = "txtGroup2Row6"
        Me.txtGroup2Row6.Size = New System.Drawing.Size(60, 22)
        Me.txtGroup2Row6.TabIndex = 11
        '
        'txtGroup2Row5
        '
        Me.txtGroup2Row5.BackColor = System.Drawing.Color.White
        Me.txtGroup2Row5.Location = New System.Drawing.Point(160, 156)
        Me.txtGroup2Row5.Name = "txtGroup2Row5"
        Me.txtGroup2Row5.Size = New System.Drawing.Size(60, 22)
        Me.txtGroup2Row5.TabIndex = 9
        '
        'txtGroup2Row4
        '
        Me.txtGroup2Row4.BackColor = System.Drawing.Color.White
        Me.txtGroup2Row4.Location = New System.Drawing.Point(160, 124)
        Me.txtGroup2Row4.Name = "txtGroup2Row4"
        Me.txtGroup2Row4.Size = New System.Drawing.Size(60, 22)
        Me.txtGroup2Row4.TabIndex = 7
        '
        'txtGroup2Row3
        '
        Me.txtGroup2Row3.BackColor = System.Drawing.Color.White
        Me.txtGroup2Row3.Location = New System.Drawing.Point(160, 92)
        Me.txtGroup2Row3.Name = "txtGroup2Row3"
        Me.txtGroup2Row3.Size = New System.Drawing.Size(60, 22)
        Me.txtGroup2Row3.TabIndex = 5
        '
        'txtGroup2Row2
        '
        Me.txtGroup2Row2.BackColor = System.Drawing.Color.White
        Me.txtGroup2Row2.Location = New System.Drawing.Point(160, 60)
        Me.txtGroup2Row2.Name = "txtGroup2Row2"
        Me.txtGroup2Row2.Size = New System.Drawing.Size(60, 22)
        Me.txtGroup2Row2.TabIndex = 3
        '
        'txtGroup2Row1
        '
        Me.txtGroup2Row1.BackColor = System.Drawing.Color.White
        Me.txtGroup2Row1.Location = New System.Drawing.Point(160, 28)
        Me.txtGroup2Row1.Name = "txtGroup2Row1"
        Me.txtGroup2Row1.Size = New System.Drawing.Size(60, 22)
        Me.txtGroup2Row1.TabIndex = 1
        '
        'lblGroup2Row8
        '
        Me.lblGroup2Row8.AutoSize = True
        Me.lblGroup2Row8.Location = New System.Drawing.Point(8, 256)
        Me.lblGroup2Row8.Name = "lblGroup2Row8"
        Me.lblGroup2Row8.Size = New System.Drawing.Size(89, 16)
        Me.lblGroup2Row8.TabIndex = 14
        Me.lblGroup2Row8.Text = "lblGroup2Row8"
        '
        'lblGroup2Row7
        '
        Me.lblGroup2Row7.AutoSize = True
        Me.lblGroup2Row7.Location = New System.Drawing.Point(8, 220)
        Me.lblGroup2Row7.Name = "lblGroup2Row7"
        Me.lblGroup2Row7.Size = New System.Drawing.Size(88, 16)
        Me.lblGroup2Row7.TabIndex = 12
        Me.lblGroup2Row7.Text = "lblGroup2Row7"
        '
        'lblGroup2Row6
        '
        Me.lblGroup2Row6.AutoSize = True
        Me.lblGroup2Row6.Location = New System.Drawing.Point(8, 188)
        Me.lblGroup2Row6.Name = "lblGroup2Row6"
        Me.lblGroup2Row6.Size = New System.Drawing.Size(131, 16)
        Me.lblGroup2Row6.TabIndex = 10
        Me.lblGroup2Row6.Text = "lblGroup2Row6"
        '
        'lblGroup2Row5
        '
        Me.lblGroup2Row5.AutoSize = True
        Me.lblGroup2Row5.Location = New System.Drawing.Point(8, 156)
        Me.lblGroup2Row5.Name = "lblGroup2Row5"
        Me.lblGroup2Row5.Size = New System.Drawing.Size(134, 16)
        Me.lblGroup2Row5.TabIndex = 8
        Me.lblGroup2Row5.Text = "lblGroup2Row5"
        '
        'lblGroup2Row4
        '
        Me.lblGroup2Row4.AutoSize = True
        Me.lblGroup2Row4.Location = New System.Drawing.Point(8, 124)
        Me.lblGroup2Row4.Name = "lblGroup2Row4"
        Me.lblGroup2Row4.Size = New System.Drawing.Size(145, 16)
        Me.lblGroup2Row4.TabIndex = 6
        Me.lblGroup2Row4.Text = "lblGroup2Row4"
        '
        'lblGroup2Row3
        '
        Me.lblGroup2Row3.AutoSize = True
        Me.lblGroup2Row3.Location = New System.Drawing.Point(8, 92)
        Me.lblGroup2Row3.Name = "lblGroup2Row3"
        Me.lblGroup2Row3.Size = New System.Drawing.Size(148, 16)
        Me.lblGroup2Row3.TabIndex = 4
        Me.lblGroup2Row3.Text = "lblGroup2Row3"
        '
        'lblGroup2Row2
        '
        Me.lblGroup2Row2.AutoSize = True
        Me.lblGroup2Row2.Location = New System.Drawing.Point(8, 60)
        Me.lblGroup2Row2.Name = "lblGroup2Row2"
        Me.lblGroup2Row2.Size = New System.Drawing.Size(117, 16)
        Me.lblGroup2Row2.TabIndex = 2
        Me.lblGroup2Row2.Text = "lblGroup2Row2"
        '
        'lblGroup2Row1
        '
        Me.lblGroup2Row1.AutoSize = True
        Me.lblGroup2Row1.Location = New System.Drawing.Point(8, 28)
        Me.lblGroup2Row1.Name = "lblGroup2Row1"
        Me.lblGroup2Row1.Size = New System.Drawing.Size(120, 16)
        Me.lblGroup2Row1.TabIndex = 0
        Me.lblGroup2Row1.Text = "lblGroup2Row1"
        '
        'lblTop1
        '
        Me.lblTop1.AutoSize = True
        Me.lblTop1.Location = New System.Drawing.Point(360, 12)
        Me.lblTop1.Name = "lblTop1"
        Me.lblTop1.Size = New System.Drawing.Size(27, 19)
        Me.lblTop1.TabIndex = 1
        Me.lblTop1.Text = "lblTop1"
        '
        'lblTop2
        '
        Me.lblTop2.AutoSize = True
        Me.lblTop2.Location = New System.Drawing.Point(388, 12)
        Me.lblTop2.Name = "lblTop2"
        Me.lblTop2.Size = New System.Drawing.Size(45, 19)
        Me.lblTop2.TabIndex = 2
        Me.lblTop2.Text = "lblTop2"
        '
        'lblTop3
        '
        Me.lblTop3.AutoSize = True
        Me.lblTop3.Location = New System.Drawing.Point(436, 12)
        Me.lblTop3.Name = "lblTop3"
        Me.lblTop3.Size = New System.Drawing.Size(45, 19)
        Me.lblTop3.TabIndex = 3
        Me.lblTop3.Text = "lblTop3"
        '
        'lblTop4
        '
        Me.lblTop4.AutoSize = True
        Me.lblTop4.Location = New System.Drawing.Point(484, 12)
        Me.lblTop4.Name = "lblTop4"
        Me.lblTop4.Size = New System.Drawing.Size(132, 19)
        Me.lblTop4.TabIndex = 4
        Me.lblTop4.Text = "lblTop4"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtGroup3Right)
        Me.GroupBox3.Controls.Add(Me.txtGroup3Left)
        Me.GroupBox3.Controls.Add(Me.lblGroup3Right)
        Me.GroupBox3.Controls.Add(Me.lblGroup3Left)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Location = New System.Drawing.Point(220, 360)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(484, 56)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "GroupBox3"
        '
        'txtGroup3Right
        '
        Me.txtGroup3Right.BackColor = System.Drawing.SystemColors.Info
        Me.txtGroup3Right.Location = New System.Drawing.Point(344, 24)
        Me.txtGroup3Right.Name = "txtGroup3Right"
        Me.txtGroup3Right.Size = New System.Drawing.Size(128, 22)
        Me.txtGroup3Right.TabIndex = 3
        '
        'txtGroup3Left
        '
        Me.txtGroup3Left.BackColor = System.Drawing.SystemColors.Info
        Me.txtGroup3Left.Location = New System.Drawing.Point(112, 24)
        Me.txtGroup3Left.Name = "txtGroup3Left"
        Me.txtGroup3Left.Size = New System.Drawing.Size(128, 22)
        Me.txtGroup3Left.TabIndex = 1
        '
        'lblGroup3Right
        '
        Me.lblGroup3Right.AutoSize = True
        Me.lblGroup3Right.Location = New System.Drawing.Point(260, 28)
        Me.lblGroup3Right.Name = "lblGroup3Right"
        Me.lblGroup3Right.Size = New System.Drawing.Size(35, 16)
        Me.lblGroup3Right.TabIndex = 2
        Me.lblGroup3Right.Text = "lblGroup3Right"
        '
        'lblGroup3Left
        '
        Me.lblGroup3Left.AutoSize = True
        Me.lblGroup3Left.Location = New System.Drawing.Point(16, 24)
        Me.lblGroup3Left.Name = "lblGroup3Left"
        Me.lblGroup3Left.Size = New System.Drawing.Size(54, 16)
        Me.lblGroup3Left.TabIndex = 0
        Me.lblGroup3Left.Text = "lblGroup3Left"
        '
        'lblNote
        '
        Me.lblNote.AutoSize = True
        Me.lblNote.Location = New System.Drawing.Point(4, 52)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(58, 16)
        Me.lblNote.TabIndex = 5
        Me.lblNote.Text = "lblNote"
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Button1.ImageIndex = 0
        Me.Button1.ImageList = Me.ImageList1
        Me.Button1.Location = New System.Drawing.Point(400, 432)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(92, 28)
        Me.Button1.TabIndex = 11
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Button2.ImageIndex = 6
        Me.Button2.ImageList = Me.ImageList1
        Me.Button2.Location = New System.Drawing.Point(400, 432)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(92, 28)
        Me.Button2.TabIndex = 13
        Me.Button2.Text = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Button3.ImageIndex = 8
        Me.Button3.ImageList = Me.ImageList1
        Me.Button3.Location = New System.Drawing.Point(500, 432)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(92, 28)
        Me.Button3.TabIndex = 14
        Me.Button3.Text = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Button4.ImageIndex = 7
        Me.Button4.ImageList = Me.ImageList1
        Me.Button4.Location = New System.Drawing.Point(604, 432)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(92, 28)
        Me.Button4.TabIndex = 15
        Me.Button4.Text = "Button4"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Button5.ImageIndex = 2
        Me.Button5.ImageList = Me.ImageList1
        Me.Button5.Location = New System.Drawing.Point(500, 432)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(92, 28)
        Me.Button5.TabIndex = 12
        Me.Button5.Text = "Button5"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(220, 436)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(0, 16)
        Me.lblStatus.TabIndex = 10
        '
        'frmThiet_lap_tinh_luong_BP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(707, 476)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.lblNote)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.lblTop4)
        Me.Controls.Add(Me.lblTop3)
        Me.Controls.Add(Me.lblTop2)
        Me.Controls.Add(Me.lblTop1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tvDepartments)
        Me.Controls.Add(Me.lblDepartment)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button3)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmThiet_lap_tinh_luong_BP"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmThiet_lap_tinh_luong_BP"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDepartment As System.Windows.Forms.Label
    Friend WithEvents tvDepartments As TELDARA.Controls.TreeViewControl
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtGroup1Row8 As System.Windows.Forms.TextBox
    Friend WithEvents txtGroup1Row7 As System.Windows.Forms.TextBox
    Friend WithEvents txtGroup1Row6 As System.Windows.Forms.TextBox
    Friend WithEvents txtGroup1Row5 As System.Windows.Forms.TextBox
    Friend WithEvents txtGroup1Row4 As System.Windows.Forms.TextBox
    Friend WithEvents txtGroup1Row3 As System.Windows.Forms.TextBox
    Friend WithEvents txtGroup1Row2 As System.Windows.Forms.TextBox
    Friend WithEvents txtGroup1Row1 As System.Windows.Forms.TextBox
    Friend WithEvents lblGroup1Row8 As System.Windows.Forms.Label
    Friend WithEvents lblGroup1Row7 As System.Windows.Forms.Label
    Friend WithEvents lblGroup1Row6 As System.Windows.Forms.Label
    Friend WithEvents lblGroup1Row5 As System.Windows.Forms.Label
    Friend WithEvents lblGroup1Row4 As System.Windows.Forms.Label
    Friend WithEvents lblGroup1Row3 As System.Windows.Forms.Label
    Friend WithEvents lblGroup1Row2 As System.Windows.Forms.Label
    Friend WithEvents lblGroup1Row1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtGroup2Row8 As System.Windows.Forms.TextBox
    Friend WithEvents txtGroup2Row7 As System.Windows.Forms.TextBox
    Friend WithEvents txtGroup2Row6 As System.Windows.Forms.TextBox
    Friend WithEvents txtGroup2Row5 As System.Windows.Forms.TextBox
    Friend WithEvents txtGroup2Row4 As System.Windows.Forms.TextBox
    Friend WithEvents txtGroup2Row3 As System.Windows.Forms.TextBox
    Friend WithEvents txtGroup2Row2 As System.Windows.Forms.TextBox
    Friend WithEvents txtGroup2Row1 As System.Windows.Forms.TextBox
    Friend WithEvents lblGroup2Row8 As System.Windows.Forms.Label
    Friend WithEvents lblGroup2Row7 As System.Windows.Forms.Label
    Friend WithEvents lblGroup2Row6 As System.Windows.Forms.Label
    Friend WithEvents lblGroup2Row5 As System.Windows.Forms.Label
    Friend WithEvents lblGroup2Row4 As System.Windows.Forms.Label
    Friend WithEvents lblGroup2Row3 As System.Windows.Forms.Label
    Friend WithEvents lblGroup2Row2 As System.Windows.Forms.Label
    Friend WithEvents lblGroup2Row1 As System.Windows.Forms.Label
    Friend WithEvents lblTop1 As System.Windows.Forms.Label
    Friend WithEvents lblTop2 As System.Windows.Forms.Label
    Friend WithEvents lblTop3 As System.Windows.Forms.Label
    Friend WithEvents lblTop4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtGroup3Right As System.Windows.Forms.TextBox
    Friend WithEvents txtGroup3Left As System.Windows.Forms.TextBox
    Friend WithEvents lblGroup3Right As System.Windows.Forms.Label
    Friend WithEvents lblGroup3Left As System.Windows.Forms.Label
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
