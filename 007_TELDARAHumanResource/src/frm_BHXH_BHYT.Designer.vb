Partial Class frm_BHXH_BHYT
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_BHXH_BHYT))
        Me.btnCancel = New System.Windows.Forms.Button
        Me.imlButtonFace1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnOK = New System.Windows.Forms.Button
        Me.chkNgonNgu = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbID_DT = New TELDARA.Controls.BitsComboBox
        Me.cmbID_BP = New TELDARA.Controls.BitsComboBox
        Me.dtmTuNgay = New C1.Win.C1Input.C1DateEdit
        Me.Label4 = New System.Windows.Forms.Label
        Me.teldaraComboBox1 = New TELDARA.Controls.BitsComboBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.dtmTuNgay, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.btnCancel.Text = "&Bỏ qua"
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
        Me.btnOK.Text = "&Đồng ý"
        '
        'chkNgonNgu
        '
        Me.chkNgonNgu.Location = New System.Drawing.Point(2, 143)
        Me.chkNgonNgu.Name = "chkNgonNgu"
        Me.chkNgonNgu.Size = New System.Drawing.Size(200, 20)
        Me.chkNgonNgu.TabIndex = 2
        Me.chkNgonNgu.Text = "Ngôn ngữ: Việt Nam và tiếng Anh"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.teldaraComboBox1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmbID_DT)
        Me.GroupBox1.Controls.Add(Me.cmbID_BP)
        Me.GroupBox1.Controls.Add(Me.dtmTuNgay)
        Me.GroupBox1.Location = New System.Drawing.Point(2, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(371, 124)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(17, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(117, 15)
        Me.Label3.TabIndex = 223
        Me.Label3.Text = "Từ ngày (thai sản):"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(108, 15)
        Me.Label2.TabIndex = 222
        Me.Label2.Text = "Diện quản lý:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 15)
        Me.Label1.TabIndex = 221
        Me.Label1.Text = "Bộ phận PB:"
        '
        'cmbID_DT
        '
        Me.cmbID_DT.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cmbID_DT.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbID_DT.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.DefaultAutoComplete
        Me.cmbID_DT.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.Single
        Me.cmbID_DT.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbID_DT.ColumnNum = 1
        Me.cmbID_DT.DataColumns = Nothing
        Me.cmbID_DT.Datasource = Nothing
        Me.cmbID_DT.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbID_DT.DropDownBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cmbID_DT.DropDownForeColor = System.Drawing.Color.Black
        Me.cmbID_DT.GridLineColor = System.Drawing.Color.LightGray
        Me.cmbID_DT.GridLineHorizontal = False
        Me.cmbID_DT.GridLineVertical = False
        Me.cmbID_DT.IsBusy = False
        Me.cmbID_DT.LoadingType = TELDARA.Controls.BitsComboBox.enmDataSourceType.Manual
        Me.cmbID_DT.Location = New System.Drawing.Point(140, 41)
        Me.cmbID_DT.LockItem = False
        Me.cmbID_DT.ManagingFastMouseMoving = True
        Me.cmbID_DT.ManagingFastMouseMovingInterval = 30
        Me.cmbID_DT.Name = "cmbID_DT"
        Me.cmbID_DT.SelectedInfo = Nothing
        Me.cmbID_DT.SelectedInfo = Nothing
        Me.cmbID_DT.Size = New System.Drawing.Size(220, 22)
        Me.cmbID_DT.TabIndex = 220
        '
        'cmbID_BP
        '
        Me.cmbID_BP.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cmbID_BP.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbID_BP.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.DefaultAutoComplete
        Me.cmbID_BP.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.Single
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
        Me.cmbID_BP.LoadingType = TELDARA.Controls.BitsComboBox.enmDataSourceType.Manual
        Me.cmbID_BP.Location = New System.Drawing.Point(140, 17)
        Me.cmbID_BP.LockItem = False
        Me.cmbID_BP.ManagingFastMouseMoving = True
        Me.cmbID_BP.ManagingFastMouseMovingInterval = 30
        Me.cmbID_BP.Name = "cmbID_BP"
        Me.cmbID_BP.SelectedInfo = Nothing
        Me.cmbID_BP.SelectedInfo = Nothing
        Me.cmbID_BP.Size = New System.Drawing.Size(220, 22)
        Me.cmbID_BP.TabIndex = 218
        '
        'dtmTuNgay
        '
        Me.dtmTuNgay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtmTuNgay.CustomFormat = "dd/MM/yyyy"
        Me.dtmTuNgay.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtmTuNgay.Location = New System.Drawing.Point(140, 68)
        Me.dtmTuNgay.Name = "dtmTuNgay"
        Me.dtmTuNgay.Size = New System.Drawing.Size(154, 19)
        Me.dtmTuNgay.TabIndex = 4
        Me.dtmTuNgay.Tag = Nothing
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(17, 97)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 15)
        Me.Label4.TabIndex = 225
        Me.Label4.Text = "Loại quân nhân (PB):"
        '
        'teldaraComboBox1
        '
        Me.teldaraComboBox1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.teldaraComboBox1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.teldaraComboBox1.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.DefaultAutoComplete
        Me.teldaraComboBox1.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.Single
        Me.teldaraComboBox1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.teldaraComboBox1.ColumnNum = 1
        Me.teldaraComboBox1.DataColumns = Nothing
        Me.teldaraComboBox1.Datasource = Nothing
        Me.teldaraComboBox1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.teldaraComboBox1.DropDownBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.teldaraComboBox1.DropDownForeColor = System.Drawing.Color.Black
        Me.teldaraComboBox1.GridLineColor = System.Drawing.Color.LightGray
        Me.teldaraComboBox1.GridLineHorizontal = False
        Me.teldaraComboBox1.GridLineVertical = False
        Me.teldaraComboBox1.IsBusy = False
        Me.teldaraComboBox1.LoadingType = TELDARA.Controls.BitsComboBox.enmDataSourceType.Manual
        Me.teldaraComboBox1.Location = New System.Drawing.Point(140, 95)
        Me.teldaraComboBox1.LockItem = False
        Me.teldaraComboBox1.ManagingFastMouseMoving = True
        Me.teldaraComboBox1.ManagingFastMouseMovingInterval = 30
        Me.teldaraComboBox1.Name = "teldaraComboBox1"
        Me.teldaraComboBox1.SelectedInfo = Nothing
        Me.teldaraComboBox1.SelectedInfo = Nothing
        Me.teldaraComboBox1.Size = New System.Drawing.Size(220, 22)
        Me.teldaraComboBox1.TabIndex = 224
        '
        'frm_BHXH_BHYT
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(379, 168)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.chkNgonNgu)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_BHXH_BHYT"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bảo hiểm xã hội Bảo hiểm y tế"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dtmTuNgay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dtmTuNgay As C1.Win.C1Input.C1DateEdit
    Friend WithEvents cmbID_DT As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbID_BP As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents teldaraComboBox1 As TELDARA.Controls.BitsComboBox
    Friend WithEvents chkNgonNgu As System.Windows.Forms.CheckBox
End Class
