<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CongThucTinhLuongForm
    Inherits TELDARA.CoreLib.FormBase16

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If (Not (components) Is Nothing) Then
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CongThucTinhLuongForm))
        Me.imlButtonFace1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.c1gThamSo_CongThuc = New TELDARA.Controls.GridControl
        Me.txtTEN_CT = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtMa_CT = New System.Windows.Forms.TextBox
        Me.txtCong_Thuc = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtDIEN_GIAI = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkREAD_ONLY = New System.Windows.Forms.CheckBox
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1gThamSo_CongThuc, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.imlButtonFace1.Images.SetKeyName(10, "")
        Me.imlButtonFace1.Images.SetKeyName(11, "")
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.ImageIndex = 7
        Me.btnClose.ImageList = Me.imlButtonFace1
        Me.btnClose.Location = New System.Drawing.Point(698, 515)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 25)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "Thoát"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnEdit
        '
        Me.btnEdit.BackColor = System.Drawing.Color.Transparent
        Me.btnEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEdit.ImageIndex = 1
        Me.btnEdit.ImageList = Me.imlButtonFace1
        Me.btnEdit.Location = New System.Drawing.Point(554, 515)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(80, 25)
        Me.btnEdit.TabIndex = 2
        Me.btnEdit.Text = "Sửa"
        Me.btnEdit.UseVisualStyleBackColor = False
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.ImageIndex = 2
        Me.btnDelete.ImageList = Me.imlButtonFace1
        Me.btnDelete.Location = New System.Drawing.Point(626, 515)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(80, 25)
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = "Xoá"
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.ImageIndex = 8
        Me.btnCancel.ImageList = Me.imlButtonFace1
        Me.btnCancel.Location = New System.Drawing.Point(642, 515)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 25)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Bỏ qua"
        Me.btnCancel.UseVisualStyleBackColor = False
        Me.btnCancel.Visible = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.ImageIndex = 6
        Me.btnSave.ImageList = Me.imlButtonFace1
        Me.btnSave.Location = New System.Drawing.Point(570, 515)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(80, 25)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Cất"
        Me.btnSave.UseVisualStyleBackColor = False
        Me.btnSave.Visible = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'c1gThamSo_CongThuc
        '
        Me.c1gThamSo_CongThuc.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.c1gThamSo_CongThuc.BypassNonEdit = True
        Me.c1gThamSo_CongThuc.ColumnInfo = resources.GetString("c1gThamSo_CongThuc.ColumnInfo")
        Me.c1gThamSo_CongThuc.CultureCustomize = False
        Me.c1gThamSo_CongThuc.CultureType = TELDARA.Controls.GridControl.enmCultureType.Vietnamese
        Me.c1gThamSo_CongThuc.CurrencyGroupSeparator = ","
        Me.c1gThamSo_CongThuc.DateEditButtons = ""
        Me.c1gThamSo_CongThuc.DateEditorEnabled = True
        Me.c1gThamSo_CongThuc.DecimalDigits = 2
        Me.c1gThamSo_CongThuc.DecimalSeparator = "."
        Me.c1gThamSo_CongThuc.ExportExcelHotKey = True
        Me.c1gThamSo_CongThuc.ExtendLastCol = True
        Me.c1gThamSo_CongThuc.FilterRow = True
        Me.c1gThamSo_CongThuc.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.c1gThamSo_CongThuc.IDCol = ""
        Me.c1gThamSo_CongThuc.IsBusy = False
        Me.c1gThamSo_CongThuc.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.c1gThamSo_CongThuc.Location = New System.Drawing.Point(5, 137)
        Me.c1gThamSo_CongThuc.Name = "c1gThamSo_CongThuc"
        Me.c1gThamSo_CongThuc.NumericEditButtons = ""
        Me.c1gThamSo_CongThuc.NumericEditorEnabled = True
        Me.c1gThamSo_CongThuc.Rows.Count = 31
        Me.c1gThamSo_CongThuc.Rows.DefaultSize = -1
        Me.c1gThamSo_CongThuc.Rows.Fixed = 2
        Me.c1gThamSo_CongThuc.ScrollAutoHide = True
        Me.c1gThamSo_CongThuc.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.c1gThamSo_CongThuc.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
        Me.c1gThamSo_CongThuc.ScrollBarsLeave = System.Windows.Forms.ScrollBars.None
        Me.c1gThamSo_CongThuc.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.c1gThamSo_CongThuc.ShowCursor = True
        Me.c1gThamSo_CongThuc.Size = New System.Drawing.Size(779, 372)
        Me.c1gThamSo_CongThuc.StyleInfo = resources.GetString("c1gThamSo_CongThuc.StyleInfo")
        Me.c1gThamSo_CongThuc.TabIndex = 1
        '
        'txtTEN_CT
        '
        Me.txtTEN_CT.BackColor = System.Drawing.Color.White
        Me.txtTEN_CT.Location = New System.Drawing.Point(313, 12)
        Me.txtTEN_CT.Name = "txtTEN_CT"
        Me.txtTEN_CT.Size = New System.Drawing.Size(462, 21)
        Me.txtTEN_CT.TabIndex = 23
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(218, 15)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(89, 15)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "Tên công thức"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(14, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 15)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "Mã công thức"
        '
        'txtMa_CT
        '
        Me.txtMa_CT.BackColor = System.Drawing.Color.White
        Me.txtMa_CT.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMa_CT.Location = New System.Drawing.Point(99, 12)
        Me.txtMa_CT.Name = "txtMa_CT"
        Me.txtMa_CT.Size = New System.Drawing.Size(115, 21)
        Me.txtMa_CT.TabIndex = 22
        '
        'txtCong_Thuc
        '
        Me.txtCong_Thuc.BackColor = System.Drawing.Color.White
        Me.txtCong_Thuc.Location = New System.Drawing.Point(99, 37)
        Me.txtCong_Thuc.Multiline = True
        Me.txtCong_Thuc.Name = "txtCong_Thuc"
        Me.txtCong_Thuc.Size = New System.Drawing.Size(676, 46)
        Me.txtCong_Thuc.TabIndex = 24
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(44, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 15)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Công thức"
        '
        'txtDIEN_GIAI
        '
        Me.txtDIEN_GIAI.BackColor = System.Drawing.Color.White
        Me.txtDIEN_GIAI.Location = New System.Drawing.Point(99, 87)
        Me.txtDIEN_GIAI.Name = "txtDIEN_GIAI"
        Me.txtDIEN_GIAI.Size = New System.Drawing.Size(676, 21)
        Me.txtDIEN_GIAI.TabIndex = 26
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(33, 91)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 15)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "Diễn giải"
        '
        'chkREAD_ONLY
        '
        Me.chkREAD_ONLY.AutoSize = True
        Me.chkREAD_ONLY.BackColor = System.Drawing.SystemColors.Control
        Me.chkREAD_ONLY.Location = New System.Drawing.Point(699, 112)
        Me.chkREAD_ONLY.Name = "chkREAD_ONLY"
        Me.chkREAD_ONLY.Size = New System.Drawing.Size(76, 19)
        Me.chkREAD_ONLY.TabIndex = 25
        Me.chkREAD_ONLY.Text = "Chỉ đọc (=TRUE)"
        Me.chkREAD_ONLY.UseVisualStyleBackColor = False
        '
        'CongThucTinhLuongForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(795, 549)
        Me.Controls.Add(Me.txtTEN_CT)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtMa_CT)
        Me.Controls.Add(Me.txtCong_Thuc)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtDIEN_GIAI)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkREAD_ONLY)
        Me.Controls.Add(Me.c1gThamSo_CongThuc)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "CongThucTinhLuongForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Công thức tính lương"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1gThamSo_CongThuc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents c1gThamSo_CongThuc As TELDARA.Controls.GridControl
    Friend WithEvents txtTEN_CT As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtMa_CT As System.Windows.Forms.TextBox
    Friend WithEvents txtCong_Thuc As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDIEN_GIAI As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkREAD_ONLY As System.Windows.Forms.CheckBox
End Class
