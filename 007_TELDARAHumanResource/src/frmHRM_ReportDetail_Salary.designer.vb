Partial Class frmHRM_ReportDetail_Salary
    Inherits CoreLib.FormBase16

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHRM_ReportDetail_Salary))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("")
        Me.imgButtons = New System.Windows.Forms.ImageList(Me.components)
        Me.errProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.grpCondition = New System.Windows.Forms.GroupBox()
        Me.lblRemark = New System.Windows.Forms.Label()
        Me.txtRemark = New System.Windows.Forms.TextBox()
        Me.txtTo = New System.Windows.Forms.TextBox()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.lblFile = New System.Windows.Forms.Label()
        Me.txtFilter = New System.Windows.Forms.TextBox()
        Me.txtFrom = New System.Windows.Forms.TextBox()
        Me.txtFile = New System.Windows.Forms.TextBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.chkOption2 = New System.Windows.Forms.CheckBox()
        Me.chkOption1 = New System.Windows.Forms.CheckBox()
        Me.cboReport = New TELDARA.Controls.BitsComboBox()
        Me.lblReport = New System.Windows.Forms.Label()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.lblFilter = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.grdDetail = New TELDARA.Controls.GridControl()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.c1Report = New C1.C1Report.C1Report()
        Me.ofdFile = New System.Windows.Forms.OpenFileDialog()
        Me.grpDetail = New System.Windows.Forms.GroupBox()
        Me.grpDepartment = New System.Windows.Forms.GroupBox()
        Me.tvDepartment = New TELDARA.Controls.TreeViewControl()
        Me.imgTree = New System.Windows.Forms.ImageList(Me.components)
        CType(Me.errProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCondition.SuspendLayout()
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1Report, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDetail.SuspendLayout()
        Me.grpDepartment.SuspendLayout()
        Me.SuspendLayout()
        '
        'imgButtons
        '
        Me.imgButtons.ImageStream = CType(resources.GetObject("imgButtons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgButtons.TransparentColor = System.Drawing.Color.Transparent
        Me.imgButtons.Images.SetKeyName(0, "")
        Me.imgButtons.Images.SetKeyName(1, "")
        Me.imgButtons.Images.SetKeyName(2, "")
        Me.imgButtons.Images.SetKeyName(3, "")
        Me.imgButtons.Images.SetKeyName(4, "")
        Me.imgButtons.Images.SetKeyName(5, "")
        Me.imgButtons.Images.SetKeyName(6, "")
        Me.imgButtons.Images.SetKeyName(7, "")
        Me.imgButtons.Images.SetKeyName(8, "")
        Me.imgButtons.Images.SetKeyName(9, "")
        Me.imgButtons.Images.SetKeyName(10, "")
        Me.imgButtons.Images.SetKeyName(11, "")
        '
        'errProvider
        '
        Me.errProvider.ContainerControl = Me
        '
        'grpCondition
        '
        Me.grpCondition.Controls.Add(Me.lblRemark)
        Me.grpCondition.Controls.Add(Me.txtRemark)
        Me.grpCondition.Controls.Add(Me.txtTo)
        Me.grpCondition.Controls.Add(Me.lblTo)
        Me.grpCondition.Controls.Add(Me.lblFile)
        Me.grpCondition.Controls.Add(Me.txtFilter)
        Me.grpCondition.Controls.Add(Me.txtFrom)
        Me.grpCondition.Controls.Add(Me.txtFile)
        Me.grpCondition.Controls.Add(Me.btnBrowse)
        Me.grpCondition.Controls.Add(Me.chkOption2)
        Me.grpCondition.Controls.Add(Me.chkOption1)
        Me.grpCondition.Controls.Add(Me.cboReport)
        Me.grpCondition.Controls.Add(Me.lblReport)
        Me.grpCondition.Controls.Add(Me.lblFrom)
        Me.grpCondition.Controls.Add(Me.lblFilter)
        Me.grpCondition.Location = New System.Drawing.Point(237, 52)
        Me.grpCondition.Name = "grpCondition"
        Me.grpCondition.Size = New System.Drawing.Size(540, 168)
        Me.grpCondition.TabIndex = 1
        Me.grpCondition.TabStop = False
        '
        'lblRemark
        '
        Me.lblRemark.AutoSize = True
        Me.lblRemark.Location = New System.Drawing.Point(6, 124)
        Me.lblRemark.Name = "lblRemark"
        Me.lblRemark.Size = New System.Drawing.Size(56, 15)
        Me.lblRemark.TabIndex = 15
        Me.lblRemark.Text = ""
        '
        'txtRemark
        '
        Me.txtRemark.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRemark.Location = New System.Drawing.Point(105, 121)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(426, 21)
        Me.txtRemark.TabIndex = 14
        '
        'txtTo
        '
        Me.txtTo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTo.Location = New System.Drawing.Point(344, 66)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(187, 21)
        Me.txtTo.TabIndex = 12
        '
        'lblTo
        '
        Me.lblTo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(263, 69)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(75, 15)
        Me.lblTo.TabIndex = 13
        Me.lblTo.Text = ""
        '
        'lblFile
        '
        Me.lblFile.AutoSize = True
        Me.lblFile.Location = New System.Drawing.Point(6, 42)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(79, 15)
        Me.lblFile.TabIndex = 9
        Me.lblFile.Text = ""
        '
        'txtFilter
        '
        Me.txtFilter.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFilter.Location = New System.Drawing.Point(105, 94)
        Me.txtFilter.Name = "txtFilter"
        Me.txtFilter.Size = New System.Drawing.Size(241, 21)
        Me.txtFilter.TabIndex = 7
        '
        'txtFrom
        '
        Me.txtFrom.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFrom.Location = New System.Drawing.Point(105, 66)
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Size = New System.Drawing.Size(152, 21)
        Me.txtFrom.TabIndex = 6
        '
        'txtFile
        '
        Me.txtFile.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFile.Location = New System.Drawing.Point(105, 39)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(392, 21)
        Me.txtFile.TabIndex = 5
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(503, 39)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(28, 21)
        Me.btnBrowse.TabIndex = 4
        Me.btnBrowse.Text = ""
        Me.btnBrowse.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'chkOption2
        '
        Me.chkOption2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkOption2.AutoSize = True
        Me.chkOption2.Location = New System.Drawing.Point(269, 148)
        Me.chkOption2.Name = "chkOption2"
        Me.chkOption2.Size = New System.Drawing.Size(102, 19)
        Me.chkOption2.TabIndex = 2
        Me.chkOption2.Text = ""
        Me.chkOption2.UseVisualStyleBackColor = True
        '
        'chkOption1
        '
        Me.chkOption1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkOption1.AutoSize = True
        Me.chkOption1.Location = New System.Drawing.Point(105, 148)
        Me.chkOption1.Name = "chkOption1"
        Me.chkOption1.Size = New System.Drawing.Size(68, 19)
        Me.chkOption1.TabIndex = 1
        Me.chkOption1.Text = ""
        Me.chkOption1.UseVisualStyleBackColor = True
        '
        'cboReport
        '
        Me.cboReport.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboReport.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboReport.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboReport.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Append
        Me.cboReport.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.Normal
        Me.cboReport.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboReport.ColumnCount = 1
        Me.cboReport.DataSource = Nothing
        Me.cboReport.DisplayMember = Nothing
        Me.cboReport.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboReport.DropDownBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cboReport.DropDownForeColor = System.Drawing.SystemColors.WindowText
        Me.cboReport.DropDownSelectedColor = System.Drawing.SystemColors.Highlight
        Me.cboReport.DropDownTextVisible = False
        Me.cboReport.FormattingEnabled = False
        Me.cboReport.IntegralHeight = False
        Me.cboReport.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.Table
        Me.cboReport.Location = New System.Drawing.Point(105, 11)
        Me.cboReport.MatchCase = False
        Me.cboReport.MatchEntry = True
        Me.cboReport.MaxDropDownItems = 30
        Me.cboReport.Name = "cboReport"
        Me.cboReport.SelectedValue = Nothing
        Me.cboReport.SelectedValue = Nothing
        Me.cboReport.Size = New System.Drawing.Size(426, 22)
        Me.cboReport.TabIndex = 0
        '
        'lblReport
        '
        Me.lblReport.AutoSize = True
        Me.lblReport.Location = New System.Drawing.Point(6, 15)
        Me.lblReport.Name = "lblReport"
        Me.lblReport.Size = New System.Drawing.Size(88, 15)
        Me.lblReport.TabIndex = 8
        Me.lblReport.Text = ""
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(6, 69)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(70, 15)
        Me.lblFrom.TabIndex = 10
        Me.lblFrom.Text = ""
        '
        'lblFilter
        '
        Me.lblFilter.AutoSize = True
        Me.lblFilter.Location = New System.Drawing.Point(6, 97)
        Me.lblFilter.Name = "lblFilter"
        Me.lblFilter.Size = New System.Drawing.Size(100, 15)
        Me.lblFilter.TabIndex = 11
        Me.lblFilter.Text = ""
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.Color.Transparent
        Me.btnSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSearch.ImageIndex = 9
        Me.btnSearch.ImageList = Me.imgButtons
        Me.btnSearch.Location = New System.Drawing.Point(377, 506)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(80, 25)
        Me.btnSearch.TabIndex = 0
        Me.btnSearch.Text = ""
        Me.btnSearch.UseVisualStyleBackColor = False
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.Transparent
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrint.ImageIndex = 0
        Me.btnPrint.ImageList = Me.imgButtons
        Me.btnPrint.Location = New System.Drawing.Point(457, 506)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(80, 25)
        Me.btnPrint.TabIndex = 1
        Me.btnPrint.Text = ""
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.ImageIndex = 7
        Me.btnClose.ImageList = Me.imgButtons
        Me.btnClose.Location = New System.Drawing.Point(697, 506)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 25)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = ""
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnExport
        '
        Me.btnExport.BackColor = System.Drawing.Color.Transparent
        Me.btnExport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExport.ImageIndex = 1
        Me.btnExport.ImageList = Me.imgButtons
        Me.btnExport.Location = New System.Drawing.Point(537, 506)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(80, 25)
        Me.btnExport.TabIndex = 2
        Me.btnExport.Text = ""
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'btnPreview
        '
        Me.btnPreview.BackColor = System.Drawing.Color.Transparent
        Me.btnPreview.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPreview.ImageIndex = 2
        Me.btnPreview.ImageList = Me.imgButtons
        Me.btnPreview.Location = New System.Drawing.Point(617, 506)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(80, 25)
        Me.btnPreview.TabIndex = 3
        Me.btnPreview.Text = ""
        Me.btnPreview.UseVisualStyleBackColor = False
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.ImageIndex = 8
        Me.btnDelete.ImageList = Me.imgButtons
        Me.btnDelete.Location = New System.Drawing.Point(617, 506)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(80, 25)
        Me.btnDelete.TabIndex = 5
        Me.btnDelete.Text = ""
        Me.btnDelete.UseVisualStyleBackColor = False
        Me.btnDelete.Visible = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.ImageIndex = 6
        Me.btnSave.ImageList = Me.imgButtons
        Me.btnSave.Location = New System.Drawing.Point(537, 506)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(80, 25)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = ""
        Me.btnSave.UseVisualStyleBackColor = False
        Me.btnSave.Visible = False
        '
        'grdDetail
        '
        Me.grdDetail.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.grdDetail.ColorEvenRows = True
        Me.grdDetail.ColumnInfo = resources.GetString("grdDetail.ColumnInfo")
        Me.grdDetail.CopyEnabled = False
        Me.grdDetail.CultureType = TELDARA.Controls.GridControl.enmCultureType.Chinese
        Me.grdDetail.DataKey = ""
        Me.grdDetail.DateFormat = ""
        Me.grdDetail.DisplayRowNumber = True
        Me.grdDetail.DecimalPlaces = 2
        Me.grdDetail.DefaultFormat = ""
        Me.grdDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDetail.EnterMoveNext = True
        Me.grdDetail.ExportEnabled = False
        Me.grdDetail.Location = New System.Drawing.Point(3, 17)
        Me.grdDetail.Name = "grdDetail"
        Me.grdDetail.NumberFormat = ""
        Me.grdDetail.ReadOnly = True
        Me.grdDetail.Rows.DefaultSize = -1
        Me.grdDetail.RowSelect = True
        Me.grdDetail.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.grdDetail.ScrollBarsWhenEmpty = System.Windows.Forms.ScrollBars.None
        Me.grdDetail.Size = New System.Drawing.Size(532, 252)
        Me.grdDetail.StyleInfo = resources.GetString("grdDetail.StyleInfo")
        Me.grdDetail.TabIndex = 8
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
        'c1Report
        '
        Me.c1Report.ReportDefinition = resources.GetString("c1Report.ReportDefinition")
        Me.c1Report.ReportName = ""
        '
        'grpDetail
        '
        Me.grpDetail.Controls.Add(Me.grdDetail)
        Me.grpDetail.Location = New System.Drawing.Point(239, 225)
        Me.grpDetail.Name = "grpDetail"
        Me.grpDetail.Size = New System.Drawing.Size(538, 272)
        Me.grpDetail.TabIndex = 9
        Me.grpDetail.TabStop = False
        '
        'grpDepartment
        '
        Me.grpDepartment.BackColor = System.Drawing.SystemColors.Control
        Me.grpDepartment.Controls.Add(Me.tvDepartment)
        Me.grpDepartment.Location = New System.Drawing.Point(12, 52)
        Me.grpDepartment.Name = "grpDepartment"
        Me.grpDepartment.Size = New System.Drawing.Size(224, 445)
        Me.grpDepartment.TabIndex = 10
        Me.grpDepartment.TabStop = False
        '
        'tvDepartment
        '
        Me.tvDepartment.BackColor = System.Drawing.SystemColors.Window
        Me.tvDepartment.CheckedImageKey = ""
        Me.tvDepartment.CollapsedImageKey = ""
        Me.tvDepartment.ExpandedImageKey = ""
        Me.tvDepartment.ImageKey = ""
        Me.tvDepartment.ExpandedImageIndex = 0
        Me.tvDepartment.CollapsedImageIndex = 0
        Me.tvDepartment.ImageIndex = 0
        Me.tvDepartment.ImageList = Me.imgTree
        Me.tvDepartment.LabelEdit = False
        Me.tvDepartment.Location = New System.Drawing.Point(3, 11)
        Me.tvDepartment.Name = "tvDepartment"
        TreeNode1.Name = ""
        TreeNode1.Text = ""
        TreeNode2.Name = ""
        TreeNode2.Text = ""
        TreeNode3.Name = ""
        TreeNode3.Text = ""
        Me.tvDepartment.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3})
        Me.tvDepartment.SelectedImageKey = ""
        Me.tvDepartment.SelectedNode = Nothing
        Me.tvDepartment.SelectedImageIndex = 0
        Me.tvDepartment.SelectedNode = Nothing
        Me.tvDepartment.Size = New System.Drawing.Size(218, 431)
        Me.tvDepartment.TabIndex = 0
        '
        'imgTree
        '
        Me.imgTree.ImageStream = CType(resources.GetObject("imgTree.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgTree.TransparentColor = System.Drawing.Color.Transparent
        Me.imgTree.Images.SetKeyName(0, "")
        Me.imgTree.Images.SetKeyName(1, "")
        '
        'frmHRM_ReportDetail_Salary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(789, 545)
        Me.Controls.Add(Me.grpDepartment)
        Me.Controls.Add(Me.grpDetail)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.grpCondition)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnSave)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmHRM_ReportDetail_Salary"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        CType(Me.errProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCondition.ResumeLayout(False)
        Me.grpCondition.PerformLayout()
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1Report, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDetail.ResumeLayout(False)
        Me.grpDepartment.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents imgButtons As System.Windows.Forms.ImageList
    Friend WithEvents errProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents grpCondition As System.Windows.Forms.GroupBox
    Friend WithEvents lblRemark As System.Windows.Forms.Label
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents txtTo As System.Windows.Forms.TextBox
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents txtFilter As System.Windows.Forms.TextBox
    Friend WithEvents txtFrom As System.Windows.Forms.TextBox
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents chkOption2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOption1 As System.Windows.Forms.CheckBox
    Friend WithEvents cboReport As TELDARA.Controls.BitsComboBox
    Friend WithEvents lblReport As System.Windows.Forms.Label
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents lblFilter As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents grdDetail As TELDARA.Controls.GridControl
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents c1Report As C1.C1Report.C1Report
    Friend WithEvents ofdFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents grpDetail As System.Windows.Forms.GroupBox
    Friend WithEvents grpDepartment As System.Windows.Forms.GroupBox
    Friend WithEvents tvDepartment As TELDARA.Controls.TreeViewControl
End Class
