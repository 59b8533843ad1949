<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCopy_CongThucLuong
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCopy_CongThucLuong))
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.imlButtonFace1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnClose = New System.Windows.Forms.Button()
        Me.txtNameFilter = New System.Windows.Forms.TextBox()
        Me.varTITLE = New System.Windows.Forms.Label()
        Me.c1gList = New TELDARA.Controls.GridControl()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.c1gSelectedList = New TELDARA.Controls.GridControl()
        Me.lblSoBanGhi = New System.Windows.Forms.Label()
        Me.cmbID_CT = New TELDARA.Controls.BitsComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.c1gList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.c1gSelectedList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelect.BackColor = System.Drawing.SystemColors.Control
        Me.btnSelect.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnSelect.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSelect.ImageIndex = 1
        Me.btnSelect.ImageList = Me.imlButtonFace1
        Me.btnSelect.Location = New System.Drawing.Point(478, 347)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(77, 24)
        Me.btnSelect.TabIndex = 2
        Me.btnSelect.Text = ""
        Me.btnSelect.UseVisualStyleBackColor = False
        '
        'imlButtonFace1
        '
        Me.imlButtonFace1.ImageStream = CType(resources.GetObject("imlButtonFace1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlButtonFace1.TransparentColor = System.Drawing.Color.Transparent
        Me.imlButtonFace1.Images.SetKeyName(0, "")
        Me.imlButtonFace1.Images.SetKeyName(1, "")
        Me.imlButtonFace1.Images.SetKeyName(2, "")
        Me.imlButtonFace1.Images.SetKeyName(3, "")
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.ImageIndex = 3
        Me.btnClose.ImageList = Me.imlButtonFace1
        Me.btnClose.Location = New System.Drawing.Point(555, 347)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(77, 24)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = ""
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'txtNameFilter
        '
        Me.txtNameFilter.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtNameFilter.Location = New System.Drawing.Point(0, 0)
        Me.txtNameFilter.Name = "txtNameFilter"
        Me.txtNameFilter.Size = New System.Drawing.Size(628, 21)
        Me.txtNameFilter.TabIndex = 0
        '
        'varTITLE
        '
        Me.varTITLE.BackColor = System.Drawing.Color.Transparent
        Me.varTITLE.Dock = System.Windows.Forms.DockStyle.Top
        Me.varTITLE.Location = New System.Drawing.Point(0, 0)
        Me.varTITLE.Name = "varTITLE"
        Me.varTITLE.Size = New System.Drawing.Size(632, 25)
        Me.varTITLE.TabIndex = 0
        Me.varTITLE.Text = ""
        Me.varTITLE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'c1gList
        '
        Me.c1gList.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromCursor
        Me.c1gList.AutoSearchDelay = 2.0R
        Me.c1gList.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.c1gList.BypassNonEdit = True
        Me.c1gList.ColumnInfo = resources.GetString("c1gList.ColumnInfo")
        Me.c1gList.CultureCustomize = False
        Me.c1gList.CultureType = TELDARA.Controls.GridControl.enmCultureType.Local
        Me.c1gList.CurrencyGroupSeparator = ""
        Me.c1gList.DateEditButtons = ""
        Me.c1gList.DateEditorEnabled = True
        Me.c1gList.DecimalDigits = 2
        Me.c1gList.DecimalSeparator = ""
        Me.c1gList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1gList.ExtendLastCol = True
        Me.c1gList.IsBusy = False
        Me.c1gList.Location = New System.Drawing.Point(0, 21)
        Me.c1gList.Name = "c1gList"
        Me.c1gList.NumericEditButtons = ""
        Me.c1gList.NumericEditorEnabled = True
        Me.c1gList.Rows.Count = 10
        Me.c1gList.Rows.DefaultSize = -1
        Me.c1gList.ScrollAutoHide = True
        Me.c1gList.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.c1gList.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
        Me.c1gList.ScrollBarsLeave = System.Windows.Forms.ScrollBars.None
        Me.c1gList.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.c1gList.Size = New System.Drawing.Size(628, 138)
        Me.c1gList.StyleInfo = resources.GetString("c1gList.StyleInfo")
        Me.c1gList.TabIndex = 1
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(4, 62)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.c1gList)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtNameFilter)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.c1gSelectedList)
        Me.SplitContainer1.Size = New System.Drawing.Size(628, 282)
        Me.SplitContainer1.SplitterDistance = 159
        Me.SplitContainer1.TabIndex = 1
        '
        'c1gSelectedList
        '
        Me.c1gSelectedList.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.c1gSelectedList.BypassNonEdit = True
        Me.c1gSelectedList.ColumnInfo = ""
        Me.c1gSelectedList.CultureCustomize = False
        Me.c1gSelectedList.CultureType = TELDARA.Controls.GridControl.enmCultureType.Local
        Me.c1gSelectedList.CurrencyGroupSeparator = ""
        Me.c1gSelectedList.DateEditButtons = ""
        Me.c1gSelectedList.DateEditorEnabled = True
        Me.c1gSelectedList.DecimalDigits = 2
        Me.c1gSelectedList.DecimalSeparator = ""
        Me.c1gSelectedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1gSelectedList.ExtendLastCol = True
        Me.c1gSelectedList.IsBusy = False
        Me.c1gSelectedList.Location = New System.Drawing.Point(0, 0)
        Me.c1gSelectedList.Name = "c1gSelectedList"
        Me.c1gSelectedList.NumericEditButtons = ""
        Me.c1gSelectedList.NumericEditorEnabled = True
        Me.c1gSelectedList.Rows.Count = 10
        Me.c1gSelectedList.Rows.DefaultSize = -1
        Me.c1gSelectedList.ScrollAutoHide = True
        Me.c1gSelectedList.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.c1gSelectedList.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
        Me.c1gSelectedList.ScrollBarsLeave = System.Windows.Forms.ScrollBars.None
        Me.c1gSelectedList.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.c1gSelectedList.Size = New System.Drawing.Size(628, 119)
        Me.c1gSelectedList.StyleInfo = resources.GetString("c1gSelectedList.StyleInfo")
        Me.c1gSelectedList.TabIndex = 0
        '
        'lblSoBanGhi
        '
        Me.lblSoBanGhi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSoBanGhi.AutoSize = True
        Me.lblSoBanGhi.BackColor = System.Drawing.Color.Transparent
        Me.lblSoBanGhi.ForeColor = System.Drawing.Color.Blue
        Me.lblSoBanGhi.Location = New System.Drawing.Point(1, 355)
        Me.lblSoBanGhi.Name = "lblSoBanGhi"
        Me.lblSoBanGhi.Size = New System.Drawing.Size(87, 15)
        Me.lblSoBanGhi.TabIndex = 4
        Me.lblSoBanGhi.Text = ""
        Me.lblSoBanGhi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbID_CT
        '
        Me.cmbID_CT.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cmbID_CT.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbID_CT.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Suggest
        Me.cmbID_CT.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.None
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
        Me.cmbID_CT.LoadingType = TELDARA.Controls.BitsComboBox.enmDataSourceType.Data
        Me.cmbID_CT.Location = New System.Drawing.Point(129, 34)
        Me.cmbID_CT.LockItem = False
        Me.cmbID_CT.ManagingFastMouseMoving = True
        Me.cmbID_CT.ManagingFastMouseMovingInterval = 30
        Me.cmbID_CT.Name = "cmbID_CT"
        Me.cmbID_CT.SelectedInfo = Nothing
        Me.cmbID_CT.SelectedInfo = Nothing
        Me.cmbID_CT.Size = New System.Drawing.Size(503, 22)
        Me.cmbID_CT.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 15)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = ""
        '
        'frmCopy_CongThucLuong
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(632, 373)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbID_CT)
        Me.Controls.Add(Me.lblSoBanGhi)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.varTITLE)
        Me.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "frmCopy_CongThucLuong"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        CType(Me.c1gList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.c1gSelectedList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents txtNameFilter As System.Windows.Forms.TextBox
    Public WithEvents varTITLE As System.Windows.Forms.Label
    Friend WithEvents c1gList As TELDARA.Controls.GridControl
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents c1gSelectedList As TELDARA.Controls.GridControl
    Friend WithEvents lblSoBanGhi As System.Windows.Forms.Label
    Friend WithEvents cmbID_CT As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
