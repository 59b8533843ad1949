Partial Public Class QuaTrinhKyLuatForm
    Inherits TELDARA.CoreLib.FormBase16

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QuaTrinhKyLuatForm))
        Me.InquiryLineBtn = New System.Windows.Forms.ToolStripButton()
        Me.StripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.CreateBtn = New System.Windows.Forms.ToolStripButton()
        Me.StripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.InquiryColBtn = New System.Windows.Forms.ToolStripButton()
        Me.AddLineBtn = New System.Windows.Forms.ToolStripButton()
        Me.CopyLineBtn = New System.Windows.Forms.ToolStripButton()
        Me.DeleteLineBtn = New System.Windows.Forms.ToolStripButton()
        Me.SaveBtn = New System.Windows.Forms.ToolStripButton()
        Me.CancelBtn = New System.Windows.Forms.ToolStripButton()
        Me.RefreshBtn = New System.Windows.Forms.ToolStripButton()
        Me.HelpBtn = New System.Windows.Forms.ToolStripButton()
        Me.OrgIDText = New TELDARA.Controls.BitsComboBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.PersonCodeText = New TELDARA.Controls.SearchBox()
        Me.PersonCodeLabel = New System.Windows.Forms.Label()
        Me.LuIDText = New TELDARA.Controls.SearchBox()
        Me.LuLabel = New System.Windows.Forms.Label()
        Me.ChucVuIDText = New TELDARA.Controls.SearchBox()
        Me.ChucVuLabel = New System.Windows.Forms.Label()
        Me.NgaySinhText = New TELDARA.Controls.DateTimePicker()
        Me.NgaySinhLabel = New System.Windows.Forms.Label()
        Me.HoVaTenText = New TELDARA.Controls.SearchBox()
        Me.HoVaTenLabel = New System.Windows.Forms.Label()
        Me.DieuDongIsCheckBox = New TELDARA.Controls.BitsCheckBox()
        Me.GridLookup1 = New TELDARA.Controls.GridControl()
        Me.NhomLuonLabel = New System.Windows.Forms.Label()
        Me.MainToolbar = New TELDARA.Controls.ToolStripEx()
        Me.EditToolbar = New TELDARA.Controls.ToolStripEx()
        Me.NguoiDUyetText = New TELDARA.Controls.BitsTextBox()
        Me.NgayPheDuyetText = New TELDARA.Controls.DateTimePicker()
        Me.NgayPheDuyetLabel = New System.Windows.Forms.Label()
        Me.PheDuyetIsCheckBox = New TELDARA.Controls.BitsCheckBox()
        Me.GridLookup2 = New TELDARA.Controls.GridControl()
        Me.GridLookup3 = New TELDARA.Controls.GridControl()
        Me.NguoiKyDuyetText = New TELDARA.Controls.BitsTextBox()
        Me.ngaycapdangvienText = New TELDARA.Controls.DateTimePicker()
        Me.NgaycapdangvienLabel = New System.Windows.Forms.Label()
        Me.NgayYeuDoanKetNapText = New TELDARA.Controls.DateTimePicker()
        Me.NgayYeuDoanKetNapLabel = New System.Windows.Forms.Label()
        Me.NamVaoDoanText = New TELDARA.Controls.BitsTextBox()
        Me.NamVaoDoanLabel = New System.Windows.Forms.Label()
        Me.NgayKetNapDangText = New TELDARA.Controls.DateTimePicker()
        Me.NgayKetNapDangLabel = New System.Windows.Forms.Label()
        Me.NamVaoDangText = New TELDARA.Controls.BitsTextBox()
        Me.NamVaoDangLabel = New System.Windows.Forms.Label()
        Me.QuocTichIDText = New TELDARA.Controls.SearchBox()
        Me.QuocTichLabel = New System.Windows.Forms.Label()
        Me.QueQuanText = New TELDARA.Controls.SearchBox()
        Me.QueQuanLabel = New System.Windows.Forms.Label()
        Me.DanTocIDText = New TELDARA.Controls.SearchBox()
        Me.DanTocLabel = New System.Windows.Forms.Label()
        Me.GhiChuThemText = New TELDARA.Controls.BitsTextBox()
        Me.GhiChuThemLabel = New System.Windows.Forms.Label()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'InquiryLineBtn
        '
        Me.InquiryLineBtn.AutoToolTip = False
        Me.InquiryLineBtn.Image = CType(resources.GetObject("InquiryLineBtn.Image"), System.Drawing.Image)
        Me.InquiryLineBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.InquiryLineBtn.Name = "InquiryLineBtn"
        Me.InquiryLineBtn.Size = New System.Drawing.Size(23, 22)
        Me.InquiryLineBtn.ToolTipText = "Tra theo điều kiện dữ liệu ở chi tiết (Ctrl + L)"
        '
        'StripSeparator3
        '
        Me.StripSeparator3.Name = "StripSeparator3"
        Me.StripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'CreateBtn
        '
        Me.CreateBtn.AutoToolTip = False
        Me.CreateBtn.Image = CType(resources.GetObject("CreateBtn.Image"), System.Drawing.Image)
        Me.CreateBtn.Name = "CreateBtn"
        Me.CreateBtn.Size = New System.Drawing.Size(66, 22)
        '
        'StripSeparator13
        '
        Me.StripSeparator13.Name = "StripSeparator13"
        Me.StripSeparator13.Size = New System.Drawing.Size(6, 25)
        '
        'InquiryColBtn
        '
        Me.InquiryColBtn.AutoToolTip = False
        Me.InquiryColBtn.Image = CType(resources.GetObject("InquiryColBtn.Image"), System.Drawing.Image)
        Me.InquiryColBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.InquiryColBtn.Name = "InquiryColBtn"
        Me.InquiryColBtn.Size = New System.Drawing.Size(23, 22)
        Me.InquiryColBtn.ToolTipText = "Tra theo điều kiện dữ liệu ở ràng buộc (Ctrl + F)"
        '
        'AddLineBtn
        '
        Me.AddLineBtn.AutoToolTip = False
        Me.AddLineBtn.Image = CType(resources.GetObject("AddLineBtn.Image"), System.Drawing.Image)
        Me.AddLineBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AddLineBtn.Name = "AddLineBtn"
        Me.AddLineBtn.Size = New System.Drawing.Size(23, 22)
        Me.AddLineBtn.ToolTipText = "Thêm dòng (Ctrl + A)"
        '
        'CopyLineBtn
        '
        Me.CopyLineBtn.AutoToolTip = False
        Me.CopyLineBtn.Image = CType(resources.GetObject("CopyLineBtn.Image"), System.Drawing.Image)
        Me.CopyLineBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CopyLineBtn.Name = "CopyLineBtn"
        Me.CopyLineBtn.Size = New System.Drawing.Size(23, 22)
        Me.CopyLineBtn.ToolTipText = "Sao chép dòng (Ctrl + T)"
        '
        'DeleteLineBtn
        '
        Me.DeleteLineBtn.AutoToolTip = False
        Me.DeleteLineBtn.Image = CType(resources.GetObject("DeleteLineBtn.Image"), System.Drawing.Image)
        Me.DeleteLineBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DeleteLineBtn.Name = "DeleteLineBtn"
        Me.DeleteLineBtn.Size = New System.Drawing.Size(23, 22)
        Me.DeleteLineBtn.ToolTipText = "Xóa dòng (Ctrl + D)"
        '
        'SaveBtn
        '
        Me.SaveBtn.AutoToolTip = False
        Me.SaveBtn.Image = CType(resources.GetObject("SaveBtn.Image"), System.Drawing.Image)
        Me.SaveBtn.Name = "SaveBtn"
        Me.SaveBtn.Size = New System.Drawing.Size(57, 22)
        '
        'CancelBtn
        '
        Me.CancelBtn.AutoToolTip = False
        Me.CancelBtn.Image = CType(resources.GetObject("CancelBtn.Image"), System.Drawing.Image)
        Me.CancelBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(53, 22)
        '
        'RefreshBtn
        '
        Me.RefreshBtn.AutoToolTip = False
        Me.RefreshBtn.Image = CType(resources.GetObject("RefreshBtn.Image"), System.Drawing.Image)
        Me.RefreshBtn.Name = "RefreshBtn"
        Me.RefreshBtn.Size = New System.Drawing.Size(66, 22)
        '
        'HelpBtn
        '
        Me.HelpBtn.AutoToolTip = False
        Me.HelpBtn.Image = CType(resources.GetObject("HelpBtn.Image"), System.Drawing.Image)
        Me.HelpBtn.Name = "HelpBtn"
        Me.HelpBtn.Size = New System.Drawing.Size(71, 22)
        '
        'OrgIDText
        '
        Me.OrgIDText.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.Underline
        Me.OrgIDText.ChildLength = 0
        Me.OrgIDText.CodeBasedValue = TELDARA.Controls.BitsComboBox.enmCodeBasedValue.Code
        Me.OrgIDText.ColumnCodeBasedValue = 0
        Me.OrgIDText.ColumnKey = 1
        Me.OrgIDText.ColumnValue = 2
        Me.OrgIDText.CurrentValue = Nothing
        Me.OrgIDText.CustomFormat = TELDARA.Controls.BitsComboBox.enmCustomFormat.CodeOnly
        Me.OrgIDText.CutLeadingChar = ""
        Me.OrgIDText.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataView
        Me.OrgIDText.DataTextField = Nothing
        Me.OrgIDText.DataValueField = Nothing
        Me.OrgIDText.DocumentResult = CType(resources.GetObject("OrgIDText.DocumentResult"), System.Data.DataSet)
        Me.OrgIDText.DocumentSource = ""
        Me.OrgIDText.EnabledIndexChanged = Nothing
        Me.OrgIDText.FormattingEnabled = True
        Me.OrgIDText.IDTextBox = Nothing
        Me.ErrorProvider1.SetIconAlignment(Me.OrgIDText, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.OrgIDText.IsBindNothingIfSourceNull = True
        Me.OrgIDText.IsShowCheckBoxes = False
        Me.OrgIDText.IsValueCode = True
        Me.OrgIDText.Location = New System.Drawing.Point(4, 40)
        Me.OrgIDText.Name = "OrgIDText"
        Me.OrgIDText.NullItem = False
        Me.OrgIDText.Permission = ""
        Me.OrgIDText.RemovePrefix = ""
        Me.OrgIDText.SelectCol = Nothing
        Me.OrgIDText.SelectColItemCode = Nothing
        Me.OrgIDText.Size = New System.Drawing.Size(192, 20)
        Me.OrgIDText.SortExpress = ""
        Me.OrgIDText.SuppressCheck = True
        Me.OrgIDText.TabIndex = 0
        Me.OrgIDText.TableNumber = Nothing
        Me.OrgIDText.TextBoxBorderStyle = TELDARA.Controls.BitsTextBox.enmBorderStyle.None
        Me.OrgIDText.ValueMember = Nothing
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'PersonCodeText
        '
        Me.PersonCodeText.AccessibleDescription = "SearchBox:PersonID;Searching:TELDARA.HRM_Search.sp_Search_dmCanBo"
        Me.PersonCodeText.AutoProcess = Nothing
        Me.PersonCodeText.BorderStyleControl = TELDARA.Controls.SearchBox.enmBorderStyleControl.None
        Me.PersonCodeText.CodeSearch = False
        Me.PersonCodeText.Column3Code = True
        Me.PersonCodeText.ColumnCurrency = 0
        Me.PersonCodeText.ColumnDescription = 1
        Me.PersonCodeText.ColumnTernaryValue = -1
        Me.PersonCodeText.CurrentColumn2Value = ""
        Me.PersonCodeText.CurrentColumn3Value = Nothing
        Me.PersonCodeText.CurrentColumnDescriptionValue = ""
        Me.PersonCodeText.CurrentColumnNo = 0
        Me.PersonCodeText.CurrentColumnValue = ""
        Me.PersonCodeText.DisabledFilter = True
        Me.PersonCodeText.DisableFilterMode = False
        Me.PersonCodeText.DisplayColumns = Nothing
        Me.PersonCodeText.EntryMode = False
        Me.PersonCodeText.FilterCol1 = ""
        Me.PersonCodeText.FilterCol2 = ""
        Me.PersonCodeText.FilterCol3 = ""
        Me.PersonCodeText.FilterColDescription = ""
        Me.PersonCodeText.FilterColumn = ""
        Me.PersonCodeText.Location = New System.Drawing.Point(4, 68)
        Me.PersonCodeText.LoDParent = Nothing
        Me.PersonCodeText.MergeID = False
        Me.PersonCodeText.Name = "PersonCodeText"
        Me.PersonCodeText.NoFilterMoving = Nothing
        Me.PersonCodeText.ParentSubList = Nothing
        Me.PersonCodeText.Parity = CType(resources.GetObject("PersonCodeText.Parity"), System.Data.DataSet)
        Me.PersonCodeText.PopupWindow = 4
        Me.PersonCodeText.PopupWidth = 216
        Me.PersonCodeText.RelationFilterMode = Nothing
        Me.PersonCodeText.ReturnObjects = Nothing
        Me.PersonCodeText.ScreenId = Nothing
        Me.PersonCodeText.SearchOnEnter = False
        Me.PersonCodeText.SearchOnSpace = False
        Me.PersonCodeText.Searching = CType(resources.GetObject("PersonCodeText.Searching"), System.Data.DataSet)
        Me.PersonCodeText.Size = New System.Drawing.Size(216, 435)
        Me.PersonCodeText.SqlColumnNo = Nothing
        Me.PersonCodeText.SubList = Nothing
        Me.PersonCodeText.SuppressCheck = True
        Me.PersonCodeText.SwitchViewMode = Nothing
        Me.PersonCodeText.TableNumber = Nothing
        Me.PersonCodeText.UseSourceArchitect = False
        '
        'PersonCodeLabel
        '
        Me.PersonCodeLabel.Location = New System.Drawing.Point(7, 51)
        Me.PersonCodeLabel.Name = "PersonCodeLabel"
        Me.PersonCodeLabel.Size = New System.Drawing.Size(100, 16)
        Me.PersonCodeLabel.TabIndex = 100
        Me.PersonCodeLabel.Text = "Mã cán bộ"
        Me.PersonCodeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LuIDText
        '
        Me.LuIDText.AccessibleDescription = "SearchBox:LuID;Searching:TELDARA.HRM_Search.sp_Search_Lu"
        Me.LuIDText.AutoProcess = Nothing
        Me.LuIDText.BorderStyleControl = TELDARA.Controls.SearchBox.enmBorderStyleControl.None
        Me.ErrorProvider1.SetIconAlignment(Me.LuIDText, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.LuIDText.LinkColorLeft = System.Drawing.Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.LuIDText.LinkColorRight = System.Drawing.Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.LuIDText.Location = New System.Drawing.Point(4, 95)
        Me.LuIDText.MaximumSize = New System.Drawing.Size(0, 21)
        Me.LuIDText.MinimumSize = New System.Drawing.Size(0, 21)
        Me.LuIDText.Name = "LuIDText"
        Me.LuIDText.Parity = Nothing
        Me.LuIDText.Searching = CType(resources.GetObject("LuIDText.Searching"), System.Data.DataSet)
        Me.LuIDText.Size = New System.Drawing.Size(146, 21)
        Me.LuIDText.SuppressCheck = True
        Me.LuIDText.TabIndex = 1
        Me.LuIDText.UseGrid = True
        '
        'LuLabel
        '
        Me.LuLabel.Location = New System.Drawing.Point(7, 78)
        Me.LuLabel.Name = "LuLabel"
        Me.LuLabel.Size = New System.Drawing.Size(100, 16)
        Me.LuLabel.TabIndex = 100
        Me.LuLabel.Text = "Lữ"
        Me.LuLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ChucVuIDText
        '
        Me.ChucVuIDText.AccessibleDescription = "SearchBox:LuID;Searching:TELDARA.HRM_Search.sp_Search_Lu"
        Me.ChucVuIDText.AutoProcess = Nothing
        Me.ChucVuIDText.BorderStyleControl = TELDARA.Controls.SearchBox.enmBorderStyleControl.None
        Me.ErrorProvider1.SetIconAlignment(Me.ChucVuIDText, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.ChucVuIDText.LinkColorLeft = System.Drawing.Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.ChucVuIDText.LinkColorRight = System.Drawing.Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.ChucVuIDText.Location = New System.Drawing.Point(4, 122)
        Me.ChucVuIDText.MaximumSize = New System.Drawing.Size(0, 21)
        Me.ChucVuIDText.MinimumSize = New System.Drawing.Size(0, 21)
        Me.ChucVuIDText.Name = "ChucVuIDText"
        Me.ChucVuIDText.Parity = Nothing
        Me.ChucVuIDText.Searching = CType(resources.GetObject("ChucVuIDText.Searching"), System.Data.DataSet)
        Me.ChucVuIDText.Size = New System.Drawing.Size(146, 21)
        Me.ChucVuIDText.SuppressCheck = True
        Me.ChucVuIDText.TabIndex = 1
        Me.ChucVuIDText.UseGrid = True
        '
        'ChucVuLabel
        '
        Me.ChucVuLabel.Location = New System.Drawing.Point(7, 105)
        Me.ChucVuLabel.Name = "ChucVuLabel"
        Me.ChucVuLabel.Size = New System.Drawing.Size(100, 16)
        Me.ChucVuLabel.TabIndex = 100
        Me.ChucVuLabel.Text = "Chức vụ"
        Me.ChucVuLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NgaySinhText
        '
        Me.NgaySinhText.CalendarAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NgaySinhText.CalendarFromTodayOfset = 0
        Me.NgaySinhText.CalenderOffset = New System.Drawing.Size(0, 0)
        Me.NgaySinhText.CalenderShowAnimate = False
        Me.NgaySinhText.CalenderShowCloseButton = True
        Me.NgaySinhText.Checked = True
        Me.NgaySinhText.CustomFormat = "dd/MM/yyyy"
        Me.NgaySinhText.DateFormat = TELDARA.Controls.DateTimePicker.enmdateFormat.dd_MM_yyyy
        Me.NgaySinhText.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.ErrorProvider1.SetIconAlignment(Me.NgaySinhText, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.NgaySinhText.IncreaseDayChangingSpeedFactor = 5
        Me.NgaySinhText.Location = New System.Drawing.Point(4, 149)
        Me.NgaySinhText.MaximumDatePicker = Nothing
        Me.NgaySinhText.MaximumSize = New System.Drawing.Size(90, 20)
        Me.NgaySinhText.MaxLength = 10
        Me.NgaySinhText.MinimumDatePicker = Nothing
        Me.NgaySinhText.MinimumSize = New System.Drawing.Size(90, 20)
        Me.NgaySinhText.Name = "NgaySinhText"
        Me.NgaySinhText.NullText = ""
        Me.NgaySinhText.Required = False
        Me.NgaySinhText.Size = New System.Drawing.Size(90, 20)
        Me.NgaySinhText.SuppressCheck = True
        Me.NgaySinhText.TabIndex = 3
        Me.NgaySinhText.TextValue = ""
        Me.NgaySinhText.Value = New Date(2017, 3, 24, 0, 0, 0, 0)
        Me.NgaySinhText.ValueDay = 0
        Me.NgaySinhText.ValueDayOfWeek = 0
        Me.NgaySinhText.ValueMonth = 0
        Me.NgaySinhText.ValueYear = 0
        '
        'NgaySinhLabel
        '
        Me.NgaySinhLabel.Location = New System.Drawing.Point(7, 132)
        Me.NgaySinhLabel.Name = "NgaySinhLabel"
        Me.NgaySinhLabel.Size = New System.Drawing.Size(100, 16)
        Me.NgaySinhLabel.TabIndex = 100
        Me.NgaySinhLabel.Text = "Ngày sinh"
        Me.NgaySinhLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'HoVaTenText
        '
        Me.HoVaTenText.AccessibleDescription = "SearchBox:LuID;Searching:TELDARA.HRM_Search.sp_Search_Lu"
        Me.HoVaTenText.AutoProcess = Nothing
        Me.HoVaTenText.BorderStyleControl = TELDARA.Controls.SearchBox.enmBorderStyleControl.None
        Me.ErrorProvider1.SetIconAlignment(Me.HoVaTenText, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.HoVaTenText.LinkColorLeft = System.Drawing.Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.HoVaTenText.LinkColorRight = System.Drawing.Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.HoVaTenText.Location = New System.Drawing.Point(4, 176)
        Me.HoVaTenText.MaximumSize = New System.Drawing.Size(0, 21)
        Me.HoVaTenText.MinimumSize = New System.Drawing.Size(0, 21)
        Me.HoVaTenText.Name = "HoVaTenText"
        Me.HoVaTenText.Parity = Nothing
        Me.HoVaTenText.Searching = CType(resources.GetObject("HoVaTenText.Searching"), System.Data.DataSet)
        Me.HoVaTenText.Size = New System.Drawing.Size(146, 21)
        Me.HoVaTenText.SuppressCheck = True
        Me.HoVaTenText.TabIndex = 1
        Me.HoVaTenText.UseGrid = True
        '
        'HoVaTenLabel
        '
        Me.HoVaTenLabel.Location = New System.Drawing.Point(7, 159)
        Me.HoVaTenLabel.Name = "HoVaTenLabel"
        Me.HoVaTenLabel.Size = New System.Drawing.Size(100, 16)
        Me.HoVaTenLabel.TabIndex = 100
        Me.HoVaTenLabel.Text = "Họ và tên"
        Me.HoVaTenLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DieuDongIsCheckBox
        '
        Me.DieuDongIsCheckBox.BorderStyle = TELDARA.Controls.BitsCheckBox.enmBorderStyle.None
        Me.DieuDongIsCheckBox.Checked = False
        Me.DieuDongIsCheckBox.CheckedBackColor = System.Drawing.SystemColors.Control
        Me.DieuDongIsCheckBox.FormattingEnabled = True
        Me.DieuDongIsCheckBox.Location = New System.Drawing.Point(4, 203)
        Me.DieuDongIsCheckBox.Name = "DieuDongIsCheckBox"
        Me.DieuDongIsCheckBox.Size = New System.Drawing.Size(548, 176)
        Me.DieuDongIsCheckBox.SumValue = 0
        Me.DieuDongIsCheckBox.TabIndex = 4
        '
        'GridLookup1
        '
        Me.GridLookup1.AllowUserToAddRows = False
        Me.GridLookup1.AllowUserToDeleteRows = False
        Me.GridLookup1.AllowUserToResizeRows = False
        Me.GridLookup1.AuditLog = Nothing
        Me.GridLookup1.AutoResizeColumn = False
        Me.GridLookup1.BeforeEditCellAutoActionDelete = False
        Me.GridLookup1.BeforeEditCellStyle = System.Drawing.Color.Empty
        Me.GridLookup1.ColumnToSort = Nothing
        Me.GridLookup1.CompletedValue = Nothing
        Me.GridLookup1.CopyCellStyle = CType(resources.GetObject("GridLookup1.CopyCellStyle"), System.Data.DataSet)
        Me.GridLookup1.CultureType = TELDARA.Controls.GridControl.enmCultureType.CurrentCulture
        Me.GridLookup1.DecimalValue = False
        Me.GridLookup1.DeleteKeyAction = C1.Win.C1FlexGrid.KeyActionEnum.StartEdit
        Me.GridLookup1.EnableProportionalColumnSizing = True
        Me.GridLookup1.InquiryDataset = Nothing
        Me.GridLookup1.Location = New System.Drawing.Point(4, 68)
        Me.GridLookup1.Name = "GridLookup1"
        Me.GridLookup1.Raws = Nothing
        Me.GridLookup1.Rid = ""
        Me.GridLookup1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.GridLookup1.ShowCellStyle = CType(resources.GetObject("GridLookup1.ShowCellStyle"), System.Data.DataSet)
        Me.GridLookup1.Size = New System.Drawing.Size(216, 435)
        Me.GridLookup1.TabIndex = 0
        '
        'NhomLuonLabel
        '
        Me.NhomLuonLabel.AutoSize = True
        Me.NhomLuonLabel.Location = New System.Drawing.Point(6, 51)
        Me.NhomLuonLabel.Name = "NhomLuonLabel"
        Me.NhomLuonLabel.Size = New System.Drawing.Size(102, 13)
        Me.NhomLuonLabel.TabIndex = 100
        Me.NhomLuonLabel.Text = "Tổ chức"
        Me.NhomLuonLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MainToolbar
        '
        Me.MainToolbar.Dock = System.Windows.Forms.DockStyle.None
        Me.MainToolbar.Location = New System.Drawing.Point(0, 0)
        Me.MainToolbar.Name = "MainToolbar"
        Me.MainToolbar.Size = New System.Drawing.Size(640, 25)
        Me.MainToolbar.TabIndex = 101
        '
        'EditToolbar
        '
        Me.EditToolbar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.EditToolbar.Location = New System.Drawing.Point(0, 518)
        Me.EditToolbar.Name = "EditToolbar"
        Me.EditToolbar.Size = New System.Drawing.Size(640, 25)
        Me.EditToolbar.TabIndex = 101
        '
        'NguoiDUyetText
        '
        Me.NguoiDUyetText.BorderStyle = TELDARA.Controls.BitsTextBox.enmBorderStyle.None
        Me.NguoiDUyetText.Filter = Nothing
        Me.NguoiDUyetText.Location = New System.Drawing.Point(4, 68)
        Me.NguoiDUyetText.MaxLength = 0
        Me.NguoiDUyetText.Name = "NguoiDUyetText"
        Me.NguoiDUyetText.PasswordChar = Microsoft.VisualBasic.ChrW(0)
        Me.NguoiDUyetText.ScreenId = ""
        Me.NguoiDUyetText.Size = New System.Drawing.Size(218, 22)
        Me.NguoiDUyetText.SuppressCheck = True
        Me.NguoiDUyetText.TabIndex = 101
        '
        'NgayPheDuyetText
        '
        Me.NgayPheDuyetText.CalendarAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NgayPheDuyetText.CalendarFromTodayOfset = 0
        Me.NgayPheDuyetText.CalenderOffset = New System.Drawing.Size(0, 0)
        Me.NgayPheDuyetText.CalenderShowAnimate = False
        Me.NgayPheDuyetText.CalenderShowCloseButton = True
        Me.NgayPheDuyetText.Checked = True
        Me.NgayPheDuyetText.CustomFormat = "dd/MM/yyyy"
        Me.NgayPheDuyetText.DateFormat = TELDARA.Controls.DateTimePicker.enmdateFormat.dd_MM_yyyy
        Me.NgayPheDuyetText.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.NgayPheDuyetText.IncreaseDayChangingSpeedFactor = 5
        Me.NgayPheDuyetText.Location = New System.Drawing.Point(4, 40)
        Me.NgayPheDuyetText.MaximumDatePicker = Nothing
        Me.NgayPheDuyetText.MaximumSize = New System.Drawing.Size(90, 20)
        Me.NgayPheDuyetText.MaxLength = 10
        Me.NgayPheDuyetText.MinimumDatePicker = Nothing
        Me.NgayPheDuyetText.MinimumSize = New System.Drawing.Size(90, 20)
        Me.NgayPheDuyetText.Name = "NgayPheDuyetText"
        Me.NgayPheDuyetText.NullText = ""
        Me.NgayPheDuyetText.Required = False
        Me.NgayPheDuyetText.Size = New System.Drawing.Size(90, 20)
        Me.NgayPheDuyetText.SuppressCheck = True
        Me.NgayPheDuyetText.TabIndex = 100
        Me.NgayPheDuyetText.TextValue = ""
        Me.NgayPheDuyetText.Value = New Date(2017, 3, 24, 0, 0, 0, 0)
        Me.NgayPheDuyetText.ValueDay = 0
        Me.NgayPheDuyetText.ValueDayOfWeek = 0
        Me.NgayPheDuyetText.ValueMonth = 0
        Me.NgayPheDuyetText.ValueYear = 0
        '
        'NgayPheDuyetLabel
        '
        Me.NgayPheDuyetLabel.Location = New System.Drawing.Point(-63, 51)
        Me.NgayPheDuyetLabel.Name = "NgayPheDuyetLabel"
        Me.NgayPheDuyetLabel.Size = New System.Drawing.Size(100, 16)
        Me.NgayPheDuyetLabel.TabIndex = 100
        Me.NgayPheDuyetLabel.Text = "Ngày phê duyệt"
        Me.NgayPheDuyetLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PheDuyetIsCheckBox
        '
        Me.PheDuyetIsCheckBox.BorderStyle = TELDARA.Controls.BitsCheckBox.enmBorderStyle.None
        Me.PheDuyetIsCheckBox.Checked = False
        Me.PheDuyetIsCheckBox.CheckedBackColor = System.Drawing.SystemColors.Control
        Me.PheDuyetIsCheckBox.FormattingEnabled = True
        Me.PheDuyetIsCheckBox.Location = New System.Drawing.Point(4, 203)
        Me.PheDuyetIsCheckBox.Name = "PheDuyetIsCheckBox"
        Me.PheDuyetIsCheckBox.Size = New System.Drawing.Size(548, 244)
        Me.PheDuyetIsCheckBox.SumValue = 0
        Me.PheDuyetIsCheckBox.TabIndex = 3
        '
        'GridLookup2
        '
        Me.GridLookup2.AllowUserToAddRows = False
        Me.GridLookup2.AllowUserToDeleteRows = False
        Me.GridLookup2.AllowUserToResizeRows = False
        Me.GridLookup2.AuditLog = Nothing
        Me.GridLookup2.AutoResizeColumn = False
        Me.GridLookup2.BeforeEditCellAutoActionDelete = False
        Me.GridLookup2.BeforeEditCellStyle = System.Drawing.Color.Empty
        Me.GridLookup2.ColumnToSort = Nothing
        Me.GridLookup2.CompletedValue = Nothing
        Me.GridLookup2.CopyCellStyle = CType(resources.GetObject("GridLookup2.CopyCellStyle"), System.Data.DataSet)
        Me.GridLookup2.CultureType = TELDARA.Controls.GridControl.enmCultureType.CurrentCulture
        Me.GridLookup2.DecimalValue = False
        Me.GridLookup2.DeleteKeyAction = C1.Win.C1FlexGrid.KeyActionEnum.StartEdit
        Me.GridLookup2.EnableProportionalColumnSizing = True
        Me.GridLookup2.InquiryDataset = Nothing
        Me.GridLookup2.Location = New System.Drawing.Point(4, 68)
        Me.GridLookup2.Name = "GridLookup2"
        Me.GridLookup2.Raws = Nothing
        Me.GridLookup2.Rid = ""
        Me.GridLookup2.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.GridLookup2.ShowCellStyle = CType(resources.GetObject("GridLookup2.ShowCellStyle"), System.Data.DataSet)
        Me.GridLookup2.Size = New System.Drawing.Size(216, 435)
        Me.GridLookup2.TabIndex = 0
        '
        'GridLookup3
        '
        Me.GridLookup3.AllowUserToAddRows = False
        Me.GridLookup3.AllowUserToDeleteRows = False
        Me.GridLookup3.AllowUserToResizeRows = False
        Me.GridLookup3.AuditLog = Nothing
        Me.GridLookup3.AutoResizeColumn = False
        Me.GridLookup3.BeforeEditCellAutoActionDelete = False
        Me.GridLookup3.BeforeEditCellStyle = System.Drawing.Color.Empty
        Me.GridLookup3.ColumnToSort = Nothing
        Me.GridLookup3.CompletedValue = Nothing
        Me.GridLookup3.CopyCellStyle = CType(resources.GetObject("GridLookup3.CopyCellStyle"), System.Data.DataSet)
        Me.GridLookup3.CultureType = TELDARA.Controls.GridControl.enmCultureType.CurrentCulture
        Me.GridLookup3.DecimalValue = False
        Me.GridLookup3.DeleteKeyAction = C1.Win.C1FlexGrid.KeyActionEnum.StartEdit
        Me.GridLookup3.EnableProportionalColumnSizing = True
        Me.GridLookup3.InquiryDataset = Nothing
        Me.GridLookup3.Location = New System.Drawing.Point(4, 68)
        Me.GridLookup3.Name = "GridLookup3"
        Me.GridLookup3.Raws = Nothing
        Me.GridLookup3.Rid = ""
        Me.GridLookup3.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.GridLookup3.ShowCellStyle = CType(resources.GetObject("GridLookup3.ShowCellStyle"), System.Data.DataSet)
        Me.GridLookup3.Size = New System.Drawing.Size(216, 435)
        Me.GridLookup3.TabIndex = 0
        '
        'NguoiKyDuyetText
        '
        Me.NguoiKyDuyetText.BorderStyle = TELDARA.Controls.BitsTextBox.enmBorderStyle.None
        Me.NguoiKyDuyetText.Filter = Nothing
        Me.NguoiKyDuyetText.Location = New System.Drawing.Point(4, 68)
        Me.NguoiKyDuyetText.MaxLength = 0
        Me.NguoiKyDuyetText.Name = "NguoiKyDuyetText"
        Me.NguoiKyDuyetText.PasswordChar = Microsoft.VisualBasic.ChrW(0)
        Me.NguoiKyDuyetText.ScreenId = ""
        Me.NguoiKyDuyetText.Size = New System.Drawing.Size(218, 22)
        Me.NguoiKyDuyetText.SuppressCheck = True
        Me.NguoiKyDuyetText.TabIndex = 101
        '
        'ngaycapdangvienText
        '
        Me.ngaycapdangvienText.CalendarAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ngaycapdangvienText.CalendarFromTodayOfset = 0
        Me.ngaycapdangvienText.CalenderOffset = New System.Drawing.Size(0, 0)
        Me.ngaycapdangvienText.CalenderShowAnimate = False
        Me.ngaycapdangvienText.CalenderShowCloseButton = True
        Me.ngaycapdangvienText.Checked = True
        Me.ngaycapdangvienText.CustomFormat = "dd/MM/yyyy"
        Me.ngaycapdangvienText.DateFormat = TELDARA.Controls.DateTimePicker.enmdateFormat.dd_MM_yyyy
        Me.ngaycapdangvienText.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.ngaycapdangvienText.IncreaseDayChangingSpeedFactor = 5
        Me.ngaycapdangvienText.Location = New System.Drawing.Point(4, 40)
        Me.ngaycapdangvienText.MaximumDatePicker = Nothing
        Me.ngaycapdangvienText.MaximumSize = New System.Drawing.Size(90, 20)
        Me.ngaycapdangvienText.MaxLength = 10
        Me.ngaycapdangvienText.MinimumDatePicker = Nothing
        Me.ngaycapdangvienText.MinimumSize = New System.Drawing.Size(90, 20)
        Me.ngaycapdangvienText.Name = "ngaycapdangvienText"
        Me.ngaycapdangvienText.NullText = ""
        Me.ngaycapdangvienText.Required = False
        Me.ngaycapdangvienText.Size = New System.Drawing.Size(90, 20)
        Me.ngaycapdangvienText.SuppressCheck = True
        Me.ngaycapdangvienText.TabIndex = 100
        Me.ngaycapdangvienText.TextValue = ""
        Me.ngaycapdangvienText.Value = New Date(2017, 3, 24, 0, 0, 0, 0)
        Me.ngaycapdangvienText.ValueDay = 0
        Me.ngaycapdangvienText.ValueDayOfWeek = 0
        Me.ngaycapdangvienText.ValueMonth = 0
        Me.ngaycapdangvienText.ValueYear = 0
        '
        'NgaycapdangvienLabel
        '
        Me.NgaycapdangvienLabel.Location = New System.Drawing.Point(-63, 51)
        Me.NgaycapdangvienLabel.Name = "NgaycapdangvienLabel"
        Me.NgaycapdangvienLabel.Size = New System.Drawing.Size(100, 16)
        Me.NgaycapdangvienLabel.TabIndex = 100
        Me.NgaycapdangvienLabel.Text = "Ngày cấp đảng viên"
        Me.NgaycapdangvienLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NgayYeuDoanKetNapText
        '
        Me.NgayYeuDoanKetNapText.CalendarAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NgayYeuDoanKetNapText.CalendarFromTodayOfset = 0
        Me.NgayYeuDoanKetNapText.CalenderOffset = New System.Drawing.Size(0, 0)
        Me.NgayYeuDoanKetNapText.CalenderShowAnimate = False
        Me.NgayYeuDoanKetNapText.CalenderShowCloseButton = True
        Me.NgayYeuDoanKetNapText.Checked = True
        Me.NgayYeuDoanKetNapText.CustomFormat = "dd/MM/yyyy"
        Me.NgayYeuDoanKetNapText.DateFormat = TELDARA.Controls.DateTimePicker.enmdateFormat.dd_MM_yyyy
        Me.NgayYeuDoanKetNapText.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.NgayYeuDoanKetNapText.IncreaseDayChangingSpeedFactor = 5
        Me.NgayYeuDoanKetNapText.Location = New System.Drawing.Point(118, 93)
        Me.NgayYeuDoanKetNapText.MaximumDatePicker = Nothing
        Me.NgayYeuDoanKetNapText.MaximumSize = New System.Drawing.Size(90, 20)
        Me.NgayYeuDoanKetNapText.MaxLength = 10
        Me.NgayYeuDoanKetNapText.MinimumDatePicker = Nothing
        Me.NgayYeuDoanKetNapText.MinimumSize = New System.Drawing.Size(90, 20)
        Me.NgayYeuDoanKetNapText.Name = "NgayYeuDoanKetNapText"
        Me.NgayYeuDoanKetNapText.NullText = ""
        Me.NgayYeuDoanKetNapText.Required = False
        Me.NgayYeuDoanKetNapText.Size = New System.Drawing.Size(90, 20)
        Me.NgayYeuDoanKetNapText.SuppressCheck = True
        Me.NgayYeuDoanKetNapText.TabIndex = 101
        Me.NgayYeuDoanKetNapText.TextValue = ""
        Me.NgayYeuDoanKetNapText.Value = New Date(2017, 3, 24, 0, 0, 0, 0)
        Me.NgayYeuDoanKetNapText.ValueDay = 0
        Me.NgayYeuDoanKetNapText.ValueDayOfWeek = 0
        Me.NgayYeuDoanKetNapText.ValueMonth = 0
        Me.NgayYeuDoanKetNapText.ValueYear = 0
        '
        'NgayYeuDoanKetNapLabel
        '
        Me.NgayYeuDoanKetNapLabel.Location = New System.Drawing.Point(6, 40)
        Me.NgayYeuDoanKetNapLabel.Name = "NgayYeuDoanKetNapLabel"
        Me.NgayYeuDoanKetNapLabel.Size = New System.Drawing.Size(102, 16)
        Me.NgayYeuDoanKetNapLabel.TabIndex = 100
        Me.NgayYeuDoanKetNapLabel.Text = "Ngày yêu đảng kết nạp"
        Me.NgayYeuDoanKetNapLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NamVaoDoanText
        '
        Me.NamVaoDoanText.BorderStyle = TELDARA.Controls.BitsTextBox.enmBorderStyle.None
        Me.NamVaoDoanText.Filter = Nothing
        Me.NamVaoDoanText.Location = New System.Drawing.Point(118, 121)
        Me.NamVaoDoanText.MaxLength = 0
        Me.NamVaoDoanText.Name = "NamVaoDoanText"
        Me.NamVaoDoanText.PasswordChar = Microsoft.VisualBasic.ChrW(0)
        Me.NamVaoDoanText.ScreenId = ""
        Me.NamVaoDoanText.Size = New System.Drawing.Size(90, 22)
        Me.NamVaoDoanText.SuppressCheck = True
        Me.NamVaoDoanText.TabIndex = 102
        '
        'NamVaoDoanLabel
        '
        Me.NamVaoDoanLabel.Location = New System.Drawing.Point(6, 121)
        Me.NamVaoDoanLabel.Name = "NamVaoDoanLabel"
        Me.NamVaoDoanLabel.Size = New System.Drawing.Size(102, 16)
        Me.NamVaoDoanLabel.TabIndex = 100
        Me.NamVaoDoanLabel.Text = "Năm vào đoàn"
        Me.NamVaoDoanLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NgayKetNapDangText
        '
        Me.NgayKetNapDangText.CalendarAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NgayKetNapDangText.CalendarFromTodayOfset = 0
        Me.NgayKetNapDangText.CalenderOffset = New System.Drawing.Size(0, 0)
        Me.NgayKetNapDangText.CalenderShowAnimate = False
        Me.NgayKetNapDangText.CalenderShowCloseButton = True
        Me.NgayKetNapDangText.Checked = True
        Me.NgayKetNapDangText.CustomFormat = "dd/MM/yyyy"
        Me.NgayKetNapDangText.DateFormat = TELDARA.Controls.DateTimePicker.enmdateFormat.dd_MM_yyyy
        Me.NgayKetNapDangText.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.NgayKetNapDangText.IncreaseDayChangingSpeedFactor = 5
        Me.NgayKetNapDangText.Location = New System.Drawing.Point(118, 148)
        Me.NgayKetNapDangText.MaximumDatePicker = Nothing
        Me.NgayKetNapDangText.MaximumSize = New System.Drawing.Size(90, 20)
        Me.NgayKetNapDangText.MaxLength = 10
        Me.NgayKetNapDangText.MinimumDatePicker = Nothing
        Me.NgayKetNapDangText.MinimumSize = New System.Drawing.Size(90, 20)
        Me.NgayKetNapDangText.Name = "NgayKetNapDangText"
        Me.NgayKetNapDangText.NullText = ""
        Me.NgayKetNapDangText.Required = False
        Me.NgayKetNapDangText.Size = New System.Drawing.Size(90, 20)
        Me.NgayKetNapDangText.SuppressCheck = True
        Me.NgayKetNapDangText.TabIndex = 103
        Me.NgayKetNapDangText.TextValue = ""
        Me.NgayKetNapDangText.Value = New Date(2017, 3, 24, 0, 0, 0, 0)
        Me.NgayKetNapDangText.ValueDay = 0
        Me.NgayKetNapDangText.ValueDayOfWeek = 0
        Me.NgayKetNapDangText.ValueMonth = 0
        Me.NgayKetNapDangText.ValueYear = 0
        '
        'NgayKetNapDangLabel
        '
        Me.NgayKetNapDangLabel.Location = New System.Drawing.Point(6, 148)
        Me.NgayKetNapDangLabel.Name = "NgayKetNapDangLabel"
        Me.NgayKetNapDangLabel.Size = New System.Drawing.Size(102, 16)
        Me.NgayKetNapDangLabel.TabIndex = 100
        Me.NgayKetNapDangLabel.Text = "Ngày kết nạp đảng"
        Me.NgayKetNapDangLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NamVaoDangText
        '
        Me.NamVaoDangText.BorderStyle = TELDARA.Controls.BitsTextBox.enmBorderStyle.None
        Me.NamVaoDangText.Filter = Nothing
        Me.NamVaoDangText.Location = New System.Drawing.Point(118, 176)
        Me.NamVaoDangText.MaxLength = 0
        Me.NamVaoDangText.Name = "NamVaoDangText"
        Me.NamVaoDangText.PasswordChar = Microsoft.VisualBasic.ChrW(0)
        Me.NamVaoDangText.ScreenId = ""
        Me.NamVaoDangText.Size = New System.Drawing.Size(90, 22)
        Me.NamVaoDangText.SuppressCheck = True
        Me.NamVaoDangText.TabIndex = 104
        '
        'NamVaoDangLabel
        '
        Me.NamVaoDangLabel.Location = New System.Drawing.Point(6, 176)
        Me.NamVaoDangLabel.Name = "NamVaoDangLabel"
        Me.NamVaoDangLabel.Size = New System.Drawing.Size(102, 16)
        Me.NamVaoDangLabel.TabIndex = 100
        Me.NamVaoDangLabel.Text = "Năm vào đảng"
        Me.NamVaoDangLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'QuocTichIDText
        '
        Me.QuocTichIDText.AccessibleDescription = "SearchBox:LuID;Searching:TELDARA.HRM_Search.sp_Search_Lu"
        Me.QuocTichIDText.AutoProcess = Nothing
        Me.QuocTichIDText.BorderStyleControl = TELDARA.Controls.SearchBox.enmBorderStyleControl.None
        Me.ErrorProvider1.SetIconAlignment(Me.QuocTichIDText, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.QuocTichIDText.LinkColorLeft = System.Drawing.Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.QuocTichIDText.LinkColorRight = System.Drawing.Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.QuocTichIDText.Location = New System.Drawing.Point(4, 203)
        Me.QuocTichIDText.MaximumSize = New System.Drawing.Size(0, 21)
        Me.QuocTichIDText.MinimumSize = New System.Drawing.Size(0, 21)
        Me.QuocTichIDText.Name = "QuocTichIDText"
        Me.QuocTichIDText.Parity = Nothing
        Me.QuocTichIDText.Searching = CType(resources.GetObject("QuocTichIDText.Searching"), System.Data.DataSet)
        Me.QuocTichIDText.Size = New System.Drawing.Size(146, 21)
        Me.QuocTichIDText.SuppressCheck = True
        Me.QuocTichIDText.TabIndex = 105
        Me.QuocTichIDText.UseGrid = True
        '
        'QuocTichLabel
        '
        Me.QuocTichLabel.Location = New System.Drawing.Point(7, 186)
        Me.QuocTichLabel.Name = "QuocTichLabel"
        Me.QuocTichLabel.Size = New System.Drawing.Size(100, 16)
        Me.QuocTichLabel.TabIndex = 100
        Me.QuocTichLabel.Text = "Quốc tịch"
        Me.QuocTichLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'QueQuanText
        '
        Me.QueQuanText.AccessibleDescription = "SearchBox:LuID;Searching:TELDARA.HRM_Search.sp_Search_Lu"
        Me.QueQuanText.AutoProcess = Nothing
        Me.QueQuanText.BorderStyleControl = TELDARA.Controls.SearchBox.enmBorderStyleControl.None
        Me.ErrorProvider1.SetIconAlignment(Me.QueQuanText, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.QueQuanText.LinkColorLeft = System.Drawing.Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.QueQuanText.LinkColorRight = System.Drawing.Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.QueQuanText.Location = New System.Drawing.Point(4, 230)
        Me.QueQuanText.MaximumSize = New System.Drawing.Size(0, 21)
        Me.QueQuanText.MinimumSize = New System.Drawing.Size(0, 21)
        Me.QueQuanText.Name = "QueQuanText"
        Me.QueQuanText.Parity = Nothing
        Me.QueQuanText.Searching = CType(resources.GetObject("QueQuanText.Searching"), System.Data.DataSet)
        Me.QueQuanText.Size = New System.Drawing.Size(146, 21)
        Me.QueQuanText.SuppressCheck = True
        Me.QueQuanText.TabIndex = 106
        Me.QueQuanText.UseGrid = True
        '
        'QueQuanLabel
        '
        Me.QueQuanLabel.Location = New System.Drawing.Point(7, 213)
        Me.QueQuanLabel.Name = "QueQuanLabel"
        Me.QueQuanLabel.Size = New System.Drawing.Size(100, 16)
        Me.QueQuanLabel.TabIndex = 100
        Me.QueQuanLabel.Text = "Quê quán"
        Me.QueQuanLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DanTocIDText
        '
        Me.DanTocIDText.AccessibleDescription = "SearchBox:LuID;Searching:TELDARA.HRM_Search.sp_Search_Lu"
        Me.DanTocIDText.AutoProcess = Nothing
        Me.DanTocIDText.BorderStyleControl = TELDARA.Controls.SearchBox.enmBorderStyleControl.None
        Me.ErrorProvider1.SetIconAlignment(Me.DanTocIDText, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.DanTocIDText.LinkColorLeft = System.Drawing.Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.DanTocIDText.LinkColorRight = System.Drawing.Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.DanTocIDText.Location = New System.Drawing.Point(4, 257)
        Me.DanTocIDText.MaximumSize = New System.Drawing.Size(0, 21)
        Me.DanTocIDText.MinimumSize = New System.Drawing.Size(0, 21)
        Me.DanTocIDText.Name = "DanTocIDText"
        Me.DanTocIDText.Parity = Nothing
        Me.DanTocIDText.Searching = CType(resources.GetObject("DanTocIDText.Searching"), System.Data.DataSet)
        Me.DanTocIDText.Size = New System.Drawing.Size(146, 21)
        Me.DanTocIDText.SuppressCheck = True
        Me.DanTocIDText.TabIndex = 107
        Me.DanTocIDText.UseGrid = True
        '
        'DanTocLabel
        '
        Me.DanTocLabel.Location = New System.Drawing.Point(7, 240)
        Me.DanTocLabel.Name = "DanTocLabel"
        Me.DanTocLabel.Size = New System.Drawing.Size(100, 16)
        Me.DanTocLabel.TabIndex = 100
        Me.DanTocLabel.Text = "Dân tộc"
        Me.DanTocLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GhiChuThemText
        '
        Me.GhiChuThemText.BorderStyle = TELDARA.Controls.BitsTextBox.enmBorderStyle.None
        Me.GhiChuThemText.Filter = Nothing
        Me.GhiChuThemText.Location = New System.Drawing.Point(4, 284)
        Me.GhiChuThemText.MaxLength = 0
        Me.GhiChuThemText.Name = "GhiChuThemText"
        Me.GhiChuThemText.PasswordChar = Microsoft.VisualBasic.ChrW(0)
        Me.GhiChuThemText.ScreenId = ""
        Me.GhiChuThemText.Size = New System.Drawing.Size(90, 22)
        Me.GhiChuThemText.SuppressCheck = True
        Me.GhiChuThemText.TabIndex = 108
        '
        'GhiChuThemLabel
        '
        Me.GhiChuThemLabel.Location = New System.Drawing.Point(7, 294)
        Me.GhiChuThemLabel.Name = "GhiChuThemLabel"
        Me.GhiChuThemLabel.Size = New System.Drawing.Size(100, 16)
        Me.GhiChuThemLabel.TabIndex = 100
        Me.GhiChuThemLabel.Text = "Ghi chú thêm"
        Me.GhiChuThemLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'QuaTrinhKyLuatForm
        '
        Me.AccessibleDescription = "Form:HRMSS700111"
        Me.AllowEditControl = True
        Me.AllowEditGrid = True
        Me.AllowSorting = False
        Me.AutoRefreshList = False
        Me.AutoSearch = True
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BaseInquiryMode = False
        Me.BorderStyleControl = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.BorderStyleEditControl = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.CancelRefreshListNotTable = False
        Me.ClientSize = New System.Drawing.Size(640, 543)
        Me.Controls.Add(Me.PheDuyetIsCheckBox)
        Me.Controls.Add(Me.DieuDongIsCheckBox)
        Me.Controls.Add(Me.GridLookup3)
        Me.Controls.Add(Me.GridLookup2)
        Me.Controls.Add(Me.GridLookup1)
        Me.Controls.Add(Me.EditToolbar)
        Me.Controls.Add(Me.MainToolbar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.MinimumSize = New System.Drawing.Size(0, 0)
        Me.Name = "QuaTrinhKyLuatForm"
        Me.RefreshOnCancel = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form_CreatorCurrentDataRow"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        TaoLuoiDanhSach()
    End Sub

End Class
