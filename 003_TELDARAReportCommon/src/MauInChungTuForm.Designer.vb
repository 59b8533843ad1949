<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MauInChungTuForm
    Inherits TELDARA.CoreLib.FormBase16

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MauInChungTuForm))
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.btnOption = New System.Windows.Forms.ToolStripButton()
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.lblSoBanGhi = New System.Windows.Forms.ToolStripLabel()
        Me.lblID_LOAI_CT = New System.Windows.Forms.ToolStripLabel()
        Me.btnOK = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnCancel = New System.Windows.Forms.ToolStripButton()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnEdit = New System.Windows.Forms.ToolStripButton()
        Me.btnReportList = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.c1gList = New TELDARA.Controls.GridControl()
        Me.ToolStrip.SuspendLayout()
        CType(Me.c1gList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'btnOption
        '
        Me.btnOption.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnOption.Image = CType(resources.GetObject("btnOption.Image"), System.Drawing.Image)
        Me.btnOption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOption.Name = "btnOption"
        Me.btnOption.Size = New System.Drawing.Size(23, 22)
        Me.btnOption.Text = "Tùy &chọn(F9)"
        Me.btnOption.Visible = False
        '
        'btnRefresh
        '
        Me.btnRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(23, 22)
        Me.btnRefresh.Text = "(F5)"
        '
        'btnHelp
        '
        Me.btnHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(23, 22)
        Me.btnHelp.Text = "T&rợ giúp(F1)"
        Me.btnHelp.Visible = False
        '
        'lblSoBanGhi
        '
        Me.lblSoBanGhi.Name = "lblSoBanGhi"
        Me.lblSoBanGhi.Size = New System.Drawing.Size(57, 22)
        Me.lblSoBanGhi.Text = "Số bản ghi"
        Me.lblSoBanGhi.Visible = False
        '
        'lblID_LOAI_CT
        '
        Me.lblID_LOAI_CT.Name = "lblID_LOAI_CT"
        Me.lblID_LOAI_CT.Size = New System.Drawing.Size(44, 22)
        Me.lblID_LOAI_CT.Text = "Type: 0"
        '
        'btnOK
        '
        Me.btnOK.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(67, 22)
        Me.btnOK.Tag = ""
        Me.btnOK.Text = "Áp dụng"
        '
        'btnDelete
        '
        Me.btnDelete.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(88, 22)
        Me.btnDelete.Text = "Hủy thiết lập"
        Me.btnDelete.Visible = False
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
        'btnEdit
        '
        Me.btnEdit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnEdit.Image = CType(resources.GetObject("btnEdit.Image"), System.Drawing.Image)
        Me.btnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(66, 22)
        Me.btnEdit.Text = "&Sửa(F3)"
        '
        'btnReportList
        '
        Me.btnReportList.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnReportList.Image = CType(resources.GetObject("btnReportList.Image"), System.Drawing.Image)
        Me.btnReportList.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnReportList.Name = "btnReportList"
        Me.btnReportList.Size = New System.Drawing.Size(63, 22)
        Me.btnReportList.Text = "List(F6)"
        Me.btnReportList.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnPrint
        '
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(57, 22)
        Me.btnPrint.Text = "In(F2)"
        '
        'ToolStrip
        '
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnClose, Me.btnOption, Me.btnRefresh, Me.btnHelp, Me.lblSoBanGhi, Me.lblID_LOAI_CT, Me.btnOK, Me.btnDelete, Me.btnCancel, Me.btnSave, Me.btnEdit, Me.btnReportList, Me.ToolStripSeparator1, Me.btnPrint})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 446)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.ShowItemToolTips = False
        Me.ToolStrip.Size = New System.Drawing.Size(899, 25)
        Me.ToolStrip.TabIndex = 2
        Me.ToolStrip.Text = "ToolStrip"
        '
        'c1gList
        '
        Me.c1gList.AllowEditing = False
        Me.c1gList.BypassNonEdit = True
        Me.c1gList.CaptionTable = Nothing
        Me.c1gList.ColumnInfo = resources.GetString("c1gList.ColumnInfo")
        Me.c1gList.CultureCustomize = False
        Me.c1gList.CultureType = TELDARA.Controls.GridControl.enmCultureType.EnglishUS
        Me.c1gList.CurrencyGroupSeparator = "."
        Me.c1gList.DataSource = Nothing
        Me.c1gList.DateEditButtons = ""
        Me.c1gList.DateEditorEnabled = True
        Me.c1gList.DecimalDigits = 2
        Me.c1gList.DecimalSeparator = ","
        Me.c1gList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1gList.ExportExcelHotKey = True
        Me.c1gList.IDCol = ""
        Me.c1gList.IsBusy = False
        Me.c1gList.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.c1gList.Location = New System.Drawing.Point(0, 0)
        Me.c1gList.Name = "c1gList"
        Me.c1gList.NumericEditButtons = ""
        Me.c1gList.NumericEditorEnabled = True
        Me.c1gList.Rows.Count = 25
        Me.c1gList.Rows.DefaultSize = 18
        Me.c1gList.ScrollAutoHide = True
        Me.c1gList.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.c1gList.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
        Me.c1gList.ScrollBarsLeave = System.Windows.Forms.ScrollBars.None
        Me.c1gList.ShowCursor = True
        Me.c1gList.Size = New System.Drawing.Size(899, 446)
        Me.c1gList.TabIndex = 0
        '
        'MauInChungTuForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.ClientSize = New System.Drawing.Size(899, 471)
        Me.Controls.Add(Me.c1gList)
        Me.Controls.Add(Me.ToolStrip)
        Me.Name = "MauInChungTuForm"
        Me.Text = "Danh sách mẫu in tùy chỉnh"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        CType(Me.c1gList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOption As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblSoBanGhi As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lblID_LOAI_CT As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnOK As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnReportList As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents c1gList As TELDARA.Controls.GridControl
End Class
