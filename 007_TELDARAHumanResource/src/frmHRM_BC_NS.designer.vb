Partial Class frmHRM_BC_NS
    Inherits TELDARA.CoreLib.FormBase16

    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHRM_BC_NS))
        Me.imgLabel = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnExecute = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.C1Report1 = New C1.C1Report.C1Report()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.rdo1 = New System.Windows.Forms.RadioButton()
        Me.rdo2 = New System.Windows.Forms.RadioButton()
        Me.rdo3 = New System.Windows.Forms.RadioButton()
        Me.cbo = New TELDARA.Controls.BitsComboBox()
        Me.tvw = New TELDARA.Controls.TreeViewControl()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbo2 = New TELDARA.Controls.BitsComboBox()
        Me.grbRadio = New System.Windows.Forms.GroupBox()
        Me.grbCombo = New System.Windows.Forms.GroupBox()
        Me.dtpStartDate = New C1.Win.C1Input.C1DateEdit()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkAll = New System.Windows.Forms.CheckBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.dtpDate = New C1.Win.C1Input.C1DateEdit()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.flx = New TELDARA.Controls.GridControl()
        Me.btnReport = New System.Windows.Forms.Button()
        Me.C1DockingTab1 = New C1.Win.C1Command.C1DockingTab()
        Me.C1DockingTabPage1 = New C1.Win.C1Command.C1DockingTabPage()
        Me.C1DockingTabPage2 = New C1.Win.C1Command.C1DockingTabPage()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Report1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbRadio.SuspendLayout()
        Me.grbCombo.SuspendLayout()
        CType(Me.dtpStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1DockingTab1.SuspendLayout()
        Me.C1DockingTabPage1.SuspendLayout()
        Me.C1DockingTabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'imgLabel
        '
        Me.imgLabel.ImageStream = CType(resources.GetObject("imgLabel.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgLabel.TransparentColor = System.Drawing.Color.Transparent
        Me.imgLabel.Images.SetKeyName(0, "")
        Me.imgLabel.Images.SetKeyName(1, "")
        Me.imgLabel.Images.SetKeyName(2, "")
        Me.imgLabel.Images.SetKeyName(3, "")
        Me.imgLabel.Images.SetKeyName(4, "")
        Me.imgLabel.Images.SetKeyName(5, "")
        Me.imgLabel.Images.SetKeyName(6, "")
        Me.imgLabel.Images.SetKeyName(7, "")
        Me.imgLabel.Images.SetKeyName(8, "")
        Me.imgLabel.Images.SetKeyName(9, "")
        Me.imgLabel.Images.SetKeyName(10, "")
        Me.imgLabel.Images.SetKeyName(11, "")
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.ImageIndex = 7
        Me.btnClose.ImageList = Me.imgLabel
        Me.btnClose.Location = New System.Drawing.Point(676, 508)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(101, 25)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "Đóng"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnExecute
        '
        Me.btnExecute.BackColor = System.Drawing.Color.Transparent
        Me.btnExecute.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExecute.ImageIndex = 3
        Me.btnExecute.ImageList = Me.imgLabel
        Me.btnExecute.Location = New System.Drawing.Point(576, 508)
        Me.btnExecute.Name = "btnExecute"
        Me.btnExecute.Size = New System.Drawing.Size(101, 25)
        Me.btnExecute.TabIndex = 5
        Me.btnExecute.Text = "Lấy dữ liệu"
        Me.btnExecute.UseVisualStyleBackColor = False
        '
        'lblTitle
        '
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(789, 40)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = ""
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'C1Report1
        '
        Me.C1Report1.ReportDefinition = resources.GetString("C1Report1.ReportDefinition")
        Me.C1Report1.ReportName = "Nộp tờ khai"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'rdo1
        '
        Me.rdo1.AutoSize = True
        Me.rdo1.Checked = True
        Me.rdo1.Location = New System.Drawing.Point(6, 15)
        Me.rdo1.Name = "rdo1"
        Me.rdo1.Size = New System.Drawing.Size(60, 19)
        Me.rdo1.TabIndex = 8
        Me.rdo1.TabStop = True
        Me.rdo1.Text = ""
        Me.rdo1.UseVisualStyleBackColor = True
        '
        'rdo3
        '
        Me.rdo3.AutoSize = True
        Me.rdo3.Location = New System.Drawing.Point(161, 15)
        Me.rdo3.Name = "rdo3"
        Me.rdo3.Size = New System.Drawing.Size(80, 19)
        Me.rdo3.TabIndex = 8
        Me.rdo3.TabStop = True
        Me.rdo3.Text = ""
        Me.rdo3.UseVisualStyleBackColor = True
        '
        'rdo2
        '
        Me.rdo2.AutoSize = True
        Me.rdo2.Location = New System.Drawing.Point(87, 15)
        Me.rdo2.Name = "rdo2"
        Me.rdo2.Size = New System.Drawing.Size(71, 19)
        Me.rdo2.TabIndex = 8
        Me.rdo2.TabStop = True
        Me.rdo2.Text = ""
        Me.rdo2.UseVisualStyleBackColor = True
        '
        'cbo
        '
        Me.cbo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cbo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbo.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Contains
        Me.cbo.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.None
        Me.cbo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cbo.ColumnCount = 1
        Me.cbo.DataSource = Nothing
        Me.cbo.DisplayMember = Nothing
        Me.cbo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbo.FocusBorderColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cbo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbo.HighlightColor = System.Drawing.SystemColors.Highlight
        Me.cbo.IntegralHeight = False
        Me.cbo.IsReadOnly = False
        Me.cbo.IsRequired = False
        Me.cbo.ListDataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        Me.cbo.Location = New System.Drawing.Point(4, 50)
        Me.cbo.LockEdit = False
        Me.cbo.MatchEntry = True
        Me.cbo.MaxDropDownItems = 30
        Me.cbo.Name = "cbo"
        Me.cbo.SelectedValue = Nothing
        Me.cbo.SelectedValue = Nothing
        Me.cbo.Size = New System.Drawing.Size(218, 22)
        Me.cbo.TabIndex = 220
        '
        'tvw
        '
        Me.tvw.BackColor = System.Drawing.SystemColors.Window
        Me.tvw.DisplayMember = ""
        Me.tvw.FieldName = ""
        Me.tvw.FieldParent = ""
        Me.tvw.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tvw.IDField = ""
        Me.tvw.ImageIndex = 5
        Me.tvw.ImageIndexChild = 4
        Me.tvw.ImageIndexLeaf = 7
        Me.tvw.ImageList = Me.imgLabel
        Me.tvw.LabelEdit = False
        Me.tvw.Location = New System.Drawing.Point(4, 78)
        Me.tvw.Name = "tvw"
        Me.tvw.ParentField = ""
        Me.tvw.SelectedNode = Nothing
        Me.tvw.SelectedImageIndex = 4
        Me.tvw.SelectedNode = Nothing
        Me.tvw.Size = New System.Drawing.Size(216, 422)
        Me.tvw.TabIndex = 218
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 15)
        Me.Label3.TabIndex = 223
        Me.Label3.Text = "Chọn kỳ dữ liệu"
        '
        'cbo2
        '
        Me.cbo2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cbo2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbo2.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Contains
        Me.cbo2.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.None
        Me.cbo2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cbo2.ColumnCount = 1
        Me.cbo2.DataSource = Nothing
        Me.cbo2.DisplayMember = Nothing
        Me.cbo2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbo2.FocusBorderColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cbo2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbo2.HighlightColor = System.Drawing.SystemColors.Highlight
        Me.cbo2.IntegralHeight = False
        Me.cbo2.IsReadOnly = False
        Me.cbo2.IsRequired = False
        Me.cbo2.ListDataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        Me.cbo2.Location = New System.Drawing.Point(85, 14)
        Me.cbo2.LockEdit = False
        Me.cbo2.MatchEntry = True
        Me.cbo2.MaxDropDownItems = 30
        Me.cbo2.Name = "cbo2"
        Me.cbo2.SelectedValue = Nothing
        Me.cbo2.SelectedValue = Nothing
        Me.cbo2.Size = New System.Drawing.Size(216, 22)
        Me.cbo2.TabIndex = 222
        '
        'grbRadio
        '
        Me.grbRadio.Controls.Add(Me.rdo3)
        Me.grbRadio.Controls.Add(Me.rdo1)
        Me.grbRadio.Controls.Add(Me.rdo2)
        Me.grbRadio.Location = New System.Drawing.Point(309, 7)
        Me.grbRadio.Name = "grbRadio"
        Me.grbRadio.Size = New System.Drawing.Size(242, 43)
        Me.grbRadio.TabIndex = 224
        Me.grbRadio.TabStop = False
        Me.grbRadio.Text = ""
        '
        'grbCombo
        '
        Me.grbCombo.Controls.Add(Me.cbo2)
        Me.grbCombo.Controls.Add(Me.Label3)
        Me.grbCombo.Location = New System.Drawing.Point(2, 7)
        Me.grbCombo.Name = "grbCombo"
        Me.grbCombo.Size = New System.Drawing.Size(306, 43)
        Me.grbCombo.TabIndex = 224
        Me.grbCombo.TabStop = False
        '
        'dtpStartDate
        '
        Me.dtpStartDate.CustomFormat = "MM/yyyy"
        Me.dtpStartDate.DisplayFormat.CustomFormat = "MM/yyyy"
        Me.dtpStartDate.DisplayFormat.Inherit = CType(218, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtpStartDate.EditFormat.CustomFormat = "MM/yyyy"
        Me.dtpStartDate.EditFormat.Inherit = CType(218, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtpStartDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtpStartDate.Location = New System.Drawing.Point(309, 54)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.Size = New System.Drawing.Size(144, 21)
        Me.dtpStartDate.TabIndex = 226
        Me.dtpStartDate.Tag = Nothing
        Me.dtpStartDate.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(125, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(183, 15)
        Me.Label2.TabIndex = 227
        Me.Label2.Text = ""
        '
        'chkAll
        '
        Me.chkAll.AutoSize = True
        Me.chkAll.Location = New System.Drawing.Point(2, 56)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(88, 19)
        Me.chkAll.TabIndex = 225
        Me.chkAll.Text = ""
        Me.chkAll.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(113, 7)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(301, 23)
        Me.ComboBox1.TabIndex = 224
        '
        'dtpDate
        '
        Me.dtpDate.CustomFormat = "MM/yyyy"
        Me.dtpDate.DisplayFormat.CustomFormat = "MM/yyyy"
        Me.dtpDate.DisplayFormat.Inherit = CType(218, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtpDate.EditFormat.CustomFormat = "MM/yyyy"
        Me.dtpDate.EditFormat.Inherit = CType(218, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtpDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtpDate.Location = New System.Drawing.Point(112, 37)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(144, 21)
        Me.dtpDate.TabIndex = 1
        Me.dtpDate.Tag = Nothing
        Me.dtpDate.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(101, 15)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 15)
        Me.Label1.TabIndex = 223
        Me.Label1.Text = "Chọn kỳ dữ liệu"
        '
        'flx
        '
        Me.flx.AllowEditing = False
        Me.flx.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flx.AutoGenerateColumns = False
        Me.flx.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.flx.ColumnContextMenuEnabled = True
        Me.flx.ColumnInfo = resources.GetString("flx.ColumnInfo")
        Me.flx.CopyHeaders = False
        Me.flx.CultureType = TELDARA.Controls.GridControl.enmCultureType.Vietnamese
        Me.flx.DateFormat = ""
        Me.flx.DefaultFilter = ""
        Me.flx.ExtendLastCol = True
        Me.flx.HeaderRows = 2
        Me.flx.IntegerFormat = ""
        Me.flx.IsAutoNumber = True
        Me.flx.IsEditable = False
        Me.flx.Location = New System.Drawing.Point(226, 163)
        Me.flx.Name = "flx"
        Me.flx.NumberFormat = ""
        Me.flx.RowAutoNumber = True
        Me.flx.Rows.Fixed = 2
        Me.flx.Rows.MaxSize = -1
        Me.flx.SaveLayout = True
        Me.flx.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.flx.ScrollBarsNoData = System.Windows.Forms.ScrollBars.None
        Me.flx.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.flx.ShowCursor = True
        Me.flx.Size = New System.Drawing.Size(561, 337)
        Me.flx.StyleInfo = resources.GetString("flx.StyleInfo")
        Me.flx.TabIndex = 244
        '
        'btnReport
        '
        Me.btnReport.BackColor = System.Drawing.Color.Transparent
        Me.btnReport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnReport.ImageIndex = 3
        Me.btnReport.Location = New System.Drawing.Point(461, 508)
        Me.btnReport.Name = "btnReport"
        Me.btnReport.Size = New System.Drawing.Size(116, 25)
        Me.btnReport.TabIndex = 5
        Me.btnReport.Text = ""
        Me.btnReport.UseVisualStyleBackColor = False
        Me.btnReport.Visible = False
        '
        'C1DockingTab1
        '
        Me.C1DockingTab1.BackColor = System.Drawing.SystemColors.Control
        Me.C1DockingTab1.Controls.Add(Me.C1DockingTabPage1)
        Me.C1DockingTab1.Controls.Add(Me.C1DockingTabPage2)
        Me.C1DockingTab1.Location = New System.Drawing.Point(224, 50)
        Me.C1DockingTab1.Name = "C1DockingTab1"
        Me.C1DockingTab1.SelectedIndex = 0
        Me.C1DockingTab1.Size = New System.Drawing.Size(563, 108)
        Me.C1DockingTab1.TabIndex = 247
        Me.C1DockingTab1.TabsSpacing = 0
        Me.C1DockingTab1.Visible = False
        '
        'C1DockingTabPage1
        '
        Me.C1DockingTabPage1.Controls.Add(Me.dtpStartDate)
        Me.C1DockingTabPage1.Controls.Add(Me.Label2)
        Me.C1DockingTabPage1.Controls.Add(Me.grbRadio)
        Me.C1DockingTabPage1.Controls.Add(Me.chkAll)
        Me.C1DockingTabPage1.Controls.Add(Me.grbCombo)
        Me.C1DockingTabPage1.Location = New System.Drawing.Point(1, 25)
        Me.C1DockingTabPage1.Name = "C1DockingTabPage1"
        Me.C1DockingTabPage1.Size = New System.Drawing.Size(561, 82)
        Me.C1DockingTabPage1.TabBackColor = System.Drawing.Color.Transparent
        Me.C1DockingTabPage1.TabIndex = 0
        Me.C1DockingTabPage1.TabVisible = False
        Me.C1DockingTabPage1.Text = "Danh sách"
        Me.C1DockingTabPage1.ToolTipText = "Danh sách"
        '
        'C1DockingTabPage2
        '
        Me.C1DockingTabPage2.Controls.Add(Me.ComboBox1)
        Me.C1DockingTabPage2.Controls.Add(Me.dtpDate)
        Me.C1DockingTabPage2.Controls.Add(Me.Label4)
        Me.C1DockingTabPage2.Controls.Add(Me.Label1)
        Me.C1DockingTabPage2.Location = New System.Drawing.Point(1, 25)
        Me.C1DockingTabPage2.Name = "C1DockingTabPage2"
        Me.C1DockingTabPage2.Size = New System.Drawing.Size(561, 82)
        Me.C1DockingTabPage2.TabBackColor = System.Drawing.Color.Transparent
        Me.C1DockingTabPage2.TabIndex = 1
        Me.C1DockingTabPage2.Text = "Báo cáo"
        Me.C1DockingTabPage2.ToolTipText = "Báo cáo"
        '
        'frmHRM_BC_NS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(789, 545)
        Me.Controls.Add(Me.C1DockingTab1)
        Me.Controls.Add(Me.flx)
        Me.Controls.Add(Me.cbo)
        Me.Controls.Add(Me.tvw)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnReport)
        Me.Controls.Add(Me.btnExecute)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmHRM_BC_NS"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Báo cáo đến hạn nâng lương"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Report1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbRadio.ResumeLayout(False)
        Me.grbRadio.PerformLayout()
        Me.grbCombo.ResumeLayout(False)
        Me.grbCombo.PerformLayout()
        CType(Me.dtpStartDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1DockingTab1.ResumeLayout(False)
        Me.C1DockingTabPage1.ResumeLayout(False)
        Me.C1DockingTabPage1.PerformLayout()
        Me.C1DockingTabPage2.ResumeLayout(False)
        Me.C1DockingTabPage2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents imgLabel As System.Windows.Forms.ImageList
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnExecute As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents C1Report1 As C1.C1Report.C1Report
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents rdo1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdo2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdo3 As System.Windows.Forms.RadioButton
    Friend WithEvents cbo As TELDARA.Controls.BitsComboBox
    Friend WithEvents tvw As TELDARA.Controls.TreeViewControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbo2 As TELDARA.Controls.BitsComboBox
    Friend WithEvents grbRadio As System.Windows.Forms.GroupBox
    Friend WithEvents grbCombo As System.Windows.Forms.GroupBox
    Friend WithEvents dtpStartDate As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents dtpDate As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents flx As TELDARA.Controls.GridControl
    Friend WithEvents btnReport As System.Windows.Forms.Button
    Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents C1DockingTabPage1 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1DockingTabPage2 As C1.Win.C1Command.C1DockingTabPage

End Class
