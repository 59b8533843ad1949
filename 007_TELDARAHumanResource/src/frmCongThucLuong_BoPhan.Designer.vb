<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCongThucLuong_BoPhan
    Inherits TELDARA.CoreLib.FormBase16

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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCongThucLuong_BoPhan))
        Me.imlButtonFace1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.c1gCongThuc_CT = New TELDARA.Controls.GridControl()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.cmbID_DV = New TELDARA.Controls.BitsComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1gCongThuc_CT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'imlButtonFace1
        '
        Me.imlButtonFace1.ImageStream = CType(resources.GetObject("imlButtonFace1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlButtonFace1.TransparentColor = System.Drawing.Color.Transparent
        Me.imlButtonFace1.Images.SetKeyName(0, "Image0")
        Me.imlButtonFace1.Images.SetKeyName(1, "Image1")
        Me.imlButtonFace1.Images.SetKeyName(2, "Image2")
        Me.imlButtonFace1.Images.SetKeyName(3, "Image3")
        Me.imlButtonFace1.Images.SetKeyName(4, "Image4")
        Me.imlButtonFace1.Images.SetKeyName(5, "Image5")
        Me.imlButtonFace1.Images.SetKeyName(6, "Image6")
        Me.imlButtonFace1.Images.SetKeyName(7, "Image7")
        Me.imlButtonFace1.Images.SetKeyName(8, "Image8")
        Me.imlButtonFace1.Images.SetKeyName(9, "Image9")
        Me.imlButtonFace1.Images.SetKeyName(10, "Image10")
        Me.imlButtonFace1.Images.SetKeyName(11, "Image11")
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'c1gCongThuc_CT
        '
        Me.c1gCongThuc_CT.AutoResize = False
        Me.c1gCongThuc_CT.BackColor = System.Drawing.Color.White
        Me.c1gCongThuc_CT.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.c1gCongThuc_CT.BypassNonEdit = True
        Me.c1gCongThuc_CT.ColumnInfo = ""
        Me.c1gCongThuc_CT.CultureCustomize = False
        Me.c1gCongThuc_CT.CultureType = TELDARA.Controls.GridControl.enmCultureType.English
        Me.c1gCongThuc_CT.CurrencyGroupSeparator = ","
        Me.c1gCongThuc_CT.DateEditButtons = ""
        Me.c1gCongThuc_CT.DateEditorEnabled = True
        Me.c1gCongThuc_CT.DecimalDigits = 2
        Me.c1gCongThuc_CT.DecimalSeparator = "."
        Me.c1gCongThuc_CT.ExtendLastCol = True
        Me.c1gCongThuc_CT.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.c1gCongThuc_CT.IsBusy = False
        Me.c1gCongThuc_CT.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.c1gCongThuc_CT.Location = New System.Drawing.Point(0, 38)
        Me.c1gCongThuc_CT.Name = "c1gCongThuc_CT"
        Me.c1gCongThuc_CT.NumericEditButtons = ""
        Me.c1gCongThuc_CT.NumericEditorEnabled = True
        Me.c1gCongThuc_CT.Rows.Count = 2
        Me.c1gCongThuc_CT.Rows.DefaultSize = -1
        Me.c1gCongThuc_CT.ScrollAutoHide = True
        Me.c1gCongThuc_CT.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.c1gCongThuc_CT.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
        Me.c1gCongThuc_CT.ScrollBarsLeave = System.Windows.Forms.ScrollBars.None
        Me.c1gCongThuc_CT.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.c1gCongThuc_CT.ShowCursor = True
        Me.c1gCongThuc_CT.Size = New System.Drawing.Size(634, 374)
        Me.c1gCongThuc_CT.StyleInfo = resources.GetString("c1gCongThuc_CT.StyleInfo")
        Me.c1gCongThuc_CT.TabIndex = 2
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnEdit)
        Me.GroupBox1.Controls.Add(Me.btnClose)
        Me.GroupBox1.Controls.Add(Me.btnCancel)
        Me.GroupBox1.Controls.Add(Me.btnSave)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(0, 412)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(634, 43)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        '
        'btnEdit
        '
        Me.btnEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEdit.BackColor = System.Drawing.Color.Transparent
        Me.btnEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEdit.ImageIndex = 1
        Me.btnEdit.ImageList = Me.imlButtonFace1
        Me.btnEdit.Location = New System.Drawing.Point(468, 13)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(80, 25)
        Me.btnEdit.TabIndex = 10
        Me.btnEdit.Text = "Sửa"
        Me.btnEdit.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.ImageIndex = 7
        Me.btnClose.ImageList = Me.imlButtonFace1
        Me.btnClose.Location = New System.Drawing.Point(548, 13)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 25)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Đóng"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.ImageIndex = 8
        Me.btnCancel.ImageList = Me.imlButtonFace1
        Me.btnCancel.Location = New System.Drawing.Point(468, 13)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 25)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Hủy"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.ImageIndex = 6
        Me.btnSave.ImageList = Me.imlButtonFace1
        Me.btnSave.Location = New System.Drawing.Point(388, 13)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(80, 25)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "Lưu"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'cmbID_DV
        '
        Me.cmbID_DV.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cmbID_DV.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbID_DV.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.AutoFill
        Me.cmbID_DV.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.None
        Me.cmbID_DV.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbID_DV.ColumnNum = 1
        Me.cmbID_DV.DataColumns = Nothing
        Me.cmbID_DV.Datasource = Nothing
        Me.cmbID_DV.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbID_DV.DropDownBackColor = System.Drawing.Color.FromArgb(193, 210, 238)
        Me.cmbID_DV.DropDownForeColor = System.Drawing.Color.Black
        Me.cmbID_DV.GridLineColor = System.Drawing.Color.LightGray
        Me.cmbID_DV.GridLineHorizontal = False
        Me.cmbID_DV.GridLineVertical = False
        Me.cmbID_DV.IsBusy = False
        Me.cmbID_DV.LoadingType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        Me.cmbID_DV.Location = New System.Drawing.Point(230, 10)
        Me.cmbID_DV.LockItem = False
        Me.cmbID_DV.ManagingFastMouseMoving = True
        Me.cmbID_DV.ManagingFastMouseMovingInterval = 30
        Me.cmbID_DV.Name = "cmbID_DV"
        Me.cmbID_DV.SelectedInfo = Nothing
        Me.cmbID_DV.SelectedInfo = Nothing
        Me.cmbID_DV.Size = New System.Drawing.Size(404, 22)
        Me.cmbID_DV.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(148, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 15)
        Me.Label1.TabIndex = 219
        Me.Label1.Text = "Bộ phận"
        '
        'frmCongThucLuong_BoPhan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(634, 455)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbID_DV)
        Me.Controls.Add(Me.c1gCongThuc_CT)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCongThucLuong_BoPhan"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Công thức lương bộ phận"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1gCongThuc_CT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents c1gCongThuc_CT As TELDARA.Controls.GridControl
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbID_DV As TELDARA.Controls.BitsComboBox
    Friend WithEvents btnEdit As System.Windows.Forms.Button
End Class
