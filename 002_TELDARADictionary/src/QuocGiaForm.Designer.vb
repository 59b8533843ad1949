<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QuocGiaForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QuocGiaForm))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtTEN_DM = New System.Windows.Forms.TextBox()
        Me.txtMA_DM = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.imlButtonFace1 = New System.Windows.Forms.ImageList(Me.components)
        Me.imlButtonFace2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lsvList = New TELDARA.Controls.ListViewControl()
        Me.MA_QGIA = New System.Windows.Forms.ColumnHeader()
        Me.TEN_QGIA = New System.Windows.Forms.ColumnHeader()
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
        Me.btnSearch = New System.Windows.Forms.ToolStripButton()
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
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
        Me.Label1.Text = "DANH MỤC QUỐC GIA"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(142, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(615, 15)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Tên quốc gia"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTEN_DM
        '
        Me.txtTEN_DM.BackColor = System.Drawing.SystemColors.Window
        Me.txtTEN_DM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTEN_DM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTEN_DM.Location = New System.Drawing.Point(142, 18)
        Me.txtTEN_DM.Name = "txtTEN_DM"
        Me.txtTEN_DM.Size = New System.Drawing.Size(615, 21)
        Me.txtTEN_DM.TabIndex = 1
        '
        'txtMA_DM
        '
        Me.txtMA_DM.BackColor = System.Drawing.SystemColors.Window
        Me.txtMA_DM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMA_DM.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMA_DM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMA_DM.Location = New System.Drawing.Point(3, 18)
        Me.txtMA_DM.Name = "txtMA_DM"
        Me.txtMA_DM.Size = New System.Drawing.Size(133, 21)
        Me.txtMA_DM.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(133, 15)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Mã quốc gia"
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
        '
        'imlButtonFace2
        '
        Me.imlButtonFace2.ImageStream = CType(resources.GetObject("imlButtonFace2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlButtonFace2.TransparentColor = System.Drawing.Color.Transparent
        Me.imlButtonFace2.Images.SetKeyName(0, "")
        Me.imlButtonFace2.Images.SetKeyName(1, "")
        Me.imlButtonFace2.Images.SetKeyName(2, "")
        Me.imlButtonFace2.Images.SetKeyName(3, "")
        Me.imlButtonFace2.Images.SetKeyName(4, "")
        Me.imlButtonFace2.Images.SetKeyName(5, "")
        Me.imlButtonFace2.Images.SetKeyName(6, "")
        Me.imlButtonFace2.Images.SetKeyName(7, "")
        Me.imlButtonFace2.Images.SetKeyName(8, "")
        Me.imlButtonFace2.Images.SetKeyName(9, "")
        Me.imlButtonFace2.Images.SetKeyName(10, "")
        Me.imlButtonFace2.Images.SetKeyName(11, "")
        '
        'lsvList
        '
        Me.lsvList.CheckDetailColumn = ""
        Me.lsvList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.MA_QGIA, Me.TEN_QGIA})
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
        'MA_QGIA
        '
        Me.MA_QGIA.Text = "Mã quốc gia"
        Me.MA_QGIA.Width = 140
        '
        'TEN_QGIA
        '
        Me.TEN_QGIA.Text = "Tên quốc gia"
        Me.TEN_QGIA.Width = 380
        '
        'ToolStrip
        '
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnClose, Me.btnCancel, Me.btnSave, Me.btnDelete, Me.btnEdit, Me.btnAdd, Me.btnPrint, Me.btnHelp, Me.btnOption, Me.btnSearch, Me.btnRefresh})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 374)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.ShowItemToolTips = False
        Me.ToolStrip.Size = New System.Drawing.Size(760, 25)
        Me.ToolStrip.TabIndex = 5
        Me.ToolStrip.Text = "ToolStrip"
        '
        'btnClose
        '
        Me.btnClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(53, 22)
        Me.btnClose.Text = "Đón&g"
        Me.btnClose.ToolTipText = "Đóng(ESC)"
        '
        'btnCancel
        '
        Me.btnCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(73, 22)
        Me.btnCancel.Text = "&Hủy(ESC)"
        Me.btnCancel.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(71, 22)
        Me.btnSave.Text = "&Lưu(F12)"
        Me.btnSave.Visible = False
        '
        'btnDelete
        '
        Me.btnDelete.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(90, 22)
        Me.btnDelete.Text = "Xóa(Ctrl+F8)"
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
        Me.btnAdd.Size = New System.Drawing.Size(73, 22)
        Me.btnAdd.Text = "&Thêm(F4)"
        '
        'btnPrint
        '
        Me.btnPrint.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(57, 22)
        Me.btnPrint.Text = "&In(F2)"
        '
        'btnHelp
        '
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(86, 22)
        Me.btnHelp.Text = "T&rợ giúp(F1)"
        Me.btnHelp.Visible = False
        '
        'btnOption
        '
        Me.btnOption.Image = CType(resources.GetObject("btnOption.Image"), System.Drawing.Image)
        Me.btnOption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOption.Name = "btnOption"
        Me.btnOption.Size = New System.Drawing.Size(91, 22)
        Me.btnOption.Text = "Tùy &chọn(F9)"
        Me.btnOption.Visible = False
        '
        'btnSearch
        '
        Me.btnSearch.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSearch.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
        Me.btnSearch.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(87, 22)
        Me.btnSearch.Text = "Tìm &kiếm(F7)"
        Me.btnSearch.Visible = False
        '
        'btnRefresh
        '
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(88, 22)
        Me.btnRefresh.Text = "&Làm tươi(F5)"
        Me.btnRefresh.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMA_DM, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTEN_DM, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 332)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(760, 42)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'QuocGiaForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.ClientSize = New System.Drawing.Size(760, 396)
        Me.Controls.Add(Me.lsvList)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ToolStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "QuocGiaForm"
        Me.Text = "Danh mục quốc gia"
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
    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents imlButtonFace2 As System.Windows.Forms.ImageList
    Friend WithEvents txtTEN_DM As System.Windows.Forms.TextBox
    Friend WithEvents txtMA_DM As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lsvList As TELDARA.Controls.ListViewControl
    Friend WithEvents MA_QGIA As System.Windows.Forms.ColumnHeader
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
    Friend WithEvents btnSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TEN_QGIA As ColumnHeader
End Class
