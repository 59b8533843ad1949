Imports System.ComponentModel

Partial Public Class frmTTHANH
    Inherits CoreLib.FormBase16

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As ComponentResourceManager
        Me.components = New System.ComponentModel.Container()
        resources = New ComponentResourceManager(GetType(frmTTHANH))
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.grpInfo = New System.Windows.Forms.GroupBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.imageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.imageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.imageList3 = New System.Windows.Forms.ImageList(Me.components)
        Me.toolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lvwList = New TELDARA.Controls.ListViewControl()
        Me.colCode = New System.Windows.Forms.ColumnHeader()
        Me.colName = New System.Windows.Forms.ColumnHeader()
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnEdit = New System.Windows.Forms.ToolStripButton()
        Me.btnCopy = New System.Windows.Forms.ToolStripButton()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.btnExport = New System.Windows.Forms.ToolStripButton()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.btnImport = New System.Windows.Forms.ToolStripButton()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.grpInfo.SuspendLayout()
        Me.toolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(544, 24)
        Me.lblTitle.TabIndex = 1
        Me.lblTitle.Text = "Quản lý chức vụ"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpInfo
        '
        Me.grpInfo.BackColor = System.Drawing.Color.Transparent
        Me.grpInfo.Controls.Add(Me.lblName)
        Me.grpInfo.Controls.Add(Me.txtName)
        Me.grpInfo.Controls.Add(Me.txtCode)
        Me.grpInfo.Controls.Add(Me.lblCode)
        Me.grpInfo.Location = New System.Drawing.Point(8, 222)
        Me.grpInfo.Name = "grpInfo"
        Me.grpInfo.Size = New System.Drawing.Size(532, 70)
        Me.grpInfo.TabIndex = 2
        Me.grpInfo.TabStop = False
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(156, 17)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(88, 16)
        Me.lblName.TabIndex = 1
        Me.lblName.Text = "Tên"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.Color.White
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtName.Location = New System.Drawing.Point(156, 36)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(370, 21)
        Me.txtName.TabIndex = 1
        '
        'txtCode
        '
        Me.txtCode.BackColor = System.Drawing.Color.White
        Me.txtCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCode.Location = New System.Drawing.Point(6, 36)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(135, 21)
        Me.txtCode.TabIndex = 0
        '
        'lblCode
        '
        Me.lblCode.Location = New System.Drawing.Point(2, 17)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(80, 16)
        Me.lblCode.TabIndex = 0
        Me.lblCode.Text = "Mã"
        Me.lblCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'imageList1
        '
        Me.imageList1.ImageStream = CType(resources.GetObject("imageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.imageList1.Images.SetKeyName(0, "")
        Me.imageList1.Images.SetKeyName(1, "")
        Me.imageList1.Images.SetKeyName(2, "")
        Me.imageList1.Images.SetKeyName(3, "")
        Me.imageList1.Images.SetKeyName(4, "")
        Me.imageList1.Images.SetKeyName(5, "")
        Me.imageList1.Images.SetKeyName(6, "")
        Me.imageList1.Images.SetKeyName(7, "")
        Me.imageList1.Images.SetKeyName(8, "")
        Me.imageList1.Images.SetKeyName(9, "")
        Me.imageList1.Images.SetKeyName(10, "")
        Me.imageList1.Images.SetKeyName(11, "")
        Me.imageList1.Images.SetKeyName(12, "")
        '
        'imageList2
        '
        Me.imageList2.ImageStream = CType(resources.GetObject("imageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.imageList2.Images.SetKeyName(0, "")
        Me.imageList2.Images.SetKeyName(1, "")
        Me.imageList2.Images.SetKeyName(2, "")
        Me.imageList2.Images.SetKeyName(3, "")
        Me.imageList2.Images.SetKeyName(4, "")
        Me.imageList2.Images.SetKeyName(5, "")
        Me.imageList2.Images.SetKeyName(6, "")
        Me.imageList2.Images.SetKeyName(7, "")
        Me.imageList2.Images.SetKeyName(8, "")
        Me.imageList2.Images.SetKeyName(9, "")
        '
        'imageList3
        '
        Me.imageList3.ImageStream = CType(resources.GetObject("imageList3.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageList3.TransparentColor = System.Drawing.Color.Transparent
        Me.imageList3.Images.SetKeyName(0, "")
        Me.imageList3.Images.SetKeyName(1, "")
        Me.imageList3.Images.SetKeyName(2, "")
        Me.imageList3.Images.SetKeyName(3, "")
        Me.imageList3.Images.SetKeyName(4, "")
        Me.imageList3.Images.SetKeyName(5, "")
        Me.imageList3.Images.SetKeyName(6, "")
        Me.imageList3.Images.SetKeyName(7, "")
        Me.imageList3.Images.SetKeyName(8, "")
        Me.imageList3.Images.SetKeyName(9, "")
        Me.imageList3.Images.SetKeyName(10, "")
        Me.imageList3.Images.SetKeyName(11, "")
        '
        'lvwList
        '
        Me.lvwList.Caption = ""
        Me.lvwList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colCode, Me.colName})
        Me.lvwList.DataSource = Nothing
        Me.lvwList.EnableSort = True
        Me.lvwList.FilterSource = Nothing
        Me.lvwList.FitColumns = True
        Me.lvwList.FocusColor = System.Drawing.SystemColors.Highlight
        Me.lvwList.FocusRectangle = True
        Me.lvwList.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lvwList.ForeColor = System.Drawing.Color.Black
        Me.lvwList.HeaderBackColor = System.Drawing.SystemColors.Control
        Me.lvwList.HeaderBorderWidth = 0
        Me.lvwList.HeaderHeight = 0
        Me.lvwList.HeaderPadding = 6
        Me.lvwList.HeaderText = "Danh sách"
        Me.lvwList.HiddenColumns = ""
        Me.lvwList.HideSelection = False
        Me.lvwList.ItemBoldFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lvwList.ItemFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lvwList.LabelWrap = False
        Me.lvwList.LayoutKey = ""
        Me.lvwList.Location = New System.Drawing.Point(4, 24)
        Me.lvwList.Name = "lvwList"
        Me.lvwList.RedrawCaptionMode = TELDARA.Controls.ListViewControl.enmRedrawCaptionModeMode.None
        Me.lvwList.SelectedObject = Nothing
        Me.lvwList.Size = New System.Drawing.Size(536, 196)
        Me.lvwList.SortColumn = -1
        Me.lvwList.SortMode = 0
        Me.lvwList.TabIndex = 9
        Me.lvwList.UseCompatibleStateImageBehavior = False
        Me.lvwList.ValueMember = ""
        Me.lvwList.View = System.Windows.Forms.View.Details
        '
        'colCode
        '
        Me.colCode.Text = "Mã"
        Me.colCode.Width = 154
        '
        'colName
        '
        Me.colName.Text = "Tên"
        Me.colName.Width = 376
        '
        'toolStrip1
        '
        Me.toolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.toolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnEdit, Me.btnCopy, Me.btnSave, Me.btnDelete, Me.btnRefresh, Me.btnPrint, Me.btnExport, Me.btnClose, Me.btnImport, Me.btnHelp})
        Me.toolStrip1.Location = New System.Drawing.Point(0, 300)
        Me.toolStrip1.Name = "toolStrip1"
        Me.toolStrip1.Size = New System.Drawing.Size(544, 25)
        Me.toolStrip1.TabIndex = 52
        Me.toolStrip1.Text = "toolStrip1"
        Me.toolStrip1.Visible = False
        '
        'btnNew
        '
        Me.btnNew.Image = CType(resources.GetObject("btnNew.Image"), System.Drawing.Image)
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(53, 22)
        Me.btnNew.Text = "Mới"
        Me.btnNew.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.btnNew.ToolTipText = "Thêm mới"
        '
        'btnEdit
        '
        Me.btnEdit.Image = CType(resources.GetObject("btnEdit.Image"), System.Drawing.Image)
        Me.btnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(46, 22)
        Me.btnEdit.Text = "Sửa"
        Me.btnEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.btnEdit.Visible = False
        '
        'btnCopy
        '
        Me.btnCopy.Image = CType(resources.GetObject("btnCopy.Image"), System.Drawing.Image)
        Me.btnCopy.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(45, 22)
        Me.btnCopy.Text = "Chép"
        Me.btnCopy.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.btnCopy.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(45, 22)
        Me.btnSave.Text = "Lưu"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'btnDelete
        '
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(46, 22)
        Me.btnDelete.Text = "Xóa"
        Me.btnDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'btnRefresh
        '
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(53, 22)
        Me.btnRefresh.Text = "Nạp lại"
        Me.btnRefresh.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'btnPrint
        '
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(53, 22)
        Me.btnPrint.Text = "In"
        Me.btnPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.btnPrint.Visible = False
        '
        'btnExport
        '
        Me.btnExport.Image = CType(resources.GetObject("btnExport.Image"), System.Drawing.Image)
        Me.btnExport.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(47, 22)
        Me.btnExport.Text = "Xuất"
        Me.btnExport.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.btnExport.ToolTipText = "Xuất dữ liệu"
        Me.btnExport.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(37, 22)
        Me.btnClose.Text = "Thoát"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'btnImport
        '
        Me.btnImport.Image = CType(resources.GetObject("btnImport.Image"), System.Drawing.Image)
        Me.btnImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(71, 22)
        Me.btnImport.Text = "Nhập"
        Me.btnImport.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.btnImport.Visible = False
        '
        'btnHelp
        '
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(66, 20)
        Me.btnHelp.Text = "Trợ giúp"
        Me.btnHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.btnHelp.Visible = False
        '
        'frmTTHANH
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(544, 325)
        Me.Controls.Add(Me.toolStrip1)
        Me.Controls.Add(Me.lvwList)
        Me.Controls.Add(Me.grpInfo)
        Me.Controls.Add(Me.lblTitle)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmTTHANH"
        Me.Text = "Chức vụ"
        Me.grpInfo.ResumeLayout(False)
        Me.grpInfo.PerformLayout()
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    ''' <summary>
    ''' Docked to the top at 24 pixels high, so the list placed at y = 24 starts just below it.
    ''' </summary>
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    ''' <summary>
    ''' Placed at y = 222, two pixels under the list, whose 24 + 196 height ends at 220.
    ''' </summary>
    Friend WithEvents grpInfo As System.Windows.Forms.GroupBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Set to CharacterCasing.Upper, so any code typed here comes out in upper case.
    ''' </summary>
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents lblCode As System.Windows.Forms.Label
    ''' <summary>
    ''' Loaded from the form's resource stream: ten images here and twelve in imageList3.
    ''' </summary>
    Friend WithEvents imageList2 As System.Windows.Forms.ImageList
    Friend WithEvents imageList3 As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Its two columns take 154 + 376 = 530 of its 536-pixel width; EnableSort is on while
    ''' SortColumn = -1.
    ''' </summary>
    Friend WithEvents lvwList As TELDARA.Controls.ListViewControl
    Friend WithEvents colCode As System.Windows.Forms.ColumnHeader
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' The strip starts with Visible = False, so none of its buttons show until the strip itself is
    ''' made visible, not even those without their own Visible = False.
    ''' </summary>
    Friend WithEvents toolStrip1 As System.Windows.Forms.ToolStrip
    ''' <summary>
    ''' btnCopy, btnExport and btnImport are also hidden on their own, so they stay hidden even when
    ''' the strip is shown; btnNew and btnRefresh appear along with the strip.
    ''' </summary>
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnExport As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnImport As System.Windows.Forms.ToolStripButton
End Class
