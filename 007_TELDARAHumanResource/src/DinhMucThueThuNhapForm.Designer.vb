<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DinhMucThueThuNhapForm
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DinhMucThueThuNhapForm))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.c1nPTR_TTN = New TELDARA.Controls.GridControl()
        Me.lblloi = New System.Windows.Forms.Label()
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
        CType(Me.c1nPTR_TTN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(124, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(229, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Định mức thuế TNCN được miễn giảm"
        '
        'c1nPTR_TTN
        '
        Me.c1nPTR_TTN.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.c1nPTR_TTN.BackColor = System.Drawing.Color.OldLace
        Me.c1nPTR_TTN.BypassNonEdit = True
        Me.c1nPTR_TTN.ColumnInfo = resources.GetString("c1nPTR_TTN.ColumnInfo")
        Me.c1nPTR_TTN.CultureCustomize = False
        Me.c1nPTR_TTN.CultureType = TELDARA.Controls.GridControl.enmCultureType.en_US
        Me.c1nPTR_TTN.CurrencyGroupSeparator = ""
        Me.c1nPTR_TTN.DateEditButtons = ""
        Me.c1nPTR_TTN.DateEditorEnabled = True
        Me.c1nPTR_TTN.DecimalDigits = 2
        Me.c1nPTR_TTN.DecimalSeparator = "."
        Me.c1nPTR_TTN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1nPTR_TTN.ExportExcelHotKey = True
        Me.c1nPTR_TTN.IDCol = ""
        Me.c1nPTR_TTN.IsBusy = False
        Me.c1nPTR_TTN.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.c1nPTR_TTN.Location = New System.Drawing.Point(0, 0)
        Me.c1nPTR_TTN.Name = "c1nPTR_TTN"
        Me.c1nPTR_TTN.NumericEditButtons = ""
        Me.c1nPTR_TTN.NumericEditorEnabled = True
        Me.c1nPTR_TTN.Rows.DefaultSize = 21
        Me.c1nPTR_TTN.ScrollAutoHide = False
        Me.c1nPTR_TTN.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.c1nPTR_TTN.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
        Me.c1nPTR_TTN.ScrollBarsLeave = System.Windows.Forms.ScrollBars.None
        Me.c1nPTR_TTN.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.c1nPTR_TTN.ShowCursor = True
        Me.c1nPTR_TTN.Size = New System.Drawing.Size(888, 446)
        Me.c1nPTR_TTN.StyleInfo = resources.GetString("c1nPTR_TTN.StyleInfo")
        Me.c1nPTR_TTN.TabIndex = 1
        '
        'lblloi
        '
        Me.lblloi.AutoSize = True
        Me.lblloi.BackColor = System.Drawing.SystemColors.Control
        Me.lblloi.ForeColor = System.Drawing.Color.Red
        Me.lblloi.Location = New System.Drawing.Point(24, 180)
        Me.lblloi.Name = "lblloi"
        Me.lblloi.Size = New System.Drawing.Size(0, 16)
        Me.lblloi.TabIndex = 8
        Me.lblloi.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStrip
        '
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnClose, Me.btnCancel, Me.btnSave, Me.btnDelete, Me.btnEdit, Me.btnAdd, Me.btnPrint, Me.btnHelp, Me.btnOption, Me.btnRefresh, Me.lblCount})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 446)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.ShowItemToolTips = False
        Me.ToolStrip.Size = New System.Drawing.Size(888, 25)
        Me.ToolStrip.TabIndex = 267
        Me.ToolStrip.Text = "ToolStrip"
        '
        'btnClose
        '
        Me.btnClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(53, 22)
        Me.btnClose.Text = "Thoát [F12]"
        Me.btnClose.ToolTipText = "Thoát (F12)"
        '
        'btnCancel
        '
        Me.btnCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnCancel.Image = Global.TELDARA.HumanResource.My.Resources.Resources.btnCancel
        Me.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(73, 22)
        Me.btnCancel.Text = "Bỏ [ESC]"
        Me.btnCancel.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSave.Image = Global.TELDARA.HumanResource.My.Resources.Resources.btnSave
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(71, 22)
        Me.btnSave.Text = "Lưu [F8]"
        Me.btnSave.Visible = False
        '
        'btnDelete
        '
        Me.btnDelete.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnDelete.Image = Global.TELDARA.HumanResource.My.Resources.Resources.btnDelete
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(90, 22)
        Me.btnDelete.Text = "Xóa [F4]"
        '
        'btnEdit
        '
        Me.btnEdit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnEdit.Image = Global.TELDARA.HumanResource.My.Resources.Resources.btnEdit
        Me.btnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(66, 22)
        Me.btnEdit.Text = "Sửa [F3]"
        '
        'btnAdd
        '
        Me.btnAdd.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnAdd.Image = Global.TELDARA.HumanResource.My.Resources.Resources.btnAdd
        Me.btnAdd.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(73, 22)
        Me.btnAdd.Text = "Thêm [F2]"
        '
        'btnPrint
        '
        Me.btnPrint.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnPrint.Image = Global.TELDARA.HumanResource.My.Resources.Resources.btnPrint
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(57, 22)
        Me.btnPrint.Text = "In [F9]"
        '
        'btnHelp
        '
        Me.btnHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHelp.Image = Global.TELDARA.HumanResource.My.Resources.Resources.btnHelp
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(23, 22)
        Me.btnHelp.Text = "Help [F1]"
        '
        'btnOption
        '
        Me.btnOption.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnOption.Image = Global.TELDARA.HumanResource.My.Resources.Resources.btnOption
        Me.btnOption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOption.Name = "btnOption"
        Me.btnOption.Size = New System.Drawing.Size(23, 22)
        Me.btnOption.Text = "Menu"
        '
        'btnRefresh
        '
        Me.btnRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRefresh.Image = Global.TELDARA.HumanResource.My.Resources.Resources.ReFresh1
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(23, 22)
        Me.btnRefresh.Text = "Tìm [F7]"
        '
        'lblCount
        '
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(13, 22)
        Me.lblCount.Text = "..."
        '
        'DinhMucThueThuNhapForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(888, 471)
        Me.Controls.Add(Me.c1nPTR_TTN)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.lblloi)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "DinhMucThueThuNhapForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Định mức thuế thu nhập cá nhân"
        CType(Me.c1nPTR_TTN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents c1nPTR_TTN As TELDARA.Controls.GridControl
    Friend WithEvents lblloi As System.Windows.Forms.Label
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
