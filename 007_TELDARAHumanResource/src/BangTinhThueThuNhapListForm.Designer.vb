<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BangTinhThueThuNhapListForm
    Inherits TELDARA.CoreLib.ListFormBase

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BangTinhThueThuNhapListForm))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTU_NGAY = New System.Windows.Forms.Label()
        Me.c1dTU_NGAY = New C1.Win.C1Input.C1DateEdit()
        Me.c1dDEN_NGAY = New C1.Win.C1Input.C1DateEdit()
        Me.lblDEN_NGAY = New System.Windows.Forms.Label()
        Me.c1gList = New TELDARA.Controls.GridControl()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.btnCancel = New System.Windows.Forms.ToolStripButton()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnEdit = New System.Windows.Forms.ToolStripButton()
        Me.btnAdd = New System.Windows.Forms.ToolStripButton()
        Me.btnOption = New System.Windows.Forms.ToolStripButton()
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.btnCopy = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.c1dTU_NGAY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1dDEN_NGAY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1gList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 8
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 23.39043!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 29.76964!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 23.41997!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 23.41997!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblTU_NGAY, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.c1dTU_NGAY, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.c1dDEN_NGAY, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDEN_NGAY, 2, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1016, 31)
        Me.TableLayoutPanel1.TabIndex = 39
        '
        'lblTU_NGAY
        '
        Me.lblTU_NGAY.AutoSize = True
        Me.lblTU_NGAY.BackColor = System.Drawing.Color.Transparent
        Me.lblTU_NGAY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTU_NGAY.Location = New System.Drawing.Point(3, 0)
        Me.lblTU_NGAY.Name = "lblTU_NGAY"
        Me.lblTU_NGAY.Size = New System.Drawing.Size(55, 31)
        Me.lblTU_NGAY.TabIndex = 0
        Me.lblTU_NGAY.Text = ""
        Me.lblTU_NGAY.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'c1dTU_NGAY
        '
        Me.c1dTU_NGAY.AllowSpinLoop = False
        Me.c1dTU_NGAY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1dTU_NGAY.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dTU_NGAY.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dTU_NGAY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1dTU_NGAY.FormatType = C1.Win.C1Input.FormatTypeEnum.ShortDate
        Me.c1dTU_NGAY.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1dTU_NGAY.ImageTransparentColor = System.Drawing.Color.Empty
        Me.c1dTU_NGAY.Location = New System.Drawing.Point(64, 4)
        Me.c1dTU_NGAY.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1dTU_NGAY.Name = "c1dTU_NGAY"
        Me.c1dTU_NGAY.Size = New System.Drawing.Size(202, 23)
        Me.c1dTU_NGAY.TabIndex = 1
        Me.c1dTU_NGAY.Tag = Nothing
        Me.c1dTU_NGAY.Value = New Date(2005, 9, 29, 0, 0, 0, 0)
        Me.c1dTU_NGAY.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'c1dDEN_NGAY
        '
        Me.c1dDEN_NGAY.AllowSpinLoop = False
        Me.c1dDEN_NGAY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1dDEN_NGAY.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dDEN_NGAY.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1dDEN_NGAY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1dDEN_NGAY.FormatType = C1.Win.C1Input.FormatTypeEnum.ShortDate
        Me.c1dDEN_NGAY.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1dDEN_NGAY.ImageTransparentColor = System.Drawing.Color.Empty
        Me.c1dDEN_NGAY.Location = New System.Drawing.Point(335, 4)
        Me.c1dDEN_NGAY.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.c1dDEN_NGAY.Name = "c1dDEN_NGAY"
        Me.c1dDEN_NGAY.Size = New System.Drawing.Size(259, 23)
        Me.c1dDEN_NGAY.TabIndex = 3
        Me.c1dDEN_NGAY.Tag = Nothing
        Me.c1dDEN_NGAY.Value = New Date(2005, 9, 29, 0, 0, 0, 0)
        Me.c1dDEN_NGAY.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'lblDEN_NGAY
        '
        Me.lblDEN_NGAY.AutoSize = True
        Me.lblDEN_NGAY.BackColor = System.Drawing.Color.Transparent
        Me.lblDEN_NGAY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDEN_NGAY.Location = New System.Drawing.Point(269, 0)
        Me.lblDEN_NGAY.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDEN_NGAY.Name = "lblDEN_NGAY"
        Me.lblDEN_NGAY.Size = New System.Drawing.Size(63, 31)
        Me.lblDEN_NGAY.TabIndex = 2
        Me.lblDEN_NGAY.Text = ""
        Me.lblDEN_NGAY.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'c1gList
        '
        Me.c1gList.AllowEditing = False
        Me.c1gList.AllowFiltering = True
        Me.c1gList.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromCursor
        Me.c1gList.BypassNonEdit = True
        Me.c1gList.CaptionTable = Nothing
        Me.c1gList.ColumnInfo = resources.GetString("c1gList.ColumnInfo")
        Me.c1gList.CultureCustomize = False
        Me.c1gList.CultureType = TELDARA.Controls.GridControl.enmCultureType.VietNam
        Me.c1gList.CurrencyGroupSeparator = ""
        Me.c1gList.DateEditButtons = ""
        Me.c1gList.DateEditorEnabled = True
        Me.c1gList.DecimalDigits = 2
        Me.c1gList.DecimalSeparator = ""
        Me.c1gList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1gList.ExportExcelHotKey = True
        Me.c1gList.ExtendLastCol = True
        Me.c1gList.IDCol = ""
        Me.c1gList.IsBusy = False
        Me.c1gList.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.c1gList.Location = New System.Drawing.Point(0, 31)
        Me.c1gList.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.c1gList.Name = "c1gList"
        Me.c1gList.NumericEditButtons = ""
        Me.c1gList.NumericEditorEnabled = True
        Me.c1gList.Rows.Count = 25
        Me.c1gList.Rows.DefaultSize = 24
        Me.c1gList.ScrollAutoHide = True
        Me.c1gList.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.c1gList.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
        Me.c1gList.ScrollBarsLeave = System.Windows.Forms.ScrollBars.None
        Me.c1gList.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.WithFocus
        Me.c1gList.ShowCursor = True
        Me.c1gList.Size = New System.Drawing.Size(1016, 487)
        Me.c1gList.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(56, 22)
        Me.btnClose.Text = ""
        Me.btnClose.ToolTipText = ""
        '
        'btnCancel
        '
        Me.btnCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(77, 31)
        Me.btnCancel.Text = ""
        Me.btnCancel.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(73, 31)
        Me.btnSave.Text = ""
        Me.btnSave.Visible = False
        '
        'btnDelete
        '
        Me.btnDelete.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(94, 22)
        Me.btnDelete.Text = ""
        '
        'btnEdit
        '
        Me.btnEdit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnEdit.Image = CType(resources.GetObject("btnEdit.Image"), System.Drawing.Image)
        Me.btnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(66, 22)
        Me.btnEdit.Text = ""
        '
        'btnAdd
        '
        Me.btnAdd.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(77, 22)
        Me.btnAdd.Text = ""
        '
        'btnOption
        '
        Me.btnOption.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnOption.Image = CType(resources.GetObject("btnOption.Image"), System.Drawing.Image)
        Me.btnOption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOption.Name = "btnOption"
        Me.btnOption.Size = New System.Drawing.Size(23, 22)
        Me.btnOption.Text = ""
        '
        'btnRefresh
        '
        Me.btnRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(23, 22)
        Me.btnRefresh.Text = ""
        '
        'btnHelp
        '
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(90, 22)
        Me.btnHelp.Text = ""
        Me.btnHelp.Visible = False
        '
        'btnCopy
        '
        Me.btnCopy.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnCopy.Image = CType(resources.GetObject("btnCopy.Image"), System.Drawing.Image)
        Me.btnCopy.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(102, 22)
        Me.btnCopy.Text = ""
        '
        'btnPrint
        '
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(57, 22)
        Me.btnPrint.Text = ""
        '
        'BangTinhThueThuNhapListForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 543)
        Me.Controls.Add(Me.c1gList)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Name = "BangTinhThueThuNhapListForm"
        Me.Text = "BangTinhThueThuNhapListForm"
        Me.Controls.SetChildIndex(Me.TableLayoutPanel1, 0)
        Me.Controls.SetChildIndex(Me.c1gList, 0)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.c1dTU_NGAY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1dDEN_NGAY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1gList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lblTU_NGAY As Label
    Friend WithEvents c1dTU_NGAY As C1.Win.C1Input.C1DateEdit
    Friend WithEvents c1dDEN_NGAY As C1.Win.C1Input.C1DateEdit
    Friend WithEvents lblDEN_NGAY As Label
    Friend WithEvents c1gList As TELDARA.Controls.GridControl
    Friend WithEvents btnClose As ToolStripButton
    Friend WithEvents btnCancel As ToolStripButton
    Friend WithEvents btnSave As ToolStripButton
    Friend WithEvents btnDelete As ToolStripButton
    Friend WithEvents btnEdit As ToolStripButton
    Friend WithEvents btnAdd As ToolStripButton
    Friend WithEvents btnOption As ToolStripButton
    Friend WithEvents btnRefresh As ToolStripButton
    Friend WithEvents btnHelp As ToolStripButton
    Friend WithEvents btnCopy As ToolStripButton
    Friend WithEvents btnPrint As ToolStripButton
End Class
