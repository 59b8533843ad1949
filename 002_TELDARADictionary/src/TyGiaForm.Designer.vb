<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TyGiaForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TyGiaForm))
        Me.txtTG = New TELDARA.Controls.NumericControl()
        Me.cmbTEN_TT = New TELDARA.Controls.ComboListControl()
        Me.cmbDateTime = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.imlButtonFace1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.imlButtonFace2 = New System.Windows.Forms.ImageList(Me.components)
        Me.MA_TT = New System.Windows.Forms.ColumnHeader()
        Me.TEN_TT = New System.Windows.Forms.ColumnHeader()
        Me.TY_GIA = New System.Windows.Forms.ColumnHeader()
        Me.NGAY_TG = New System.Windows.Forms.ColumnHeader()
        Me.ListTGTT = New TELDARA.Controls.ListViewControl()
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
        CType(Me.txtTG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTEN_TT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtTG
        '
        Me.txtTG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTG.Calculator.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtTG.Calculator.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.txtTG.Calculator.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.txtTG.Data = 0R
        Me.txtTG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTG.FormatType = C1.Win.C1Input.FormatTypeEnum.StandardNumber
        Me.txtTG.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.txtTG.ImageTransparentColor = System.Drawing.Color.Empty
        Me.txtTG.Location = New System.Drawing.Point(351, 18)
        Me.txtTG.Name = "txtTG"
        Me.txtTG.Size = New System.Drawing.Size(406, 23)
        Me.txtTG.TabIndex = 6
        Me.txtTG.Tag = Nothing
        Me.txtTG.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'cmbTEN_TT
        '
        Me.cmbTEN_TT.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cmbTEN_TT.AutoDropDown = True
        Me.cmbTEN_TT.Caption = ""
        Me.cmbTEN_TT.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbTEN_TT.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbTEN_TT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbTEN_TT.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbTEN_TT.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTEN_TT.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbTEN_TT.Images.Add(CType(resources.GetObject("cmbTEN_TT.Images"), System.Drawing.Image))
        Me.cmbTEN_TT.IsBusy = False
        Me.cmbTEN_TT.LinkControl = Nothing
        Me.cmbTEN_TT.LinkControl2 = Nothing
        Me.cmbTEN_TT.LinkControl2Value = Nothing
        Me.cmbTEN_TT.LinkControlValue = Nothing
        Me.cmbTEN_TT.LinkField = Nothing
        Me.cmbTEN_TT.LinkField2 = Nothing
        Me.cmbTEN_TT.Location = New System.Drawing.Point(185, 18)
        Me.cmbTEN_TT.MatchEntryTimeout = CType(2000, Long)
        Me.cmbTEN_TT.MaxDropDownItems = CType(5, Short)
        Me.cmbTEN_TT.MaxLength = 32767
        Me.cmbTEN_TT.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbTEN_TT.Name = "cmbTEN_TT"
        Me.cmbTEN_TT.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbTEN_TT.Size = New System.Drawing.Size(160, 21)
        Me.cmbTEN_TT.TabIndex = 4
        Me.cmbTEN_TT.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbTEN_TT.PropBag = resources.GetString("cmbTEN_TT.PropBag")
        '
        'cmbDateTime
        '
        Me.cmbDateTime.CalendarMonthBackground = System.Drawing.SystemColors.HighlightText
        Me.cmbDateTime.CustomFormat = "dd/MM/yyyy"
        Me.cmbDateTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbDateTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.cmbDateTime.Location = New System.Drawing.Point(3, 18)
        Me.cmbDateTime.Name = "cmbDateTime"
        Me.cmbDateTime.Size = New System.Drawing.Size(176, 25)
        Me.cmbDateTime.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(185, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(160, 15)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Tên Loại tiền"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(176, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Ngày tỷ giá"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(351, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(406, 15)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Tỷ giá"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(760, 32)
        Me.Label4.TabIndex = 50
        Me.Label4.Text = "TỶ GIÁ tiền tệ"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        'MA_TT
        '
        Me.MA_TT.Text = "Mã Loại tiền"
        Me.MA_TT.Width = 76
        '
        'TEN_TT
        '
        Me.TEN_TT.Text = "Tên Loại tiền"
        Me.TEN_TT.Width = 186
        '
        'TY_GIA
        '
        Me.TY_GIA.Text = "Tỷ giá"
        Me.TY_GIA.Width = 99
        '
        'NGAY_TG
        '
        Me.NGAY_TG.Text = "Ngày tỷ giá"
        Me.NGAY_TG.Width = 104
        '
        'ListTGTT
        '
        Me.ListTGTT.AllowColumnReorder = True
        Me.ListTGTT.BackColor = System.Drawing.Color.White
        Me.ListTGTT.CheckDetailColumn = ""
        Me.ListTGTT.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.MA_TT, Me.TEN_TT, Me.TY_GIA, Me.NGAY_TG})
        Me.ListTGTT.DataColumns = Nothing
        Me.ListTGTT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListTGTT.ExtendLastCol = True
        Me.ListTGTT.FixedStringForLastItem = ""
        Me.ListTGTT.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.ListTGTT.FullRowSelect = True
        Me.ListTGTT.GridLines = True
        Me.ListTGTT.HeaderBackColor = System.Drawing.Color.Teal
        Me.ListTGTT.HeaderEffect = False
        Me.ListTGTT.HeaderFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListTGTT.HeaderForeColor = System.Drawing.Color.Yellow
        Me.ListTGTT.HeaderPointColor = System.Drawing.Color.Magenta
        Me.ListTGTT.HideSelection = False
        Me.ListTGTT.ImageIndex = 11
        Me.ListTGTT.ImageIndexDetail = 0
        Me.ListTGTT.ImageKeyColumn = ""
        Me.ListTGTT.Indent = 6
        Me.ListTGTT.IndentChar = "-"
        Me.ListTGTT.IndentColumn = ""
        Me.ListTGTT.IsBusy = False
        Me.ListTGTT.ItemFontDetail = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.ListTGTT.ItemFontGeneral = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.ListTGTT.ItemFontSet = False
        Me.ListTGTT.LevelColumn = ""
        Me.ListTGTT.Location = New System.Drawing.Point(0, 32)
        Me.ListTGTT.Name = "ListTGTT"
        Me.ListTGTT.RedrawCaptionMode = TELDARA.Controls.ListViewControl.enmRedrawCaptionModeMode.None
        Me.ListTGTT.SelectedInfo = Nothing
        Me.ListTGTT.SelectedRow = Nothing
        Me.ListTGTT.Size = New System.Drawing.Size(760, 293)
        Me.ListTGTT.SortColumn = 0
        Me.ListTGTT.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ListTGTT.StateImageIndex = 0
        Me.ListTGTT.TabIndex = 0
        Me.ListTGTT.UseCompatibleStateImageBehavior = False
        Me.ListTGTT.UseLevelColor = False
        Me.ListTGTT.ValueMember = ""
        Me.ListTGTT.View = System.Windows.Forms.View.Details
        '
        'ToolStrip
        '
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnClose, Me.btnCancel, Me.btnSave, Me.btnDelete, Me.btnEdit, Me.btnAdd, Me.btnPrint, Me.btnHelp, Me.btnOption, Me.btnSearch, Me.btnRefresh})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 371)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.ShowItemToolTips = False
        Me.ToolStrip.Size = New System.Drawing.Size(760, 25)
        Me.ToolStrip.TabIndex = 51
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
        '
        'btnOption
        '
        Me.btnOption.Image = CType(resources.GetObject("btnOption.Image"), System.Drawing.Image)
        Me.btnOption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOption.Name = "btnOption"
        Me.btnOption.Size = New System.Drawing.Size(91, 22)
        Me.btnOption.Text = "Tùy &chọn(F9)"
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
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTG, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbDateTime, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbTEN_TT, 1, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 325)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(760, 46)
        Me.TableLayoutPanel1.TabIndex = 52
        '
        'TyGiaForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.ClientSize = New System.Drawing.Size(760, 396)
        Me.Controls.Add(Me.ListTGTT)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.Label4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "TyGiaForm"
        Me.Text = "Danh mục tỷ giá tiền tệ"
        Me.Title = "Danh mục tỷ giá tiền tệ"
        CType(Me.txtTG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTEN_TT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents imlButtonFace2 As System.Windows.Forms.ImageList
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbDateTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents MA_TT As System.Windows.Forms.ColumnHeader
    Friend WithEvents TEN_TT As System.Windows.Forms.ColumnHeader
    Friend WithEvents TY_GIA As System.Windows.Forms.ColumnHeader
    Friend WithEvents NGAY_TG As System.Windows.Forms.ColumnHeader
    Friend WithEvents ListTGTT As TELDARA.Controls.ListViewControl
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
    Friend WithEvents txtTG As TELDARA.Controls.NumericControl
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents cmbTEN_TT As TELDARA.Controls.ComboListControl
End Class
