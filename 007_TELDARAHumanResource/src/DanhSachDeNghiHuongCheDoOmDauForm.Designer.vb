<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DanhSachDeNghiHuongCheDoOmDauForm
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
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents c1gDanhSach As TELDARA.Controls.GridControl
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DanhSachDeNghiHuongCheDoOmDauForm))
        Me.imlButtonFace1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnClose = New System.Windows.Forms.Button()
        Me.c1gDanhSach = New TELDARA.Controls.GridControl()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.lblCount = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.c1dThang_Nam = New C1.Win.C1Input.C1DateEdit()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbID_CT = New TELDARA.Controls.BitsComboBox()
        CType(Me.c1gDanhSach, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1dThang_Nam, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.ImageIndex = 7
        Me.btnClose.ImageList = Me.imlButtonFace1
        Me.btnClose.Location = New System.Drawing.Point(1169, 502)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(81, 25)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "Đóng"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'c1gDanhSach
        '
        Me.c1gDanhSach.AllowEditing = False
        Me.c1gDanhSach.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.c1gDanhSach.AutoResize = False
        Me.c1gDanhSach.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.c1gDanhSach.BypassNonEdit = True
        Me.c1gDanhSach.ColumnInfo = resources.GetString("c1gDanhSach.ColumnInfo")
        Me.c1gDanhSach.CultureCustomize = False
        Me.c1gDanhSach.CultureType = TELDARA.Controls.GridControl.enmCultureType.CurrentCulture
        Me.c1gDanhSach.CurrencyGroupSeparator = Global.Microsoft.VisualBasic.ChrW(44)
        Me.c1gDanhSach.DateEditButtons = ""
        Me.c1gDanhSach.DateEditorEnabled = True
        Me.c1gDanhSach.DecimalDigits = 2
        Me.c1gDanhSach.DecimalSeparator = Global.Microsoft.VisualBasic.ChrW(46)
        Me.c1gDanhSach.ExtendLastCol = True
        Me.c1gDanhSach.IsBusy = False
        Me.c1gDanhSach.Location = New System.Drawing.Point(4, 69)
        Me.c1gDanhSach.Name = "c1gDanhSach"
        Me.c1gDanhSach.NumericEditButtons = ""
        Me.c1gDanhSach.NumericEditorEnabled = True
        Me.c1gDanhSach.Rows.Count = 2
        Me.c1gDanhSach.Rows.DefaultSize = -1
        Me.c1gDanhSach.ScrollAutoHide = True
        Me.c1gDanhSach.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
        Me.c1gDanhSach.ScrollBarsLeave = System.Windows.Forms.ScrollBars.None
        Me.c1gDanhSach.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.c1gDanhSach.ShowCursor = True
        Me.c1gDanhSach.Size = New System.Drawing.Size(1249, 427)
        Me.c1gDanhSach.StyleInfo = resources.GetString("c1gDanhSach.StyleInfo")
        Me.c1gDanhSach.TabIndex = 2
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.BackColor = System.Drawing.Color.Transparent
        Me.lblCount.Location = New System.Drawing.Point(214, 513)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(0, 15)
        Me.lblCount.TabIndex = 241
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(12, 513)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(173, 15)
        Me.Label2.TabIndex = 240
        Me.Label2.Text = "Thang_Nam"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(1253, 45)
        Me.Label1.TabIndex = 212
        Me.Label1.Text = "Label1: Đối với Mã nhân viên"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.Transparent
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrint.ImageIndex = 9
        Me.btnPrint.ImageList = Me.imlButtonFace1
        Me.btnPrint.Location = New System.Drawing.Point(1088, 502)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(80, 25)
        Me.btnPrint.TabIndex = 242
        Me.btnPrint.Text = "In B/B"
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'c1dThang_Nam
        '
        Me.c1dThang_Nam.CustomFormat = ""
        Me.c1dThang_Nam.DisplayFormat.CustomFormat = ""
        Me.c1dThang_Nam.DisplayFormat.Inherit = CType(((((C1.Win.C1Input.FormatInfoInheritFlags.CustomFormat Or C1.Win.C1Input.FormatInfoInheritFlags.NullText) Or C1.Win.C1Input.FormatInfoInheritFlags.EmptyAsNull) Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.c1dThang_Nam.EditFormat.CustomFormat = ""
        Me.c1dThang_Nam.EditFormat.Inherit = CType(((((C1.Win.C1Input.FormatInfoInheritFlags.CustomFormat Or C1.Win.C1Input.FormatInfoInheritFlags.NullText) Or C1.Win.C1Input.FormatInfoInheritFlags.EmptyAsNull) Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.c1dThang_Nam.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.c1dThang_Nam.Location = New System.Drawing.Point(126, 42)
        Me.c1dThang_Nam.Name = "c1dThang_Nam"
        Me.c1dThang_Nam.Size = New System.Drawing.Size(144, 21)
        Me.c1dThang_Nam.TabIndex = 243
        Me.c1dThang_Nam.Tag = Nothing
        Me.c1dThang_Nam.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(1, 45)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(124, 15)
        Me.Label3.TabIndex = 244
        Me.Label3.Text = "Ngành nghề công tác"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(276, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 15)
        Me.Label4.TabIndex = 245
        Me.Label4.Text = "Thời Gian CT"
        '
        'cmbID_CT
        '
        Me.cmbID_CT.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cmbID_CT.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbID_CT.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Combobox
        Me.cmbID_CT.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.FlatStyle
        Me.cmbID_CT.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbID_CT.ColumnNum = 1
        Me.cmbID_CT.DataColumns = Nothing
        Me.cmbID_CT.Datasource = Nothing
        Me.cmbID_CT.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbID_CT.DropDownBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cmbID_CT.DropDownForeColor = System.Drawing.Color.Black
        Me.cmbID_CT.GridLineColor = System.Drawing.Color.LightGray
        Me.cmbID_CT.GridLineHorizontal = False
        Me.cmbID_CT.GridLineVertical = False
        Me.cmbID_CT.IsBusy = False
        Me.cmbID_CT.LoadingType = TELDARA.Controls.BitsComboBox.enmDataSourceType.NotLoadOnce
        Me.cmbID_CT.Location = New System.Drawing.Point(368, 41)
        Me.cmbID_CT.LockItem = False
        Me.cmbID_CT.ManagingFastMouseMoving = True
        Me.cmbID_CT.ManagingFastMouseMovingInterval = 30
        Me.cmbID_CT.Name = "cmbID_CT"
        Me.cmbID_CT.SelectedInfo = Nothing
        Me.cmbID_CT.SelectedInfo = Nothing
        Me.cmbID_CT.Size = New System.Drawing.Size(169, 22)
        Me.cmbID_CT.TabIndex = 246
        '
        'DanhSachDeNghiHuongCheDoOmDauForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1253, 543)
        Me.Controls.Add(Me.cmbID_CT)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.c1dThang_Nam)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.c1gDanhSach)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnPrint)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.Name = "DanhSachDeNghiHuongCheDoOmDauForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "HRM -"
        CType(Me.c1gDanhSach, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1dThang_Nam, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents c1dThang_Nam As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbID_CT As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
