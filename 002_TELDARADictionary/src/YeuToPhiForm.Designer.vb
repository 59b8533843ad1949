<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class YeuToPhiForm
    Inherits TELDARA.CoreLib.FormBase16

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(YeuToPhiForm))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtGHI_CHU = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtTEN_YTP = New System.Windows.Forms.TextBox()
        Me.txtMA_YTP = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lsvList = New TELDARA.Controls.ListViewControl()
        Me.colMA_YTP = New System.Windows.Forms.ColumnHeader()
        Me.colTEN_YTP = New System.Windows.Forms.ColumnHeader()
        Me.colGHU_CHU = New System.Windows.Forms.ColumnHeader()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnCancel = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnEdit = New System.Windows.Forms.ToolStripButton()
        Me.btnAdd = New System.Windows.Forms.ToolStripButton()
        Me.btnOpen = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ToolStrip.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(760, 24)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "DANH MỤC YẾU TỐ QUẢN TRỊ"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(345, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(412, 15)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Ghi chú"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtGHI_CHU
        '
        Me.txtGHI_CHU.BackColor = System.Drawing.SystemColors.Window
        Me.txtGHI_CHU.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGHI_CHU.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtGHI_CHU.Location = New System.Drawing.Point(345, 18)
        Me.txtGHI_CHU.Name = "txtGHI_CHU"
        Me.txtGHI_CHU.Size = New System.Drawing.Size(412, 21)
        Me.txtGHI_CHU.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(136, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(203, 15)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Tên yếu tố quản trị"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTEN_YTP
        '
        Me.txtTEN_YTP.BackColor = System.Drawing.SystemColors.Window
        Me.txtTEN_YTP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTEN_YTP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTEN_YTP.Location = New System.Drawing.Point(136, 18)
        Me.txtTEN_YTP.Name = "txtTEN_YTP"
        Me.txtTEN_YTP.Size = New System.Drawing.Size(203, 21)
        Me.txtTEN_YTP.TabIndex = 1
        '
        'txtMA_YTP
        '
        Me.txtMA_YTP.BackColor = System.Drawing.SystemColors.Window
        Me.txtMA_YTP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMA_YTP.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMA_YTP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMA_YTP.Location = New System.Drawing.Point(3, 18)
        Me.txtMA_YTP.Name = "txtMA_YTP"
        Me.txtMA_YTP.Size = New System.Drawing.Size(127, 21)
        Me.txtMA_YTP.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(127, 15)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Mã yếu tố quản trị"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        Me.ImageList1.Images.SetKeyName(6, "")
        Me.ImageList1.Images.SetKeyName(7, "")
        Me.ImageList1.Images.SetKeyName(8, "")
        Me.ImageList1.Images.SetKeyName(9, "")
        Me.ImageList1.Images.SetKeyName(10, "")
        Me.ImageList1.Images.SetKeyName(11, "")
        Me.ImageList1.Images.SetKeyName(12, "")
        '
        'lsvList
        '
        Me.lsvList.CheckDetailColumn = ""
        Me.lsvList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colMA_YTP, Me.colTEN_YTP, Me.colGHU_CHU})
        Me.lsvList.DataColumns = Nothing
        Me.lsvList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvList.ExtendLastCol = True
        Me.lsvList.FixedStringForLastItem = ""
        Me.lsvList.FullRowSelect = True
        Me.lsvList.GridLines = True
        Me.lsvList.HeaderBackColor = System.Drawing.Color.SteelBlue
        Me.lsvList.HeaderEffect = False
        Me.lsvList.HeaderFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lsvList.HeaderForeColor = System.Drawing.Color.White
        Me.lsvList.HeaderPointColor = System.Drawing.SystemColors.Highlight
        Me.lsvList.HideSelection = False
        Me.lsvList.ImageIndex = 11
        Me.lsvList.ImageIndexDetail = 0
        Me.lsvList.ImageKeyColumn = ""
        Me.lsvList.Indent = 6
        Me.lsvList.IndentChar = "-"
        Me.lsvList.IndentColumn = ""
        Me.lsvList.IsBusy = False
        Me.lsvList.ItemFontDetail = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lsvList.ItemFontGeneral = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lsvList.ItemFontSet = False
        Me.lsvList.LevelColumn = ""
        Me.lsvList.Location = New System.Drawing.Point(0, 24)
        Me.lsvList.MultiSelect = False
        Me.lsvList.Name = "lsvList"
        Me.lsvList.RedrawCaptionMode = TELDARA.Controls.ListViewControl.enmRedrawCaptionModeMode.None
        Me.lsvList.SelectedRow = Nothing
        Me.lsvList.Size = New System.Drawing.Size(760, 308)
        Me.lsvList.SmallImageList = Me.ImageList1
        Me.lsvList.SortColumn = 0
        Me.lsvList.StateImageIndex = 0
        Me.lsvList.TabIndex = 0
        Me.lsvList.UseCompatibleStateImageBehavior = False
        Me.lsvList.UseLevelColor = False
        Me.lsvList.ValueMember = ""
        Me.lsvList.View = System.Windows.Forms.View.Details
        '
        'colMA_YTP
        '
        Me.colMA_YTP.Text = "Mã yếu tố quản trị"
        Me.colMA_YTP.Width = 140
        '
        'colTEN_YTP
        '
        Me.colTEN_YTP.Text = "Tên yếu tố quản trị"
        Me.colTEN_YTP.Width = 200
        '
        'colGHU_CHU
        '
        Me.colGHU_CHU.Text = "Ghi chú"
        Me.colGHU_CHU.Width = 250
        '
        'ToolStrip
        '
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnClose, Me.btnSave, Me.btnCancel, Me.btnDelete, Me.btnEdit, Me.btnAdd, Me.btnOpen, Me.btnPrint, Me.btnHelp})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 374)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(760, 25)
        Me.ToolStrip.TabIndex = 19
        Me.ToolStrip.Text = "s"
        '
        'btnClose
        '
        Me.btnClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(56, 22)
        Me.btnClose.Text = "Đón&g"
        Me.btnClose.ToolTipText = "Đóng(ESC)"
        '
        'btnSave
        '
        Me.btnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(73, 22)
        Me.btnSave.Text = "&Lưu(F12)"
        Me.btnSave.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(77, 22)
        Me.btnCancel.Text = "&Hủy(ESC)"
        Me.btnCancel.Visible = False
        '
        'btnDelete
        '
        Me.btnDelete.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(97, 22)
        Me.btnDelete.Text = "&Xóa (Ctrl+F8)"
        '
        'btnEdit
        '
        Me.btnEdit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnEdit.Image = CType(resources.GetObject("btnEdit.Image"), System.Drawing.Image)
        Me.btnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(66, 22)
        Me.btnEdit.Text = "&Sửa(F3)"
        '
        'btnAdd
        '
        Me.btnAdd.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(78, 22)
        Me.btnAdd.Text = "&Thêm(F4)"
        '
        'btnOpen
        '
        Me.btnOpen.Image = CType(resources.GetObject("btnOpen.Image"), System.Drawing.Image)
        Me.btnOpen.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(56, 22)
        Me.btnOpen.Text = "Open"
        Me.btnOpen.Visible = False
        '
        'btnPrint
        '
        Me.btnPrint.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(37, 22)
        Me.btnPrint.Text = "&In"
        '
        'btnHelp
        '
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(71, 22)
        Me.btnHelp.Text = "Trợ giú&p"
        Me.btnHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.btnHelp.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMA_YTP, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTEN_YTP, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtGHI_CHU, 2, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 332)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(760, 42)
        Me.TableLayoutPanel1.TabIndex = 20
        '
        'YeuToPhiForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.ClientSize = New System.Drawing.Size(760, 396)
        Me.Controls.Add(Me.lsvList)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "YeuToPhiForm"
        Me.Text = "Danh mục yếu tố quản trị"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents txtTEN_YTP As System.Windows.Forms.TextBox
    Friend WithEvents txtMA_YTP As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lsvList As TELDARA.Controls.ListViewControl
    Friend WithEvents colMA_YTP As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtGHI_CHU As System.Windows.Forms.TextBox
    Friend WithEvents colGHU_CHU As System.Windows.Forms.ColumnHeader
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents colTEN_YTP As System.Windows.Forms.ColumnHeader
End Class
