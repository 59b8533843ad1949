<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHeSoLuong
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
    Friend WithEvents varTITLE As System.Windows.Forms.Label
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkLocNhanh As System.Windows.Forms.CheckBox
    Friend WithEvents c1gList As TELDARA.Controls.GridControl

    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHeSoLuong))
        Me.varTITLE = New System.Windows.Forms.Label()
        Me.c1gList = New TELDARA.Controls.GridControl()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.btnCancel = New System.Windows.Forms.ToolStripButton()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnEdit = New System.Windows.Forms.ToolStripButton()
        Me.btnAdd = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkLocNhanh = New System.Windows.Forms.CheckBox()
        CType(Me.c1gList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'varTITLE
        '
        Me.varTITLE.BackColor = System.Drawing.Color.Transparent
        Me.varTITLE.Dock = System.Windows.Forms.DockStyle.Top
        Me.varTITLE.Location = New System.Drawing.Point(0, 0)
        Me.varTITLE.Name = "varTITLE"
        Me.varTITLE.Size = New System.Drawing.Size(735, 24)
        Me.varTITLE.TabIndex = 1
        Me.varTITLE.Text = "Khai báo hệ thống"
        Me.varTITLE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'c1gList
        '
        Me.c1gList.AllowEditing = False
        Me.c1gList.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.c1gList.BypassNonEdit = True
        Me.c1gList.ColumnInfo = resources.GetString("c1gList.ColumnInfo")
        Me.c1gList.CultureCustomize = False
        Me.c1gList.CultureType = TELDARA.Controls.GridControl.enmCultureType.en_US
        Me.c1gList.CurrencyGroupSeparator = ""
        Me.c1gList.DateEditButtons = ""
        Me.c1gList.DateEditorEnabled = True
        Me.c1gList.DecimalDigits = 2
        Me.c1gList.DecimalSeparator = ""
        Me.c1gList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1gList.ExportExcelHotKey = True
        Me.c1gList.ExtendLastCol = True
        Me.c1gList.IsBusy = False
        Me.c1gList.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.c1gList.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.c1gList.Location = New System.Drawing.Point(3, 17)
        Me.c1gList.Name = "c1gList"
        Me.c1gList.NumericEditButtons = ""
        Me.c1gList.NumericEditorEnabled = True
        Me.c1gList.Rows.DefaultSize = -1
        Me.c1gList.ScrollAutoHide = True
        Me.c1gList.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.c1gList.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
        Me.c1gList.ScrollBarsLeave = System.Windows.Forms.ScrollBars.None
        Me.c1gList.Size = New System.Drawing.Size(729, 395)
        Me.c1gList.StyleInfo = resources.GetString("c1gList.StyleInfo")
        Me.c1gList.TabIndex = 0
        '
        'ToolStrip
        '
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnClose, Me.btnCancel, Me.btnSave, Me.btnAdd, Me.btnDelete, Me.btnEdit, Me.btnPrint})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 439)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.ShowItemToolTips = False
        Me.ToolStrip.Size = New System.Drawing.Size(735, 25)
        Me.ToolStrip.TabIndex = 6
        Me.ToolStrip.Text = "ToolStrip"
        '
        'btnClose
        '
        Me.btnClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(53, 22)
        Me.btnClose.Text = "Đóng"
        Me.btnClose.ToolTipText = "Thoát khỏi cửa sổ này"
        '
        'btnCancel
        '
        Me.btnCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(73, 22)
        Me.btnCancel.Text = "Huỷ bỏ"
        Me.btnCancel.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(71, 22)
        Me.btnSave.Text = "Cất giữ"
        Me.btnSave.Visible = False
        '
        'btnDelete
        '
        Me.btnDelete.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(90, 22)
        Me.btnDelete.Text = "Xoá"
        '
        'btnEdit
        '
        Me.btnEdit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnEdit.Image = CType(resources.GetObject("btnEdit.Image"), System.Drawing.Image)
        Me.btnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(66, 22)
        Me.btnEdit.Text = "Sửa"
        '
        'btnAdd
        '
        Me.btnAdd.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(73, 22)
        Me.btnAdd.Text = "Nhập"
        '
        'btnPrint
        '
        Me.btnPrint.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(57, 22)
        Me.btnPrint.Text = "In"
        Me.btnPrint.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.c1gList)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 24)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(735, 415)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        '
        'chkLocNhanh
        '
        Me.chkLocNhanh.AutoSize = True
        Me.chkLocNhanh.Location = New System.Drawing.Point(639, 5)
        Me.chkLocNhanh.Name = "chkLocNhanh"
        Me.chkLocNhanh.Size = New System.Drawing.Size(84, 19)
        Me.chkLocNhanh.TabIndex = 11
        Me.chkLocNhanh.Text = "Lọc nhanh"
        Me.chkLocNhanh.UseVisualStyleBackColor = True
        '
        'frmHeSoLuong
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(735, 464)
        Me.Controls.Add(Me.chkLocNhanh)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.varTITLE)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "frmHeSoLuong"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Khai báo hệ số lương"
        CType(Me.c1gList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
