<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDanhsachphieuSP
    Inherits CoreLib.FormBase16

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDanhsachphieuSP))
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.btnCancelPrint = New System.Windows.Forms.ToolStripButton()
        Me.btnOption = New System.Windows.Forms.ToolStripButton()
        Me.lblRecNo = New System.Windows.Forms.ToolStripLabel()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnEdit = New System.Windows.Forms.ToolStripButton()
        Me.btnAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDuplicate = New System.Windows.Forms.ToolStripButton()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.chkLocNhanh = New System.Windows.Forms.CheckBox()
        Me.GBNGAY_THANG = New System.Windows.Forms.GroupBox()
        Me.c1dTU_NGAY = New C1.Win.C1Input.C1DateEdit()
        Me.c1dDEN_NGAY = New C1.Win.C1Input.C1DateEdit()
        Me.c1gPSTH = New TELDARA.Controls.GridControl()
        Me.ToolStrip.SuspendLayout()
        Me.GBNGAY_THANG.SuspendLayout()
        CType(Me.c1dTU_NGAY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1dDEN_NGAY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1gPSTH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBar1, Me.btnCancelPrint, Me.btnOption, Me.lblRecNo, Me.btnClose, Me.btnDelete, Me.btnEdit, Me.btnAdd, Me.ToolStripSeparator1, Me.btnPrint, Me.ToolStripSeparator2, Me.btnDuplicate})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 509)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.ShowItemToolTips = False
        Me.ToolStrip.Size = New System.Drawing.Size(779, 25)
        Me.ToolStrip.TabIndex = 2
        Me.ToolStrip.Text = "ToolStrip"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(100, 22)
        Me.ToolStripProgressBar1.Step = 1
        Me.ToolStripProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ToolStripProgressBar1.Visible = False
        '
        'btnCancelPrint
        '
        Me.btnCancelPrint.Image = CType(resources.GetObject("btnCancelPrint.Image"), System.Drawing.Image)
        Me.btnCancelPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnCancelPrint.Name = "btnCancelPrint"
        Me.btnCancelPrint.Size = New System.Drawing.Size(109, 22)
        Me.btnCancelPrint.Tag = ""
        Me.btnCancelPrint.Text = "Hủy in (Shift+F8)"
        Me.btnCancelPrint.Visible = False
        '
        'btnOption
        '
        Me.btnOption.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnOption.Image = CType(resources.GetObject("btnOption.Image"), System.Drawing.Image)
        Me.btnOption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOption.Name = "btnOption"
        Me.btnOption.Size = New System.Drawing.Size(23, 22)
        Me.btnOption.Text = "Tùy chọn"
        '
        'lblRecNo
        '
        Me.lblRecNo.Name = "lblRecNo"
        Me.lblRecNo.Size = New System.Drawing.Size(57, 22)
        Me.lblRecNo.Text = "Số bản ghi: 0"
        '
        'btnClose
        '
        Me.btnClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(53, 22)
        Me.btnClose.Text = "Đóng(F3)"
        Me.btnClose.ToolTipText = "Thoát"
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
        Me.btnEdit.Text = "Sửa (F2)"
        '
        'btnAdd
        '
        Me.btnAdd.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(73, 22)
        Me.btnAdd.Text = "Mới"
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
        Me.btnPrint.Text = "In (F8)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnDuplicate
        '
        Me.btnDuplicate.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnDuplicate.Image = CType(resources.GetObject("btnDuplicate.Image"), System.Drawing.Image)
        Me.btnDuplicate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDuplicate.Name = "btnDuplicate"
        Me.btnDuplicate.Size = New System.Drawing.Size(86, 22)
        Me.btnDuplicate.Text = "Thêm"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(9, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(51, 15)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "từ ngày"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(324, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(59, 15)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "đến ngày"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkLocNhanh
        '
        Me.chkLocNhanh.AutoSize = True
        Me.chkLocNhanh.Location = New System.Drawing.Point(680, 21)
        Me.chkLocNhanh.Name = "chkLocNhanh"
        Me.chkLocNhanh.Size = New System.Drawing.Size(84, 19)
        Me.chkLocNhanh.TabIndex = 7
        Me.chkLocNhanh.Text = "Lọc nhanh"
        Me.chkLocNhanh.UseVisualStyleBackColor = True
        '
        'GBNGAY_THANG
        '
        Me.GBNGAY_THANG.BackColor = System.Drawing.Color.Transparent
        Me.GBNGAY_THANG.Controls.Add(Me.c1dTU_NGAY)
        Me.GBNGAY_THANG.Controls.Add(Me.c1dDEN_NGAY)
        Me.GBNGAY_THANG.Controls.Add(Me.chkLocNhanh)
        Me.GBNGAY_THANG.Controls.Add(Me.Label8)
        Me.GBNGAY_THANG.Controls.Add(Me.Label9)
        Me.GBNGAY_THANG.Dock = System.Windows.Forms.DockStyle.Top
        Me.GBNGAY_THANG.Location = New System.Drawing.Point(0, 0)
        Me.GBNGAY_THANG.Name = "GBNGAY_THANG"
        Me.GBNGAY_THANG.Size = New System.Drawing.Size(779, 49)
        Me.GBNGAY_THANG.TabIndex = 0
        Me.GBNGAY_THANG.TabStop = False
        '
        'c1dTU_NGAY
        '
        Me.c1dTU_NGAY.BorderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.c1dTU_NGAY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1dTU_NGAY.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dTU_NGAY.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dTU_NGAY.FormatType = C1.Win.C1Input.FormatTypeEnum.ShortDate
        Me.c1dTU_NGAY.Location = New System.Drawing.Point(66, 21)
        Me.c1dTU_NGAY.Name = "c1dTU_NGAY"
        Me.c1dTU_NGAY.Size = New System.Drawing.Size(252, 19)
        Me.c1dTU_NGAY.TabIndex = 1
        Me.c1dTU_NGAY.Tag = Nothing
        Me.c1dTU_NGAY.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'c1dDEN_NGAY
        '
        Me.c1dDEN_NGAY.BorderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.c1dDEN_NGAY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1dDEN_NGAY.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dDEN_NGAY.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dDEN_NGAY.FormatType = C1.Win.C1Input.FormatTypeEnum.ShortDate
        Me.c1dDEN_NGAY.Location = New System.Drawing.Point(395, 21)
        Me.c1dDEN_NGAY.Name = "c1dDEN_NGAY"
        Me.c1dDEN_NGAY.Size = New System.Drawing.Size(266, 19)
        Me.c1dDEN_NGAY.TabIndex = 3
        Me.c1dDEN_NGAY.Tag = Nothing
        Me.c1dDEN_NGAY.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'c1gPSTH
        '
        Me.c1gPSTH.AllowEditing = False
        Me.c1gPSTH.AllowFiltering = True
        Me.c1gPSTH.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.c1gPSTH.BypassNonEdit = False
        Me.c1gPSTH.ColumnInfo = resources.GetString("c1gPSTH.ColumnInfo")
        Me.c1gPSTH.CultureCustomize = False
        Me.c1gPSTH.CultureType = TELDARA.Controls.GridControl.enmCultureType.EnglishVN
        Me.c1gPSTH.CurrencyGroupSeparator = "."
        Me.c1gPSTH.DateEditButtons = ""
        Me.c1gPSTH.DateEditorEnabled = True
        Me.c1gPSTH.DecimalDigits = 2
        Me.c1gPSTH.DecimalSeparator = ","
        Me.c1gPSTH.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1gPSTH.ExportExcelHotKey = True
        Me.c1gPSTH.ExtendLastCol = True
        Me.c1gPSTH.IsBusy = False
        Me.c1gPSTH.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.c1gPSTH.Location = New System.Drawing.Point(0, 49)
        Me.c1gPSTH.Name = "c1gPSTH"
        Me.c1gPSTH.NumericEditButtons = ""
        Me.c1gPSTH.NumericEditorEnabled = True
        Me.c1gPSTH.Rows.DefaultSize = -1
        Me.c1gPSTH.ScrollAutoHide = True
        Me.c1gPSTH.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.c1gPSTH.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
        Me.c1gPSTH.ScrollBarsLeave = System.Windows.Forms.ScrollBars.None
        Me.c1gPSTH.Size = New System.Drawing.Size(779, 460)
        Me.c1gPSTH.StyleInfo = resources.GetString("c1gPSTH.StyleInfo")
        Me.c1gPSTH.TabIndex = 0
        '
        'frmDanhsachphieuSP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(779, 534)
        Me.Controls.Add(Me.c1gPSTH)
        Me.Controls.Add(Me.GBNGAY_THANG)
        Me.Controls.Add(Me.ToolStrip)
        Me.KeyPreview = True
        Me.Name = "frmDanhsachphieuSP"
        Me.Tag = "Danh sách phiếu sản phẩm tuần(F1)"
        Me.Text = "Danh sách phiếu sản phẩm tuần(F1)"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.GBNGAY_THANG.ResumeLayout(False)
        Me.GBNGAY_THANG.PerformLayout()
        CType(Me.c1dTU_NGAY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1dDEN_NGAY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1gPSTH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOption As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chkLocNhanh As System.Windows.Forms.CheckBox
    Friend WithEvents GBNGAY_THANG As System.Windows.Forms.GroupBox
    Friend WithEvents c1dTU_NGAY As C1.Win.C1Input.C1DateEdit
    Friend WithEvents c1dDEN_NGAY As C1.Win.C1Input.C1DateEdit
    Friend WithEvents c1gPSTH As TELDARA.Controls.GridControl
    Friend WithEvents lblRecNo As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents btnCancelPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnDuplicate As System.Windows.Forms.ToolStripButton
End Class
