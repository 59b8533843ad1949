<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDonGiaLuong_BP
    Inherits TELDARA.CoreLib.FormBase16

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDonGiaLuong_BP))
        Me.c1Danhsach = New TELDARA.Controls.GridControl()
        Me.trvCD = New TELDARA.Controls.TreeViewControl()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblPBan = New System.Windows.Forms.Label()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.btnCancel = New System.Windows.Forms.ToolStripButton()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnEdit = New System.Windows.Forms.ToolStripButton()
        Me.btnAdd = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.btnOption = New System.Windows.Forms.ToolStripButton()
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.lblCount = New System.Windows.Forms.ToolStripLabel()
        CType(Me.c1Danhsach, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'c1Danhsach
        '
        Me.c1Danhsach.AllowEditing = False
        Me.c1Danhsach.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.c1Danhsach.BackColor = System.Drawing.Color.White
        Me.c1Danhsach.BypassNonEdit = True
        Me.c1Danhsach.ColumnInfo = resources.GetString("c1Danhsach.ColumnInfo")
        Me.c1Danhsach.CultureCustomize = False
        Me.c1Danhsach.CultureType = TELDARA.Controls.GridControl.enmCultureType.Vietnamese
        Me.c1Danhsach.CurrencyGroupSeparator = ""
        Me.c1Danhsach.DateEditButtons = ""
        Me.c1Danhsach.DateEditorEnabled = True
        Me.c1Danhsach.DecimalDigits = 2
        Me.c1Danhsach.DecimalSeparator = ""
        Me.c1Danhsach.ExportExcelHotKey = True
        Me.c1Danhsach.ExtendLastCol = True
        Me.c1Danhsach.IsBusy = False
        Me.c1Danhsach.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.c1Danhsach.Location = New System.Drawing.Point(226, 55)
        Me.c1Danhsach.Name = "c1Danhsach"
        Me.c1Danhsach.NumericEditButtons = ""
        Me.c1Danhsach.NumericEditorEnabled = True
        Me.c1Danhsach.Rows.DefaultSize = -1
        Me.c1Danhsach.ScrollAutoHide = True
        Me.c1Danhsach.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.c1Danhsach.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
        Me.c1Danhsach.ScrollBarsLeave = System.Windows.Forms.ScrollBars.None
        Me.c1Danhsach.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.c1Danhsach.ShowCursor = True
        Me.c1Danhsach.Size = New System.Drawing.Size(558, 460)
        Me.c1Danhsach.StyleInfo = resources.GetString("c1Danhsach.StyleInfo")
        Me.c1Danhsach.TabIndex = 3
        '
        'trvCD
        '
        Me.trvCD.BackColor = System.Drawing.Color.AliceBlue
        Me.trvCD.CheckDetailColumn = ""
        Me.trvCD.CheckedColumn = ""
        Me.trvCD.DisplayColumn = ""
        Me.trvCD.ForeColor = System.Drawing.Color.Black
        Me.trvCD.IdentifyColumn = ""
        Me.trvCD.ImageIndexLeaf = 4
        Me.trvCD.ImageIndexRoot = 7
        Me.trvCD.ImageKeyColumn = ""
        Me.trvCD.IsBusy = False
        Me.trvCD.ItemHeight = 18
        Me.trvCD.Location = New System.Drawing.Point(4, 55)
        Me.trvCD.Name = "trvCD"
        Me.trvCD.ParentColumn = ""
        Me.trvCD.SelectedInfo = Nothing
        Me.trvCD.SelectedInfo = Nothing
        Me.trvCD.Size = New System.Drawing.Size(216, 460)
        Me.trvCD.SortColumns = ""
        Me.trvCD.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(787, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = " Danh sách đơn giá chi trả lương sản phẩm"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPBan
        '
        Me.lblPBan.Location = New System.Drawing.Point(4, 31)
        Me.lblPBan.Name = "lblPBan"
        Me.lblPBan.Size = New System.Drawing.Size(216, 20)
        Me.lblPBan.TabIndex = 1
        Me.lblPBan.Text = "Phòng ban: Dây chuyền sợi O/E"
        '
        'ToolStrip
        '
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnClose, Me.btnCancel, Me.btnSave, Me.btnDelete, Me.btnEdit, Me.btnAdd, Me.btnPrint, Me.btnHelp, Me.btnOption, Me.btnRefresh, Me.lblCount})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 518)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.ShowItemToolTips = False
        Me.ToolStrip.Size = New System.Drawing.Size(787, 25)
        Me.ToolStrip.TabIndex = 269
        Me.ToolStrip.Text = "ToolStrip"
        '
        'btnClose
        '
        Me.btnClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(53, 22)
        Me.btnClose.Text = "Thoát"
        Me.btnClose.ToolTipText = "Lưu dữ liệu"
        '
        'btnCancel
        '
        Me.btnCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnCancel.Image = Global.TELDARA.HumanResource.My.Resources.Images.DeleteHS
        Me.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(73, 22)
        Me.btnCancel.Text = "Hủy bỏ"
        Me.btnCancel.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSave.Image = Global.TELDARA.HumanResource.My.Resources.Images.Save
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(71, 22)
        Me.btnSave.Text = "Lưu dữ liệu"
        Me.btnSave.Visible = False
        '
        'btnDelete
        '
        Me.btnDelete.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnDelete.Image = Global.TELDARA.HumanResource.My.Resources.Images.Delete
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(90, 22)
        Me.btnDelete.Text = "Xóa"
        '
        'btnEdit
        '
        Me.btnEdit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnEdit.Image = Global.TELDARA.HumanResource.My.Resources.Images.Edit
        Me.btnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(66, 22)
        Me.btnEdit.Text = "Sửa"
        '
        'btnAdd
        '
        Me.btnAdd.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnAdd.Image = Global.TELDARA.HumanResource.My.Resources.Images.Add
        Me.btnAdd.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(73, 22)
        Me.btnAdd.Text = "Thêm"
        '
        'btnPrint
        '
        Me.btnPrint.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnPrint.Image = Global.TELDARA.HumanResource.My.Resources.Images.Print
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(57, 22)
        Me.btnPrint.Text = "In ấn"
        '
        'btnHelp
        '
        Me.btnHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHelp.Image = Global.TELDARA.HumanResource.My.Resources.Images.Help
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(23, 22)
        Me.btnHelp.Text = "Trợ giúp"
        '
        'btnOption
        '
        Me.btnOption.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnOption.Image = Global.TELDARA.HumanResource.My.Resources.Images.Options
        Me.btnOption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOption.Name = "btnOption"
        Me.btnOption.Size = New System.Drawing.Size(23, 22)
        Me.btnOption.Text = "Tùy ý"
        '
        'btnRefresh
        '
        Me.btnRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRefresh.Image = Global.TELDARA.HumanResource.My.Resources.Images.Refresh
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(23, 22)
        Me.btnRefresh.Text = "Refresh (Nạp lại dữ liệu)"
        '
        'lblCount
        '
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(13, 22)
        Me.lblCount.Text = " "
        '
        'frmDonGiaLuong_BP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(787, 543)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.c1Danhsach)
        Me.Controls.Add(Me.trvCD)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblPBan)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDonGiaLuong_BP"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Đơn giá lương"
        CType(Me.c1Danhsach, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents c1Danhsach As TELDARA.Controls.GridControl
    Friend WithEvents trvCD As TELDARA.Controls.TreeViewControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblPBan As System.Windows.Forms.Label
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOption As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblCount As System.Windows.Forms.ToolStripLabel
End Class
