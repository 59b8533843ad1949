Partial Class frmBC_LuongNoiVu
    Inherits TELDARA.CoreLib.FormBase16

    'Form overrides dispose to clean up the component list.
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
    Friend WithEvents chkNgonNgu As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBC_LuongNoiVu))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.imlButtonFace1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnOK = New System.Windows.Forms.Button()
        Me.chkNgonNgu = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbID_DT = New TELDARA.Controls.BitsComboBox()
        Me.cmbID_BP = New TELDARA.Controls.BitsComboBox()
        Me.dtmTuNgay = New C1.Win.C1Input.C1DateEdit()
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
        Me.btnCancel.Text = "Hu&#x1b"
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
        Me.btnOK.Text = "&OK"
        '
        'chkNgonNgu
        '
        Me.chkNgonNgu.Location = New System.Drawing.Point(2, 143)
        Me.chkNgonNgu.Name = "chkNgonNgu"
        Me.chkNgonNgu.Size = New System.Drawing.Size(200, 20)
        Me.chkNgonNgu.TabIndex = 2
        Me.chkNgonNgu.Text = "1.2. Song ng&#x1eef"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmbID_DT)
        Me.GroupBox1.Controls.Add(Me.cmbID_BP)
        Me.GroupBox1.Controls.Add(Me.dtmTuNgay)
        Me.GroupBox1.Location = New System.Drawing.Point(2, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(371, 134)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(17, 94)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(117, 15)
        Me.Label3.TabIndex = 223
        Me.Label3.Text = "1.1.2. Đối tượng:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(108, 15)
        Me.Label2.TabIndex = 222
        Me.Label2.Text = "1.1.1. Từ ngày:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 15)
        Me.Label1.TabIndex = 221
        Me.Label1.Text = "1.1. Bộ phận:"
        '
        'cmbID_DT
        '
        Me.cmbID_DT.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cmbID_DT.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbID_DT.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.AutoCompleteMode
        Me.cmbID_DT.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.System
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
        Me.cmbID_DT.LoadingType = TELDARA.Controls.BitsComboBox.enmDataSourceType.ComboBox
        Me.cmbID_DT.Location = New System.Drawing.Point(140, 90)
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
        Me.cmbID_BP.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.AutoCompleteMode
        Me.cmbID_BP.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.System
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
        Me.cmbID_BP.LoadingType = TELDARA.Controls.BitsComboBox.enmDataSourceType.ComboBox
        Me.cmbID_BP.Location = New System.Drawing.Point(140, 22)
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
        Me.dtmTuNgay.Location = New System.Drawing.Point(140, 54)
        Me.dtmTuNgay.Name = "dtmTuNgay"
        Me.dtmTuNgay.Size = New System.Drawing.Size(154, 19)
        Me.dtmTuNgay.TabIndex = 4
        Me.dtmTuNgay.Tag = Nothing
        '
        'frmBC_LuongNoiVu
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(379, 168)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.chkNgonNgu)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBC_LuongNoiVu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Báo cáo Lương Nội Vụ"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dtmTuNgay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
