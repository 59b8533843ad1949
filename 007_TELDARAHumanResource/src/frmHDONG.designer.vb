<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHDONG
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHDONG))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtTEN_DM = New System.Windows.Forms.TextBox()
        Me.txtMA_DM = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.imlButtonFace1 = New System.Windows.Forms.ImageList(Me.components)
        Me.imlButtonFace2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lsvList = New TELDARA.Controls.ListViewControl()
        Me.colMA_DM = New System.Windows.Forms.ColumnHeader()
        Me.colTEN_DM = New System.Windows.Forms.ColumnHeader()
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
        Me.GroupBox1.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = ""
        Me.Label1.Size = New System.Drawing.Size(544, 24)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = ""
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtTEN_DM)
        Me.GroupBox1.Controls.Add(Me.txtMA_DM)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 222)
        Me.GroupBox1.Name = ""
        Me.GroupBox1.Size = New System.Drawing.Size(528, 67)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(145, 15)
        Me.Label3.Name = ""
        Me.Label3.Size = New System.Drawing.Size(92, 16)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = ""
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTEN_DM
        '
        Me.txtTEN_DM.BackColor = System.Drawing.SystemColors.Window
        Me.txtTEN_DM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTEN_DM.Location = New System.Drawing.Point(148, 34)
        Me.txtTEN_DM.Name = ""
        Me.txtTEN_DM.Size = New System.Drawing.Size(374, 21)
        Me.txtTEN_DM.TabIndex = 1
        '
        'txtMA_DM
        '
        Me.txtMA_DM.BackColor = System.Drawing.SystemColors.Window
        Me.txtMA_DM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMA_DM.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMA_DM.Location = New System.Drawing.Point(6, 34)
        Me.txtMA_DM.Name = ""
        Me.txtMA_DM.Size = New System.Drawing.Size(120, 21)
        Me.txtMA_DM.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(2, 15)
        Me.Label2.Name = ""
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = ""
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
        Me.lsvList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colMA_DM, Me.colTEN_DM})
        Me.lsvList.DataColumns = Nothing
        Me.lsvList.ExtendLastCol = True
        Me.lsvList.FixedStringForLastItem = Nothing
        Me.lsvList.FullRowSelect = True
        Me.lsvList.GridLines = True
        Me.lsvList.HeaderBackColor = System.Drawing.Color.SteelBlue
        Me.lsvList.HeaderEffect = True
        Me.lsvList.HeaderFont = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lsvList.HeaderForeColor = System.Drawing.Color.White
        Me.lsvList.HeaderPointColor = System.Drawing.SystemColors.Highlight
        Me.lsvList.HideSelection = False
        Me.lsvList.ImageIndex = 11
        Me.lsvList.ImageIndexDetail = 0
        Me.lsvList.ImageKeyColumn = ""
        Me.lsvList.Indent = 6
        Me.lsvList.IndentChar = ""
        Me.lsvList.IndentColumn = ""
        Me.lsvList.IsBusy = False
        Me.lsvList.ItemFontDetail = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lsvList.ItemFontGeneral = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lsvList.ItemFontSet = False
        Me.lsvList.LevelColumn = ""
        Me.lsvList.Location = New System.Drawing.Point(8, 28)
        Me.lsvList.MultiSelect = False
        Me.lsvList.Name = ""
        Me.lsvList.RedrawCaptionMode = TELDARA.Controls.ListViewControl.enmRedrawCaptionModeMode.None
        Me.lsvList.SelectedInfo = Nothing
        Me.lsvList.Size = New System.Drawing.Size(528, 192)
        Me.lsvList.SmallImageList = Me.ImageList1
        Me.lsvList.SortColumn = 0
        Me.lsvList.StateImageIndex = 0
        Me.lsvList.TabIndex = 0
        Me.lsvList.UseLevelColor = False
        Me.lsvList.ValueMember = ""
        Me.lsvList.View = System.Windows.Forms.View.Details
        '
        'colMA_DM
        '
        Me.colMA_DM.Text = ""
        Me.colMA_DM.Width = 140
        '
        'colTEN_DM
        '
        Me.colTEN_DM.Text = ""
        Me.colTEN_DM.Width = 380
        '
        'ToolStrip
        '
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnClose, Me.btnCancel, Me.btnSave, Me.btnDelete, Me.btnEdit, Me.btnAdd, Me.btnPrint, Me.btnHelp, Me.btnOption, Me.btnSearch, Me.btnRefresh})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 300)
        Me.ToolStrip.Name = ""
        Me.ToolStrip.ShowItemToolTips = False
        Me.ToolStrip.Size = New System.Drawing.Size(544, 25)
        Me.ToolStrip.TabIndex = 11
        Me.ToolStrip.Text = ""
        '
        'btnClose
        '
        Me.btnClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnClose.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClose.Name = ""
        Me.btnClose.Size = New System.Drawing.Size(53, 22)
        Me.btnClose.Text = ""
        Me.btnClose.ToolTipText = ""
        '
        'btnCancel
        '
        Me.btnCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnCancel.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel.Name = ""
        Me.btnCancel.Size = New System.Drawing.Size(73, 22)
        Me.btnCancel.Text = ""
        Me.btnCancel.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSave.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnSave.Name = ""
        Me.btnSave.Size = New System.Drawing.Size(71, 22)
        Me.btnSave.Text = ""
        Me.btnSave.Visible = False
        '
        'btnDelete
        '
        Me.btnDelete.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnDelete.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = ""
        Me.btnDelete.Size = New System.Drawing.Size(90, 22)
        Me.btnDelete.Text = ""
        '
        'btnEdit
        '
        Me.btnEdit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnEdit.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.btnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEdit.Name = ""
        Me.btnEdit.Size = New System.Drawing.Size(66, 22)
        Me.btnEdit.Text = ""
        '
        'btnAdd
        '
        Me.btnAdd.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnAdd.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.btnAdd.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnAdd.Name = ""
        Me.btnAdd.Size = New System.Drawing.Size(73, 22)
        Me.btnAdd.Text = ""
        '
        'btnPrint
        '
        Me.btnPrint.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnPrint.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnPrint.Name = ""
        Me.btnPrint.Size = New System.Drawing.Size(57, 22)
        Me.btnPrint.Text = ""
        '
        'btnHelp
        '
        Me.btnHelp.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnHelp.Name = ""
        Me.btnHelp.Size = New System.Drawing.Size(86, 20)
        Me.btnHelp.Text = ""
        Me.btnHelp.Visible = False
        '
        'btnOption
        '
        Me.btnOption.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.btnOption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOption.Name = ""
        Me.btnOption.Size = New System.Drawing.Size(91, 20)
        Me.btnOption.Text = ""
        '
        'btnSearch
        '
        Me.btnSearch.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSearch.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.btnSearch.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnSearch.Name = ""
        Me.btnSearch.Size = New System.Drawing.Size(87, 20)
        Me.btnSearch.Text = ""
        Me.btnSearch.Visible = False
        '
        'btnRefresh
        '
        Me.btnRefresh.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRefresh.Name = ""
        Me.btnRefresh.Size = New System.Drawing.Size(88, 20)
        Me.btnRefresh.Text = ""
        Me.btnRefresh.Visible = False
        '
        'frmHDONG
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(544, 325)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.lsvList)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = ""
        Me.Text = ""
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents imlButtonFace2 As System.Windows.Forms.ImageList
    Friend WithEvents txtTEN_DM As System.Windows.Forms.TextBox
    Friend WithEvents txtMA_DM As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lsvList As TELDARA.Controls.ListViewControl
    Friend WithEvents colMA_DM As System.Windows.Forms.ColumnHeader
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
    Friend WithEvents colTEN_DM As System.Windows.Forms.ColumnHeader
End Class
