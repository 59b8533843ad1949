Partial Class frmCongThuc_TinhLuong
    Inherits TELDARA.CoreLib.FormBase16

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCongThuc_TinhLuong))
    Me.imgSource = New System.Windows.Forms.ImageList(Me.components)
    Me.Errorprovider = New System.Windows.Forms.ErrorProvider(Me.components)
    Me.grvCongThuc = New TELDARA.Controls.GridControl()
    Me.cmnuRight = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.mnuInsert = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnuRename = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem()
    Me.txtName = New System.Windows.Forms.TextBox()
    Me.grpTitle = New System.Windows.Forms.GroupBox()
    Me.cmdAdd = New System.Windows.Forms.Button()
    Me.dtpLast = New C1.Win.C1Input.C1DateEdit()
    Me.lblCommand6 = New System.Windows.Forms.Label()
    Me.lblCommand10 = New System.Windows.Forms.Label()
    Me.grvTuChan = New TELDARA.Controls.GridControl()
    Me.sp1 = New System.Windows.Forms.SplitContainer()
    Me.grpSource = New System.Windows.Forms.GroupBox()
    Me.btnCheck = New System.Windows.Forms.Button()
    Me.btnNote = New System.Windows.Forms.Button()
    Me.grpCommand = New System.Windows.Forms.GroupBox()
    Me.cmdFind = New System.Windows.Forms.Button()
    Me.cmdExport = New System.Windows.Forms.Button()
    Me.cmdDelete = New System.Windows.Forms.Button()
    Me.cmdSend = New System.Windows.Forms.Button()
    Me.cmdEdit = New System.Windows.Forms.Button()
    Me.cmdSave = New System.Windows.Forms.Button()
    Me.cmdNew = New System.Windows.Forms.Button()
    Me.cmdCancel = New System.Windows.Forms.Button()
    CType(Me.Errorprovider, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.grvTuChan, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.cmnuRight.SuspendLayout()
    Me.grpTitle.SuspendLayout()
    CType(Me.dtpLast, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.grvCongThuc, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.sp1.Panel1.SuspendLayout()
    Me.sp1.Panel2.SuspendLayout()
    Me.sp1.SuspendLayout()
    Me.grpSource.SuspendLayout()
    Me.grpCommand.SuspendLayout()
    Me.SuspendLayout()
    '
    'imgSource
    '
    Me.imgSource.ImageStream = CType(resources.GetObject("imgSource.ImageStream"), System.Windows.Forms.ImageListStreamer)
    Me.imgSource.TransparentColor = System.Drawing.Color.Transparent
    Me.imgSource.Images.SetKeyName(0, "Check_16.gif")
    Me.imgSource.Images.SetKeyName(1, "DeskTop.ico")
    Me.imgSource.Images.SetKeyName(2, "star_16.gif")
    Me.imgSource.Images.SetKeyName(3, "your_star_16.gif")
    Me.imgSource.Images.SetKeyName(4, "application_task_icon.ico")
    Me.imgSource.Images.SetKeyName(5, "Search_16.gif")
    Me.imgSource.Images.SetKeyName(6, "32-ms-access.png")
    Me.imgSource.Images.SetKeyName(7, "Key_16.gif")
    Me.imgSource.Images.SetKeyName(8, "Save_16.gif")
    Me.imgSource.Images.SetKeyName(9, "Edit_16.gif")
    Me.imgSource.Images.SetKeyName(10, "Delete_16.gif")
    Me.imgSource.Images.SetKeyName(11, "Undo_16.gif")
    '
    'Errorprovider
    '
    Me.Errorprovider.ContainerControl = Me
    '
    'grvTuChan
    '
    Me.grvTuChan.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
    Me.grvTuChan.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.MultiColumn
    Me.grvTuChan.AutoResize = False
    Me.grvTuChan.BackColor = System.Drawing.Color.White
    Me.grvTuChan.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
    Me.grvTuChan.ColumnContextMenuEnabled = True
    Me.grvTuChan.ColumnInfo = resources.GetString("grvTuChan.ColumnInfo")
    Me.grvTuChan.ContextMenuStrip = Me.cmnuRight
    Me.grvTuChan.CopyHeader = False
    Me.grvTuChan.CultureType = TELDARA.Controls.GridControl.enmCultureType.Vietnamese
    Me.grvTuChan.DateFormat = "dd/MM/yyyy"
    Me.grvTuChan.DateTimeFormat = ""
    Me.grvTuChan.DecimalFixed = True
    Me.grvTuChan.DecimalPlaces = 2
    Me.grvTuChan.DecimalSeparator = "."
    Me.grvTuChan.Dock = System.Windows.Forms.DockStyle.Fill
    Me.grvTuChan.EnterMoveNext = True
    Me.grvTuChan.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
    Me.grvTuChan.IsProtectedColumn = False
    Me.grvTuChan.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
    Me.grvTuChan.Location = New System.Drawing.Point(0, 75)
    Me.grvTuChan.Name = "grvTuChan"
    Me.grvTuChan.NumberFormat = ""
    Me.grvTuChan.QuickSearch = True
    Me.grvTuChan.Rows.Count = 1
    Me.grvTuChan.Rows.DefaultSize = -1
    Me.grvTuChan.SaveLayout = True
    Me.grvTuChan.ScrollBarHorizontal = System.Windows.Forms.ScrollBars.None
    Me.grvTuChan.ScrollBars = System.Windows.Forms.ScrollBars.Both
    Me.grvTuChan.ScrollBarVertical = System.Windows.Forms.ScrollBars.None
    Me.grvTuChan.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.RowRange
    Me.grvTuChan.ShowCursor = True
    Me.grvTuChan.Size = New System.Drawing.Size(521, 385)
    Me.grvTuChan.StyleInfo = resources.GetString("grvTuChan.StyleInfo")
    Me.grvTuChan.TabIndex = 9
    '
    'cmnuRight
    '
    Me.cmnuRight.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuInsert, Me.mnuRename, Me.mnuDelete})
    Me.cmnuRight.Name = "cmnuRight"
    Me.cmnuRight.Size = New System.Drawing.Size(113, 70)
    '
    'mnuInsert
    '
    Me.mnuInsert.Name = "mnuInsert"
    Me.mnuInsert.Size = New System.Drawing.Size(112, 22)
    Me.mnuInsert.Text = "Thêm"
    '
    'mnuRename
    '
    Me.mnuRename.Name = "mnuRename"
    Me.mnuRename.Size = New System.Drawing.Size(112, 22)
    Me.mnuRename.Text = "Đổi tên"
    '
    'mnuDelete
    '
    Me.mnuDelete.Name = "mnuDelete"
    Me.mnuDelete.Size = New System.Drawing.Size(112, 22)
    Me.mnuDelete.Text = "Xóa"
    '
    'txtName
    '
    Me.txtName.BackColor = System.Drawing.Color.White
    Me.txtName.Location = New System.Drawing.Point(94, 17)
    Me.txtName.Name = "txtName"
    Me.txtName.Size = New System.Drawing.Size(418, 21)
    Me.txtName.TabIndex = 0
    '
    'grpTitle
    '
    Me.grpTitle.Controls.Add(Me.cmdAdd)
    Me.grpTitle.Controls.Add(Me.dtpLast)
    Me.grpTitle.Controls.Add(Me.lblCommand6)
    Me.grpTitle.Controls.Add(Me.lblCommand10)
    Me.grpTitle.Controls.Add(Me.txtName)
    Me.grpTitle.Dock = System.Windows.Forms.DockStyle.Top
    Me.grpTitle.Location = New System.Drawing.Point(0, 0)
    Me.grpTitle.Name = "grpTitle"
    Me.grpTitle.Size = New System.Drawing.Size(521, 75)
    Me.grpTitle.TabIndex = 19
    Me.grpTitle.TabStop = False
    '
    'cmdAdd
    '
    Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdAdd.BackColor = System.Drawing.Color.Transparent
    Me.cmdAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmdAdd.ImageIndex = 11
    Me.cmdAdd.ImageList = Me.imgSource
    Me.cmdAdd.Location = New System.Drawing.Point(396, 44)
    Me.cmdAdd.Name = "cmdAdd"
    Me.cmdAdd.Size = New System.Drawing.Size(116, 25)
    Me.cmdAdd.TabIndex = 22
    Me.cmdAdd.Text = "Undo (F11)"
    Me.cmdAdd.UseVisualStyleBackColor = False
    '
    'dtpLast
    '
    Me.dtpLast.FormatType = C1.Win.C1Input.FormatTypeEnum.ShortDate
    Me.dtpLast.Location = New System.Drawing.Point(94, 46)
    Me.dtpLast.Name = "dtpLast"
    Me.dtpLast.Size = New System.Drawing.Size(183, 21)
    Me.dtpLast.TabIndex = 1
    Me.dtpLast.Tag = Nothing
    '
    'lblCommand6
    '
    Me.lblCommand6.AutoSize = True
    Me.lblCommand6.Location = New System.Drawing.Point(36, 49)
    Me.lblCommand6.Name = "lblCommand6"
    Me.lblCommand6.Size = New System.Drawing.Size(55, 15)
    Me.lblCommand6.TabIndex = 21
    Me.lblCommand6.Text = "Ngày TK:"
    '
    'lblCommand10
    '
    Me.lblCommand10.AutoSize = True
    Me.lblCommand10.Location = New System.Drawing.Point(6, 17)
    Me.lblCommand10.Name = "lblCommand10"
    Me.lblCommand10.Size = New System.Drawing.Size(85, 15)
    Me.lblCommand10.TabIndex = 19
    Me.lblCommand10.Text = "Người thống kê:"
    '
    'grvCongThuc
    '
    Me.grvCongThuc.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
    Me.grvCongThuc.AllowEditing = False
    Me.grvCongThuc.AutoResize = False
    Me.grvCongThuc.BackColor = System.Drawing.Color.White
    Me.grvCongThuc.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
    Me.grvCongThuc.ColumnContextMenuEnabled = True
    Me.grvCongThuc.ColumnInfo = "2,1,0,0,0,95,Columns:"
    Me.grvCongThuc.CopyHeader = False
    Me.grvCongThuc.CultureType = TELDARA.Controls.GridControl.enmCultureType.Vietnamese
    Me.grvCongThuc.DateFormat = "dd/MM/yyyy"
    Me.grvCongThuc.DateTimeFormat = ""
    Me.grvCongThuc.DecimalFixed = True
    Me.grvCongThuc.DecimalPlaces = 2
    Me.grvCongThuc.DecimalSeparator = "."
    Me.grvCongThuc.EnterMoveNext = True
    Me.grvCongThuc.ExtendLastCol = True
    Me.grvCongThuc.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
    Me.grvCongThuc.IsProtectedColumn = False
    Me.grvCongThuc.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
    Me.grvCongThuc.Location = New System.Drawing.Point(3, 3)
    Me.grvCongThuc.Name = "grvCongThuc"
    Me.grvCongThuc.NumberFormat = ""
    Me.grvCongThuc.QuickSearch = True
    Me.grvCongThuc.Rows.Count = 2
    Me.grvCongThuc.Rows.DefaultSize = -1
    Me.grvCongThuc.Rows.Fixed = 2
    Me.grvCongThuc.SaveLayout = True
    Me.grvCongThuc.ScrollBarHorizontal = System.Windows.Forms.ScrollBars.None
    Me.grvCongThuc.ScrollBars = System.Windows.Forms.ScrollBars.Both
    Me.grvCongThuc.ScrollBarVertical = System.Windows.Forms.ScrollBars.None
    Me.grvCongThuc.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
    Me.grvCongThuc.ShowCursor = True
    Me.grvCongThuc.Size = New System.Drawing.Size(256, 499)
    Me.grvCongThuc.StyleInfo = resources.GetString("grvCongThuc.StyleInfo")
    Me.grvCongThuc.TabIndex = 0
    '
    'sp1
    '
    Me.sp1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.sp1.Location = New System.Drawing.Point(0, 0)
    Me.sp1.Name = "sp1"
    '
    'sp1.Panel1
    '
    Me.sp1.Panel1.Controls.Add(Me.grvCongThuc)
    '
    'sp1.Panel2
    '
    Me.sp1.Panel2.Controls.Add(Me.grvTuChan)
    Me.sp1.Panel2.Controls.Add(Me.grpTitle)
    Me.sp1.Panel2.Controls.Add(Me.grpSource)
    Me.sp1.Size = New System.Drawing.Size(787, 498)
    Me.sp1.SplitterDistance = 262
    Me.sp1.TabIndex = 21
    '
    'grpSource
    '
    Me.grpSource.Controls.Add(Me.btnCheck)
    Me.grpSource.Controls.Add(Me.btnNote)
    Me.grpSource.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.grpSource.Location = New System.Drawing.Point(0, 460)
    Me.grpSource.Name = "grpSource"
    Me.grpSource.Size = New System.Drawing.Size(521, 38)
    Me.grpSource.TabIndex = 21
    Me.grpSource.TabStop = False
    '
    'btnCheck
    '
    Me.btnCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnCheck.BackColor = System.Drawing.Color.Transparent
    Me.btnCheck.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnCheck.ImageIndex = 10
    Me.btnCheck.ImageList = Me.imgSource
    Me.btnCheck.Location = New System.Drawing.Point(6, 10)
    Me.btnCheck.Name = "btnCheck"
    Me.btnCheck.Size = New System.Drawing.Size(126, 25)
    Me.btnCheck.TabIndex = 0
    Me.btnCheck.Text = "Kiểm tra"
    Me.btnCheck.UseVisualStyleBackColor = False
    '
    'btnNote
    '
    Me.btnNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnNote.BackColor = System.Drawing.Color.Transparent
    Me.btnNote.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnNote.ImageIndex = 5
    Me.btnNote.ImageList = Me.imgSource
    Me.btnNote.Location = New System.Drawing.Point(129, 10)
    Me.btnNote.Name = "btnNote"
    Me.btnNote.Size = New System.Drawing.Size(389, 25)
    Me.btnNote.TabIndex = 1
    Me.btnNote.Text = "Ghi chú (F5)"
    Me.btnNote.UseVisualStyleBackColor = False
    '
    'grpCommand
    '
    Me.grpCommand.Controls.Add(Me.cmdFind)
    Me.grpCommand.Controls.Add(Me.cmdExport)
    Me.grpCommand.Controls.Add(Me.cmdDelete)
    Me.grpCommand.Controls.Add(Me.cmdSend)
    Me.grpCommand.Controls.Add(Me.cmdEdit)
    Me.grpCommand.Controls.Add(Me.cmdSave)
    Me.grpCommand.Controls.Add(Me.cmdNew)
    Me.grpCommand.Controls.Add(Me.cmdCancel)
    Me.grpCommand.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.grpCommand.Location = New System.Drawing.Point(0, 498)
    Me.grpCommand.Name = "grpCommand"
    Me.grpCommand.Size = New System.Drawing.Size(787, 45)
    Me.grpCommand.TabIndex = 22
    Me.grpCommand.TabStop = False
    '
    'cmdFind
    '
    Me.cmdFind.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdFind.BackColor = System.Drawing.Color.Transparent
    Me.cmdFind.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmdFind.ImageIndex = 5
    Me.cmdFind.ImageList = Me.imgSource
    Me.cmdFind.Location = New System.Drawing.Point(272, 12)
    Me.cmdFind.Name = "cmdFind"
    Me.cmdFind.Size = New System.Drawing.Size(80, 25)
    Me.cmdFind.TabIndex = 15
    Me.cmdFind.Text = "Tìm"
    Me.cmdFind.UseVisualStyleBackColor = False
    '
    'cmdExport
    '
    Me.cmdExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdExport.BackColor = System.Drawing.Color.Transparent
    Me.cmdExport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmdExport.ImageIndex = 4
    Me.cmdExport.ImageList = Me.imgSource
    Me.cmdExport.Location = New System.Drawing.Point(12, 10)
    Me.cmdExport.Name = "cmdExport"
    Me.cmdExport.Size = New System.Drawing.Size(97, 29)
    Me.cmdExport.TabIndex = 14
    Me.cmdExport.Text = "Xuất"
    Me.cmdExport.UseVisualStyleBackColor = False
    '
    'cmdDelete
    '
    Me.cmdDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdDelete.BackColor = System.Drawing.Color.Transparent
    Me.cmdDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmdDelete.ImageIndex = 0
    Me.cmdDelete.ImageList = Me.imgSource
    Me.cmdDelete.Location = New System.Drawing.Point(455, 14)
    Me.cmdDelete.Name = "cmdDelete"
    Me.cmdDelete.Size = New System.Drawing.Size(80, 25)
    Me.cmdDelete.TabIndex = 8
    Me.cmdDelete.Text = "Xoá dòng (F3)"
    Me.cmdDelete.UseVisualStyleBackColor = False
    '
    'cmdSend
    '
    Me.cmdSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdSend.BackColor = System.Drawing.Color.Transparent
    Me.cmdSend.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.cmdSend.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmdSend.ImageIndex = 7
    Me.cmdSend.ImageList = Me.imgSource
    Me.cmdSend.Location = New System.Drawing.Point(695, 14)
    Me.cmdSend.Name = "cmdSend"
    Me.cmdSend.Size = New System.Drawing.Size(80, 25)
    Me.cmdSend.TabIndex = 13
    Me.cmdSend.Text = "F10 Tiếp tục"
    Me.cmdSend.UseVisualStyleBackColor = False
    '
    'cmdEdit
    '
    Me.cmdEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdEdit.BackColor = System.Drawing.Color.Transparent
    Me.cmdEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmdEdit.ImageIndex = 2
    Me.cmdEdit.ImageList = Me.imgSource
    Me.cmdEdit.Location = New System.Drawing.Point(615, 14)
    Me.cmdEdit.Name = "cmdEdit"
    Me.cmdEdit.Size = New System.Drawing.Size(80, 25)
    Me.cmdEdit.TabIndex = 10
    Me.cmdEdit.Text = "Sửa"
    Me.cmdEdit.UseVisualStyleBackColor = False
    '
    'cmdSave
    '
    Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdSave.BackColor = System.Drawing.Color.Transparent
    Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmdSave.ImageIndex = 8
    Me.cmdSave.ImageList = Me.imgSource
    Me.cmdSave.Location = New System.Drawing.Point(615, 14)
    Me.cmdSave.Name = "cmdSave"
    Me.cmdSave.Size = New System.Drawing.Size(80, 25)
    Me.cmdSave.TabIndex = 12
    Me.cmdSave.Text = "Lưu"
    Me.cmdSave.UseVisualStyleBackColor = False
    Me.cmdSave.Visible = False
    '
    'cmdNew
    '
    Me.cmdNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdNew.BackColor = System.Drawing.Color.Transparent
    Me.cmdNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmdNew.ImageIndex = 1
    Me.cmdNew.ImageList = Me.imgSource
    Me.cmdNew.Location = New System.Drawing.Point(535, 14)
    Me.cmdNew.Name = "cmdNew"
    Me.cmdNew.Size = New System.Drawing.Size(80, 25)
    Me.cmdNew.TabIndex = 9
    Me.cmdNew.Text = "Thêm"
    Me.cmdNew.UseVisualStyleBackColor = False
    '
    'cmdCancel
    '
    Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
    Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmdCancel.ImageIndex = 6
    Me.cmdCancel.ImageList = Me.imgSource
    Me.cmdCancel.Location = New System.Drawing.Point(535, 14)
    Me.cmdCancel.Name = "cmdCancel"
    Me.cmdCancel.Size = New System.Drawing.Size(80, 25)
    Me.cmdCancel.TabIndex = 11
    Me.cmdCancel.Text = "F9 Bỏ qua"
    Me.cmdCancel.UseVisualStyleBackColor = False
    Me.cmdCancel.Visible = False
    '
    'frmCongThuc_TinhLuong
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(787, 543)
    Me.Controls.Add(Me.sp1)
    Me.Controls.Add(Me.grpCommand)
    Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.KeyPreview = True
    Me.Name = "frmCongThuc_TinhLuong"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "frmDanhMuc_DanhMuc"
    CType(Me.Errorprovider, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.grvTuChan, System.ComponentModel.ISupportInitialize).EndInit()
    Me.cmnuRight.ResumeLayout(False)
    Me.grpTitle.ResumeLayout(False)
    Me.grpTitle.PerformLayout()
    CType(Me.dtpLast, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.grvCongThuc, System.ComponentModel.ISupportInitialize).EndInit()
    Me.sp1.Panel1.ResumeLayout(False)
    Me.sp1.Panel2.ResumeLayout(False)
    Me.sp1.ResumeLayout(False)
    Me.grpSource.ResumeLayout(False)
    Me.grpCommand.ResumeLayout(False)
    Me.ResumeLayout(False)

End Sub
    Friend WithEvents imgSource As System.Windows.Forms.ImageList
    Friend WithEvents Errorprovider As System.Windows.Forms.ErrorProvider
    Friend WithEvents grvCongThuc As TELDARA.Controls.GridControl
    Friend WithEvents cmnuRight As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuInsert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents grpTitle As System.Windows.Forms.GroupBox
    Friend WithEvents dtpLast As C1.Win.C1Input.C1DateEdit
    Friend WithEvents lblCommand6 As System.Windows.Forms.Label
    Friend WithEvents lblCommand10 As System.Windows.Forms.Label
    Friend WithEvents grvTuChan As TELDARA.Controls.GridControl
    Friend WithEvents sp1 As System.Windows.Forms.SplitContainer
    Friend WithEvents grpSource As System.Windows.Forms.GroupBox
    Friend WithEvents btnCheck As System.Windows.Forms.Button
    Friend WithEvents btnNote As System.Windows.Forms.Button
    Friend WithEvents grpCommand As System.Windows.Forms.GroupBox
    Friend WithEvents cmdSend As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdFind As System.Windows.Forms.Button
    Friend WithEvents cmdExport As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
