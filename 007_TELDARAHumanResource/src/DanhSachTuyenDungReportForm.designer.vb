Partial Class DanhSachTuyenDungReportForm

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
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DanhSachTuyenDungReportForm))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.imlButtonFace1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnOK = New System.Windows.Forms.Button()
        Me.chkNgonNgu = New System.Windows.Forms.CheckBox()
        Me.cmbID_BP = New TELDARA.Controls.BitsComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.c1dDenNgay = New C1.Win.C1Input.C1DateEdit()
        Me.c1dTuNgay = New C1.Win.C1Input.C1DateEdit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.c1dDenNgay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1dTuNgay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.ImageIndex = 7
        Me.btnCancel.ImageList = Me.imlButtonFace1
        Me.btnCancel.Location = New System.Drawing.Point(293, 140)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 25)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Hủy bỏ"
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
        Me.imlButtonFace1.Images.SetKeyName(10, "")
        Me.imlButtonFace1.Images.SetKeyName(11, "")
        '
        'btnOK
        '
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOK.ImageIndex = 3
        Me.btnOK.ImageList = Me.imlButtonFace1
        Me.btnOK.Location = New System.Drawing.Point(212, 140)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 25)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "Đồng ý"
        '
        'chkNgonNgu
        '
        Me.chkNgonNgu.Location = New System.Drawing.Point(2, 143)
        Me.chkNgonNgu.Name = "chkNgonNgu"
        Me.chkNgonNgu.Size = New System.Drawing.Size(200, 20)
        Me.chkNgonNgu.TabIndex = 2
        Me.chkNgonNgu.Text = "Tiếng Anh"
        '
        'cmbID_BP
        '
        Me.cmbID_BP.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cmbID_BP.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbID_BP.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Suggest
        Me.cmbID_BP.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.NONE
        Me.cmbID_BP.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbID_BP.ColumnNum = 1
        Me.cmbID_BP.DataColumns = Nothing
        Me.cmbID_BP.Datasource = Nothing
        Me.cmbID_BP.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbID_BP.DropDownBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cmbID_BP.DropDownForeColor = System.Drawing.Color.Black
        Me.cmbID_BP.GridLineColor = System.Drawing.Color.LightGray
        Me.cmbID_BP.GridLineHorizontal = False
        Me.cmbID_BP.GridLineVertical = False
        Me.cmbID_BP.IsBusy = False
        Me.cmbID_BP.LoadingType = TELDARA.Controls.BitsComboBox.enmDataSourceType.Grid
        Me.cmbID_BP.Location = New System.Drawing.Point(140, 62)
        Me.cmbID_BP.LockItem = False
        Me.cmbID_BP.ManagingFastMouseMoving = True
        Me.cmbID_BP.ManagingFastMouseMovingInterval = 30
        Me.cmbID_BP.Name = "cmbID_BP"
        Me.cmbID_BP.SelectedInfo = Nothing
        Me.cmbID_BP.Size = New System.Drawing.Size(220, 22)
        Me.cmbID_BP.TabIndex = 218
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 98)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 15)
        Me.Label1.TabIndex = 221
        Me.Label1.Text = "Từ ngày"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(1, 66)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(125, 15)
        Me.Label2.TabIndex = 222
        Me.Label2.Text = "Bộ phận phòng ban"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(179, 100)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(57, 15)
        Me.Label4.TabIndex = 224
        Me.Label4.Text = "Đến ngày"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.c1dDenNgay)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmbID_BP)
        Me.GroupBox1.Controls.Add(Me.c1dTuNgay)
        Me.GroupBox1.Location = New System.Drawing.Point(2, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(371, 134)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(34, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(296, 19)
        Me.Label3.TabIndex = 226
        Me.Label3.Text = "Thời gian"
        '
        'c1dDenNgay
        '
        Me.c1dDenNgay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1dDenNgay.CustomFormat = "dd/MM/yyyy"
        Me.c1dDenNgay.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.c1dDenNgay.Location = New System.Drawing.Point(247, 98)
        Me.c1dDenNgay.Name = "c1dDenNgay"
        Me.c1dDenNgay.Size = New System.Drawing.Size(114, 19)
        Me.c1dDenNgay.TabIndex = 225
        Me.c1dDenNgay.Tag = Nothing
        '
        'c1dTuNgay
        '
        Me.c1dTuNgay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1dTuNgay.CustomFormat = "dd/MM/yyyy"
        Me.c1dTuNgay.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.c1dTuNgay.Location = New System.Drawing.Point(59, 98)
        Me.c1dTuNgay.Name = "c1dTuNgay"
        Me.c1dTuNgay.Size = New System.Drawing.Size(114, 19)
        Me.c1dTuNgay.TabIndex = 4
        Me.c1dTuNgay.Tag = Nothing
        '
        'DanhSachTuyenDungReportForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(379, 168)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.chkNgonNgu)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DanhSachTuyenDungReportForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.c1dDenNgay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1dTuNgay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents cmbID_BP As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents c1dDenNgay As C1.Win.C1Input.C1DateEdit
    Friend WithEvents c1dTuNgay As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkNgonNgu As System.Windows.Forms.CheckBox
End Class
