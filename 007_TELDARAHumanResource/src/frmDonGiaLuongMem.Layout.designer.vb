Imports TELDARA.Controls

Partial Public Class frmDonGiaLuongMem
    Inherits TELDARA.CoreLib.FormBase16

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDonGiaLuongMem))
        Me.cmdExport = New System.Windows.Forms.Button
        Me.C1SballInput = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdImport = New System.Windows.Forms.Button
        Me.cmdDel = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.grdData = New TELDARA.Controls.GridControl
        Me.lblDanhMucChung = New System.Windows.Forms.Label
        Me.treMenu = New TELDARA.Controls.TreeViewControl
        Me.cmdUpdate = New System.Windows.Forms.Button
        Me.txtTimKiem = New TELDARA.Controls.BitsComboBox
        Me.errProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.lblLoadInfo = New System.Windows.Forms.Label
        Me.lblNgay = New System.Windows.Forms.Label
        Me.lblThongBao = New System.Windows.Forms.Label
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.errProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdExport
        '
        Me.cmdExport.BackColor = System.Drawing.Color.Transparent
        Me.cmdExport.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExport.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdExport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdExport.ImageIndex = 7
        Me.cmdExport.ImageList = Me.C1SballInput
        Me.cmdExport.Location = New System.Drawing.Point(696, 508)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(81, 24)
        Me.cmdExport.TabIndex = 229
        Me.cmdExport.Text = "Xuất"
        Me.cmdExport.UseVisualStyleBackColor = False
        '
        'C1SballInput
        '
        Me.C1SballInput.ImageStream = CType(resources.GetObject("C1SballInput.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.C1SballInput.TransparentColor = System.Drawing.Color.Transparent
        Me.C1SballInput.Images.SetKeyName(0, "")
        Me.C1SballInput.Images.SetKeyName(1, "")
        Me.C1SballInput.Images.SetKeyName(2, "")
        Me.C1SballInput.Images.SetKeyName(3, "")
        Me.C1SballInput.Images.SetKeyName(4, "")
        Me.C1SballInput.Images.SetKeyName(5, "")
        Me.C1SballInput.Images.SetKeyName(6, "")
        Me.C1SballInput.Images.SetKeyName(7, "")
        Me.C1SballInput.Images.SetKeyName(8, "")
        Me.C1SballInput.Images.SetKeyName(9, "")
        '
        'cmdImport
        '
        Me.cmdImport.BackColor = System.Drawing.Color.Transparent
        Me.cmdImport.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdImport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdImport.ImageIndex = 2
        Me.cmdImport.ImageList = Me.C1SballInput
        Me.cmdImport.Location = New System.Drawing.Point(612, 508)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Size = New System.Drawing.Size(80, 25)
        Me.cmdImport.TabIndex = 233
        Me.cmdImport.Text = "Nh&ập"
        Me.cmdImport.UseVisualStyleBackColor = False
        '
        'cmdDel
        '
        Me.cmdDel.BackColor = System.Drawing.Color.Transparent
        Me.cmdDel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDel.ImageIndex = 8
        Me.cmdDel.ImageList = Me.C1SballInput
        Me.cmdDel.Location = New System.Drawing.Point(524, 508)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(80, 25)
        Me.cmdDel.TabIndex = 228
        Me.cmdDel.Text = "Xoá"
        Me.cmdDel.UseVisualStyleBackColor = False
        Me.cmdDel.Visible = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancel.ImageIndex = 6
        Me.cmdCancel.ImageList = Me.C1SballInput
        Me.cmdCancel.Location = New System.Drawing.Point(612, 508)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 25)
        Me.cmdCancel.TabIndex = 227
        Me.cmdCancel.Text = "C&họn"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdAdd
        '
        Me.cmdAdd.BackColor = System.Drawing.Color.Transparent
        Me.cmdAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAdd.ImageIndex = 0
        Me.cmdAdd.ImageList = Me.C1SballInput
        Me.cmdAdd.Location = New System.Drawing.Point(436, 508)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(80, 25)
        Me.cmdAdd.TabIndex = 225
        Me.cmdAdd.Text = "Thêm"
        Me.cmdAdd.UseVisualStyleBackColor = False
        Me.cmdAdd.Visible = False
        '
        'grdData
        '
        Me.grdData.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdData.AutoResize = False
        Me.grdData.BackColor = System.Drawing.SystemColors.Window
        Me.grdData.ColumnInfo = resources.GetString("grdData.ColumnInfo")
        Me.grdData.ColumnSearch = False
        Me.grdData.CultureType = TELDARA.Controls.GridControl.enmCultureType.User
        Me.grdData.ExtendLastCol = True
        Me.grdData.FixedRows = CType(2, Short)
        Me.grdData.IsHoverCellHintMultiLine = False
        Me.grdData.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdData.Location = New System.Drawing.Point(226, 41)
        Me.grdData.Name = "grdData"
        Me.grdData.Rows.DefaultSize = -1
        Me.grdData.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.grdData.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdData.Size = New System.Drawing.Size(562, 451)
        Me.grdData.StyleInfo = resources.GetString("grdData.StyleInfo")
        Me.grdData.TabIndex = 223
        '
        'lblDanhMucChung
        '
        Me.lblDanhMucChung.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDanhMucChung.Location = New System.Drawing.Point(0, 0)
        Me.lblDanhMucChung.Name = "lblDanhMucChung"
        Me.lblDanhMucChung.Size = New System.Drawing.Size(787, 38)
        Me.lblDanhMucChung.TabIndex = 232
        Me.lblDanhMucChung.Text = "ĐƠN GIÁ BẢO HIỂM"
        Me.lblDanhMucChung.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'treMenu
        '
        Me.treMenu.ImageIndex = 7
        Me.treMenu.ImageList = Me.C1SballInput
        Me.treMenu.LabelEdit = False
        Me.treMenu.Location = New System.Drawing.Point(4, 69)
        Me.treMenu.Name = "treMenu"
        Me.treMenu.SelectedImageIndex = 4
        Me.treMenu.Size = New System.Drawing.Size(216, 423)
        Me.treMenu.TabIndex = 222
        '
        'cmdUpdate
        '
        Me.cmdUpdate.BackColor = System.Drawing.Color.Transparent
        Me.cmdUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdUpdate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdUpdate.ImageIndex = 1
        Me.cmdUpdate.ImageList = Me.C1SballInput
        Me.cmdUpdate.Location = New System.Drawing.Point(524, 508)
        Me.cmdUpdate.Name = "cmdUpdate"
        Me.cmdUpdate.Size = New System.Drawing.Size(80, 25)
        Me.cmdUpdate.TabIndex = 226
        Me.cmdUpdate.Text = "Sửa"
        Me.cmdUpdate.UseVisualStyleBackColor = False
        '
        'txtTimKiem
        '
        Me.txtTimKiem.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtTimKiem.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtTimKiem.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Prefix
        Me.txtTimKiem.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.None
        Me.txtTimKiem.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTimKiem.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.txtTimKiem.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.GridControl
        Me.txtTimKiem.Location = New System.Drawing.Point(4, 41)
        Me.txtTimKiem.MaxDropDownItems = 30
        Me.txtTimKiem.Name = "txtTimKiem"
        Me.txtTimKiem.Size = New System.Drawing.Size(218, 22)
        Me.txtTimKiem.TabIndex = 236
        '
        'errProvider
        '
        Me.errProvider.ContainerControl = Me
        '
        'lblLoadInfo
        '
        Me.lblLoadInfo.AutoSize = True
        Me.lblLoadInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblLoadInfo.Location = New System.Drawing.Point(171, 495)
        Me.lblLoadInfo.Name = "lblLoadInfo"
        Me.lblLoadInfo.Size = New System.Drawing.Size(0, 15)
        Me.lblLoadInfo.TabIndex = 259
        '
        'lblNgay
        '
        Me.lblNgay.AutoSize = True
        Me.lblNgay.BackColor = System.Drawing.Color.Transparent
        Me.lblNgay.Location = New System.Drawing.Point(1, 495)
        Me.lblNgay.Name = "lblNgay"
        Me.lblNgay.Size = New System.Drawing.Size(140, 15)
        Me.lblNgay.TabIndex = 260
        Me.lblNgay.Text = ""
        '
        'lblThongBao
        '
        Me.lblThongBao.BackColor = System.Drawing.Color.Transparent
        Me.lblThongBao.Location = New System.Drawing.Point(496, 324)
        Me.lblThongBao.Name = "lblThongBao"
        Me.lblThongBao.Size = New System.Drawing.Size(256, 20)
        Me.lblThongBao.TabIndex = 234
        Me.lblThongBao.Visible = False
        '
        'frmDonGiaLuongMem
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(787, 543)
        Me.Controls.Add(Me.lblNgay)
        Me.Controls.Add(Me.lblLoadInfo)
        Me.Controls.Add(Me.txtTimKiem)
        Me.Controls.Add(Me.lblThongBao)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.grdData)
        Me.Controls.Add(Me.lblDanhMucChung)
        Me.Controls.Add(Me.treMenu)
        Me.Controls.Add(Me.cmdUpdate)
        Me.Controls.Add(Me.cmdExport)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.cmdImport)
        Me.Controls.Add(Me.cmdCancel)
        Me.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.Name = "frmDonGiaLuongMem"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.errProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cmdExport As System.Windows.Forms.Button
    Friend WithEvents C1SballInput As System.Windows.Forms.ImageList
    Friend WithEvents cmdImport As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents grdData As TELDARA.Controls.GridControl
    Friend WithEvents lblDanhMucChung As System.Windows.Forms.Label
    Friend WithEvents treMenu As TELDARA.Controls.TreeViewControl
    Friend WithEvents cmdUpdate As System.Windows.Forms.Button
    Friend WithEvents txtTimKiem As TELDARA.Controls.BitsComboBox
    Friend WithEvents errProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents lblLoadInfo As System.Windows.Forms.Label
    Friend WithEvents lblNgay As System.Windows.Forms.Label
    Friend WithEvents lblThongBao As System.Windows.Forms.Label

End Class
