<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NhomVATForm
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NhomVATForm))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtTEN_NHOM_VAT = New System.Windows.Forms.TextBox()
        Me.txtMA_NHOM_VAT = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.numTY_LE = New System.Windows.Forms.NumericUpDown()
        Me.chkIsBANRA = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lsvNhomVAT = New TELDARA.Controls.ListViewControl()
        Me.MA_NHOM_VAT = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TEN_NHOM_VAT = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TY_LE = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.IsBANRA = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label1 = New System.Windows.Forms.Label()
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
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTY_LE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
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
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ErrorProvider1.SetIconAlignment(Me.Label3, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.Label3.Location = New System.Drawing.Point(125, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(218, 15)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Tên nhóm VAT"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTEN_NHOM_VAT
        '
        Me.txtTEN_NHOM_VAT.BackColor = System.Drawing.SystemColors.Window
        Me.txtTEN_NHOM_VAT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTEN_NHOM_VAT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ErrorProvider1.SetIconAlignment(Me.txtTEN_NHOM_VAT, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txtTEN_NHOM_VAT.Location = New System.Drawing.Point(125, 18)
        Me.txtTEN_NHOM_VAT.Name = "txtTEN_NHOM_VAT"
        Me.txtTEN_NHOM_VAT.ReadOnly = True
        Me.txtTEN_NHOM_VAT.Size = New System.Drawing.Size(218, 21)
        Me.txtTEN_NHOM_VAT.TabIndex = 12
        '
        'txtMA_NHOM_VAT
        '
        Me.txtMA_NHOM_VAT.BackColor = System.Drawing.SystemColors.Window
        Me.txtMA_NHOM_VAT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMA_NHOM_VAT.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMA_NHOM_VAT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ErrorProvider1.SetIconAlignment(Me.txtMA_NHOM_VAT, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txtMA_NHOM_VAT.Location = New System.Drawing.Point(3, 18)
        Me.txtMA_NHOM_VAT.Name = "txtMA_NHOM_VAT"
        Me.txtMA_NHOM_VAT.ReadOnly = True
        Me.txtMA_NHOM_VAT.Size = New System.Drawing.Size(116, 21)
        Me.txtMA_NHOM_VAT.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ErrorProvider1.SetIconAlignment(Me.Label2, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.Label2.Location = New System.Drawing.Point(3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(116, 15)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Mã nhóm VAT"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'numTY_LE
        '
        Me.numTY_LE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ErrorProvider1.SetIconAlignment(Me.numTY_LE, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.numTY_LE.Location = New System.Drawing.Point(349, 18)
        Me.numTY_LE.Name = "numTY_LE"
        Me.numTY_LE.Size = New System.Drawing.Size(92, 21)
        Me.numTY_LE.TabIndex = 16
        '
        'chkIsBANRA
        '
        Me.chkIsBANRA.AutoSize = True
        Me.chkIsBANRA.Checked = True
        Me.chkIsBANRA.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIsBANRA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkIsBANRA.Enabled = False
        Me.ErrorProvider1.SetIconAlignment(Me.chkIsBANRA, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.chkIsBANRA.Location = New System.Drawing.Point(447, 18)
        Me.chkIsBANRA.Name = "chkIsBANRA"
        Me.chkIsBANRA.Size = New System.Drawing.Size(310, 21)
        Me.chkIsBANRA.TabIndex = 15
        Me.chkIsBANRA.Text = "Bán ra"
        Me.chkIsBANRA.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ErrorProvider1.SetIconAlignment(Me.Label4, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.Label4.Location = New System.Drawing.Point(349, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(92, 15)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Thuế suất"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lsvNhomVAT
        '
        Me.lsvNhomVAT.CheckDetailColumn = ""
        Me.lsvNhomVAT.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.MA_NHOM_VAT, Me.TEN_NHOM_VAT, Me.TY_LE, Me.IsBANRA})
        Me.lsvNhomVAT.DataColumns = New String(-1) {}
        Me.lsvNhomVAT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvNhomVAT.ExtendLastCol = False
        Me.lsvNhomVAT.FixedStringForLastItem = ""
        Me.lsvNhomVAT.FullRowSelect = True
        Me.lsvNhomVAT.GridLines = True
        Me.lsvNhomVAT.HeaderBackColor = System.Drawing.Color.SteelBlue
        Me.lsvNhomVAT.HeaderEffect = False
        Me.lsvNhomVAT.HeaderFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lsvNhomVAT.HeaderForeColor = System.Drawing.Color.White
        Me.lsvNhomVAT.HeaderPointColor = System.Drawing.SystemColors.Highlight
        Me.lsvNhomVAT.HideSelection = False
        Me.lsvNhomVAT.ImageIndex = 11
        Me.lsvNhomVAT.ImageIndexDetail = 0
        Me.lsvNhomVAT.ImageKeyColumn = ""
        Me.lsvNhomVAT.Indent = 6
        Me.lsvNhomVAT.IndentChar = "-"
        Me.lsvNhomVAT.IndentColumn = ""
        Me.lsvNhomVAT.IsBusy = False
        Me.lsvNhomVAT.ItemFontDetail = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lsvNhomVAT.ItemFontGeneral = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lsvNhomVAT.ItemFontSet = False
        Me.lsvNhomVAT.LevelColumn = ""
        Me.lsvNhomVAT.Location = New System.Drawing.Point(0, 39)
        Me.lsvNhomVAT.MultiSelect = False
        Me.lsvNhomVAT.Name = "lsvNhomVAT"
        Me.lsvNhomVAT.RedrawCaptionMode = TELDARA.Controls.ListViewControl.enmRedrawCaptionModeMode.[False]
        Me.lsvNhomVAT.SelectedRow = Nothing
        Me.lsvNhomVAT.Size = New System.Drawing.Size(760, 293)
        Me.lsvNhomVAT.SortColumn = 0
        Me.lsvNhomVAT.StateImageIndex = 0
        Me.lsvNhomVAT.TabIndex = 7
        Me.lsvNhomVAT.UseCompatibleStateImageBehavior = False
        Me.lsvNhomVAT.UseLevelColor = False
        Me.lsvNhomVAT.ValueMember = ""
        Me.lsvNhomVAT.View = System.Windows.Forms.View.Details
        '
        'MA_NHOM_VAT
        '
        Me.MA_NHOM_VAT.Text = "Mã nhóm VAT"
        Me.MA_NHOM_VAT.Width = 120
        '
        'TEN_NHOM_VAT
        '
        Me.TEN_NHOM_VAT.Text = "Tên nhóm VAT"
        Me.TEN_NHOM_VAT.Width = 250
        '
        'TY_LE
        '
        Me.TY_LE.DisplayIndex = 3
        Me.TY_LE.Text = "Thuế suất"
        Me.TY_LE.Width = 70
        '
        'IsBANRA
        '
        Me.IsBANRA.DisplayIndex = 2
        Me.IsBANRA.Text = "Bán ra"
        Me.IsBANRA.Width = 57
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(760, 39)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "DANH MỤC NHÓM VAT"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.ToolStrip.TabIndex = 16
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
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkIsBANRA, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.numTY_LE, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMA_NHOM_VAT, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTEN_NHOM_VAT, 1, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 332)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(760, 42)
        Me.TableLayoutPanel1.TabIndex = 17
        '
        'NhomVATForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.ClientSize = New System.Drawing.Size(760, 396)
        Me.Controls.Add(Me.lsvNhomVAT)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "NhomVATForm"
        Me.Text = "Danh mục nhóm VAT"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTY_LE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents lsvNhomVAT As TELDARA.Controls.ListViewControl
    Friend WithEvents Label1 As Label
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents Label3 As Label
    Friend WithEvents txtTEN_NHOM_VAT As TextBox
    Friend WithEvents txtMA_NHOM_VAT As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents MA_NHOM_VAT As ColumnHeader
    Friend WithEvents TEN_NHOM_VAT As ColumnHeader
    Friend WithEvents IsBANRA As ColumnHeader
    Friend WithEvents chkIsBANRA As CheckBox
    Friend WithEvents ToolStrip As ToolStrip
    Friend WithEvents btnClose As ToolStripButton
    Friend WithEvents btnCancel As ToolStripButton
    Friend WithEvents btnSave As ToolStripButton
    Friend WithEvents btnDelete As ToolStripButton
    Friend WithEvents btnEdit As ToolStripButton
    Friend WithEvents btnAdd As ToolStripButton
    Friend WithEvents btnPrint As ToolStripButton
    Friend WithEvents btnHelp As ToolStripButton
    Friend WithEvents btnOption As ToolStripButton
    Friend WithEvents btnSearch As ToolStripButton
    Friend WithEvents btnRefresh As ToolStripButton
    Friend WithEvents numTY_LE As NumericUpDown
    Friend WithEvents Label4 As Label
    Friend WithEvents TY_LE As ColumnHeader
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
End Class
