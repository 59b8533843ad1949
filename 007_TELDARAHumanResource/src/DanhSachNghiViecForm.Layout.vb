Imports System.ComponentModel
Imports TELDARA.LogManager
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Controls
Imports TELDARA.Dictionary
Imports TELDARA.Report.Common
Imports C1.C1Excel
Imports TELDARA.ExcelHelper
Imports C1.Win.C1FlexGrid
Imports TELDARA.Extensions

Partial Public Class DanhSachNghiViecForm
    Inherits FormBase16
#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DanhSachNghiViecForm))
        Me.tvwDonVi = New TELDARA.Controls.TreeViewControl()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.grdDanhSach = New TELDARA.Controls.GridControl()
        Me.cboDonVi = New TELDARA.Controls.BitsComboBox()
        Me.errProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnExportToExcel = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCloseForm = New System.Windows.Forms.Button()
        CType(Me.grdDanhSach, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.errProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tvwDonVi
        '
        Me.tvwDonVi.BackColor = System.Drawing.SystemColors.Window
        Me.tvwDonVi.FieldChecked = ""
        Me.tvwDonVi.FieldID = ""
        Me.tvwDonVi.FieldParentID = ""
        Me.tvwDonVi.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tvwDonVi.HiddenField = ""
        Me.tvwDonVi.ImageIndex = 5
        Me.tvwDonVi.ImageIndexChild = 4
        Me.tvwDonVi.ImageIndexSelected = 7
        Me.tvwDonVi.ImageList = Me.ImageList
        Me.tvwDonVi.LabelEdit = False
        Me.tvwDonVi.Location = New System.Drawing.Point(6, 77)
        Me.tvwDonVi.Name = "tvwDonVi"
        Me.tvwDonVi.NodeKey = ""
        Me.tvwDonVi.DataSource = Nothing
        Me.tvwDonVi.SelectedImageIndex = 4
        Me.tvwDonVi.DataSource = Nothing
        Me.tvwDonVi.Size = New System.Drawing.Size(216, 419)
        Me.tvwDonVi.TabIndex = 1
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "")
        Me.ImageList.Images.SetKeyName(1, "")
        Me.ImageList.Images.SetKeyName(2, "")
        Me.ImageList.Images.SetKeyName(3, "")
        Me.ImageList.Images.SetKeyName(4, "")
        Me.ImageList.Images.SetKeyName(5, "")
        Me.ImageList.Images.SetKeyName(6, "")
        Me.ImageList.Images.SetKeyName(7, "")
        Me.ImageList.Images.SetKeyName(8, "")
        Me.ImageList.Images.SetKeyName(9, "")
        '
        'grdDanhSach
        '
        Me.grdDanhSach.AllowEditing = False
        Me.grdDanhSach.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdDanhSach.AutoGenerateColumns = False
        Me.grdDanhSach.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.grdDanhSach.ClearSelectionOnLoad = True
        Me.grdDanhSach.ColumnInfo = resources.GetString("grdDanhSach.ColumnInfo")
        Me.grdDanhSach.ContextMenuVisible = False
        Me.grdDanhSach.CultureType = TELDARA.Controls.GridControl.enmCultureType.Vietnamese
        Me.grdDanhSach.DecimalSeparator = "."
        Me.grdDanhSach.DefaultFocusColumn = ""
        Me.grdDanhSach.EnableFilter = True
        Me.grdDanhSach.FreezeColumns = 2
        Me.grdDanhSach.GroupSeparator = ","
        Me.grdDanhSach.HighlightSelectedRow = True
        Me.grdDanhSach.IsEditable = False
        Me.grdDanhSach.Location = New System.Drawing.Point(228, 48)
        Me.grdDanhSach.Name = "grdDanhSach"
        Me.grdDanhSach.NumberFormat = ""
        Me.grdDanhSach.ReadOnly = True
        Me.grdDanhSach.Rows.Count = 2
        Me.grdDanhSach.Rows.DefaultSize = -1
        Me.grdDanhSach.RowNumberVisible = True
        Me.grdDanhSach.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.grdDanhSach.SearchPanelScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdDanhSach.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdDanhSach.ShowCursor = True
        Me.grdDanhSach.Size = New System.Drawing.Size(552, 448)
        Me.grdDanhSach.StyleInfo = resources.GetString("grdDanhSach.StyleInfo")
        Me.grdDanhSach.TabIndex = 2
        '
        'cboDonVi
        '
        Me.cboDonVi.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboDonVi.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboDonVi.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Contains
        Me.cboDonVi.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.Flat
        Me.cboDonVi.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cboDonVi.ColumnIndex = 1
        Me.cboDonVi.DataSource = Nothing
        Me.cboDonVi.DefaultValue = Nothing
        Me.cboDonVi.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboDonVi.FocusBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cboDonVi.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDonVi.HighlightColor = System.Drawing.SystemColors.Highlight
        Me.cboDonVi.IsRequired = False
        Me.cboDonVi.IsReadOnly = False
        Me.cboDonVi.LimitToList = False
        Me.cboDonVi.ListSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        Me.cboDonVi.Location = New System.Drawing.Point(6, 49)
        Me.cboDonVi.MatchAnywhere = False
        Me.cboDonVi.MatchEntry = True
        Me.cboDonVi.MaxDropDownItems = 30
        Me.cboDonVi.Name = "cboDonVi"
        Me.cboDonVi.SelectedValue = Nothing
        Me.cboDonVi.SelectedValue = Nothing
        Me.cboDonVi.Size = New System.Drawing.Size(218, 22)
        Me.cboDonVi.TabIndex = 217
        '
        'errProvider
        '
        Me.errProvider.ContainerControl = Me
        '
        'lblStatus
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.BackColor = System.Drawing.Color.Transparent
        Me.lblCount.Location = New System.Drawing.Point(214, 513)
        Me.lblCount.Name = "lblStatus"
        Me.lblCount.Size = New System.Drawing.Size(0, 15)
        Me.lblCount.TabIndex = 241
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.BackColor = System.Drawing.Color.Transparent
        Me.lblCount.Location = New System.Drawing.Point(12, 513)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(173, 15)
        Me.lblCount.TabIndex = 240
        Me.lblCount.Text = "Tổng số:"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(787, 45)
        Me.lblTitle.TabIndex = 212
        Me.lblTitle.Text = "DANH SÁCH NGHỈ VIỆC"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.Transparent
        Me.btnPrint.CausesValidation = False
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrint.ImageIndex = 8
        Me.btnPrint.ImageList = Me.ImageList
        Me.btnPrint.Location = New System.Drawing.Point(542, 513)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(80, 25)
        Me.btnPrint.TabIndex = 246
        Me.btnPrint.Text = "In"
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'btnCloseForm
        '
        Me.btnCloseForm.BackColor = System.Drawing.Color.Transparent
        Me.btnCloseForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCloseForm.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCloseForm.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCloseForm.ImageIndex = 7
        Me.btnCloseForm.ImageList = Me.ImageList
        Me.btnCloseForm.Location = New System.Drawing.Point(700, 513)
        Me.btnCloseForm.Name = "btnCloseForm"
        Me.btnCloseForm.Size = New System.Drawing.Size(81, 25)
        Me.btnCloseForm.TabIndex = 248
        Me.btnCloseForm.Text = "Đóng"
        Me.btnCloseForm.UseVisualStyleBackColor = False
        '
        'btnExportToExcel
        '
        Me.btnExportToExcel.BackColor = System.Drawing.Color.Transparent
        Me.btnExportToExcel.CausesValidation = False
        Me.btnExportToExcel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnExportToExcel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExportToExcel.ImageIndex = 0
        Me.btnExportToExcel.ImageList = Me.ImageList
        Me.btnExportToExcel.Location = New System.Drawing.Point(463, 513)
        Me.btnExportToExcel.Name = "btnExportToExcel"
        Me.btnExportToExcel.Size = New System.Drawing.Size(80, 25)
        Me.btnExportToExcel.TabIndex = 244
        Me.btnExportToExcel.Text = "Xuất Excel"
        Me.btnExportToExcel.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.ImageIndex = 1
        Me.btnSave.ImageList = Me.ImageList
        Me.btnSave.Location = New System.Drawing.Point(621, 513)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(80, 25)
        Me.btnSave.TabIndex = 243
        Me.btnSave.Text = "Lưu"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.Color.Transparent
        Me.btnRefresh.CausesValidation = False
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefresh.ImageIndex = 2
        Me.btnRefresh.ImageList = Me.ImageList
        Me.btnRefresh.Location = New System.Drawing.Point(384, 513)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(80, 25)
        Me.btnRefresh.TabIndex = 245
        Me.btnRefresh.Text = "Nạp lại"
        Me.btnRefresh.UseVisualStyleBackColor = False
        '
        'btnEdit
        '
        Me.btnEdit.BackColor = System.Drawing.Color.Transparent
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEdit.ImageIndex = 6
        Me.btnEdit.ImageList = Me.ImageList
        Me.btnEdit.Location = New System.Drawing.Point(621, 513)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(80, 25)
        Me.btnEdit.TabIndex = 247
        Me.btnEdit.Text = "Sửa"
        Me.btnEdit.UseVisualStyleBackColor = False
        '
        'DanhSachNghiViecForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(787, 543)
        Me.btnThem = New System.Windows.Forms.Button()
        Me.btnThem.Location = New System.Drawing.Point(228, 513)
        Me.btnThem.Name = "btnThem"
        Me.btnThem.Size = New System.Drawing.Size(76, 25)
        Me.btnThem.Text = "Thêm"
        Me.btnHuy = New System.Windows.Forms.Button()
        Me.btnHuy.Location = New System.Drawing.Point(306, 513)
        Me.btnHuy.Name = "btnHuy"
        Me.btnHuy.Size = New System.Drawing.Size(76, 25)
        Me.btnHuy.Text = "Hủy"
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnDelete.Location = New System.Drawing.Point(146, 513)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(76, 25)
        Me.btnDelete.Text = "Xóa dòng"
        Me.btnThemDong.Location = New System.Drawing.Point(228, 513)
        Me.btnThemDong.Size = New System.Drawing.Size(76, 25)
        Me.Controls.Add(Me.btnThem)
        Me.Controls.Add(Me.btnThemDong)
        Me.Controls.Add(Me.btnHuy)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnCloseForm)
        Me.Controls.Add(Me.btnExportToExcel)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.cboDonVi)
        Me.Controls.Add(Me.grdDanhSach)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.tvwDonVi)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnEdit)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.Name = "DanhSachNghiViecForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Danh sách nghỉ việc"
        CType(Me.grdDanhSach, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.errProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
