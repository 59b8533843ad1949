Partial Class frmTinh_Luong
    Inherits TELDARA.CoreLib.FormBase16

    Private components As System.ComponentModel.IContainer
    Friend WithEvents grpInfo As System.Windows.Forms.GroupBox
    Friend WithEvents txtInfo As System.Windows.Forms.TextBox
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents btnAction1 As System.Windows.Forms.Button
    Friend WithEvents imlButtons As System.Windows.Forms.ImageList
    Friend WithEvents btnAction2 As System.Windows.Forms.Button
    Friend WithEvents lblSelect As System.Windows.Forms.Label
    Friend WithEvents lblList As System.Windows.Forms.Label
    Friend WithEvents grdList As TELDARA.Controls.GridControl
    Friend WithEvents btnBottomLeft As System.Windows.Forms.Button
    Friend WithEvents btnBottomCenter As System.Windows.Forms.Button
    Friend WithEvents cboSelect As TELDARA.Controls.BitsComboBox
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents lblHeaderValue1 As System.Windows.Forms.Label
    Friend WithEvents lblHeaderValue2 As System.Windows.Forms.Label
    Friend WithEvents lblHeaderValue3 As System.Windows.Forms.Label
    Friend WithEvents btnBottomRight As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTinh_Luong))
        Me.grpInfo = New System.Windows.Forms.GroupBox()
        Me.txtInfo = New System.Windows.Forms.TextBox()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.btnAction1 = New System.Windows.Forms.Button()
        Me.imlButtons = New System.Windows.Forms.ImageList(Me.components)
        Me.btnAction2 = New System.Windows.Forms.Button()
        Me.lblSelect = New System.Windows.Forms.Label()
        Me.lblList = New System.Windows.Forms.Label()
        Me.grdList = New TELDARA.Controls.GridControl()
        Me.btnBottomLeft = New System.Windows.Forms.Button()
        Me.btnBottomCenter = New System.Windows.Forms.Button()
        Me.cboSelect = New TELDARA.Controls.BitsComboBox()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.lblHeaderValue1 = New System.Windows.Forms.Label()
        Me.lblHeaderValue2 = New System.Windows.Forms.Label()
        Me.lblHeaderValue3 = New System.Windows.Forms.Label()
        Me.btnBottomRight = New System.Windows.Forms.Button()
        Me.grpInfo.SuspendLayout()
        CType(Me.grdList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpInfo
        '
        Me.grpInfo.Controls.Add(Me.txtInfo)
        Me.grpInfo.Controls.Add(Me.lblInfo)
        Me.grpInfo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpInfo.Location = New System.Drawing.Point(4, 48)
        Me.grpInfo.Name = "grpInfo"
        Me.grpInfo.Size = New System.Drawing.Size(248, 56)
        Me.grpInfo.TabIndex = 0
        Me.grpInfo.TabStop = False
        Me.grpInfo.Text = ""
        '
        'txtInfo
        '
        Me.txtInfo.BackColor = System.Drawing.SystemColors.Control
        Me.txtInfo.Location = New System.Drawing.Point(152, 24)
        Me.txtInfo.Name = "txtInfo"
        Me.txtInfo.ReadOnly = True
        Me.txtInfo.Size = New System.Drawing.Size(88, 22)
        Me.txtInfo.TabIndex = 1
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Location = New System.Drawing.Point(4, 24)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(111, 16)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = ""
        '
        'btnAction1
        '
        Me.btnAction1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAction1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAction1.ImageIndex = 4
        Me.btnAction1.ImageList = Me.imlButtons
        Me.btnAction1.Location = New System.Drawing.Point(256, 56)
        Me.btnAction1.Name = "btnAction1"
        Me.btnAction1.Size = New System.Drawing.Size(96, 28)
        Me.btnAction1.TabIndex = 1
        Me.btnAction1.Text = ""
        Me.btnAction1.UseVisualStyleBackColor = True
        '
        'imlButtons
        '
        Me.imlButtons.ImageStream = CType(resources.GetObject("imlButtons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlButtons.TransparentColor = System.Drawing.Color.Transparent
        Me.imlButtons.Images.SetKeyName(0, "")
        Me.imlButtons.Images.SetKeyName(1, "")
        Me.imlButtons.Images.SetKeyName(2, "")
        Me.imlButtons.Images.SetKeyName(3, "")
        Me.imlButtons.Images.SetKeyName(4, "")
        Me.imlButtons.Images.SetKeyName(5, "")
        Me.imlButtons.Images.SetKeyName(6, "")
        Me.imlButtons.Images.SetKeyName(7, "")
        Me.imlButtons.Images.SetKeyName(8, "")
        Me.imlButtons.Images.SetKeyName(9, "")
        '
        'btnAction2
        '
        Me.btnAction2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAction2.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnAction2.ImageIndex = 2
        Me.btnAction2.ImageList = Me.imlButtons
        Me.btnAction2.Location = New System.Drawing.Point(256, 88)
        Me.btnAction2.Name = "btnAction2"
        Me.btnAction2.Size = New System.Drawing.Size(96, 28)
        Me.btnAction2.TabIndex = 2
        Me.btnAction2.Text = ""
        Me.btnAction2.UseVisualStyleBackColor = True
        '
        'lblSelect
        '
        Me.lblSelect.AutoSize = True
        Me.lblSelect.Location = New System.Drawing.Point(4, 116)
        Me.lblSelect.Name = "lblSelect"
        Me.lblSelect.Size = New System.Drawing.Size(178, 16)
        Me.lblSelect.TabIndex = 3
        Me.lblSelect.Text = ""
        '
        'lblList
        '
        Me.lblList.AutoSize = True
        Me.lblList.Location = New System.Drawing.Point(4, 172)
        Me.lblList.Name = "lblList"
        Me.lblList.Size = New System.Drawing.Size(233, 16)
        Me.lblList.TabIndex = 5
        Me.lblList.Text = ""
        '
        'grdList
        '
        Me.grdList.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdList.BackColor = System.Drawing.SystemColors.Window
        Me.grdList.AutoResize = True
        Me.grdList.ColumnInfo = resources.GetString("grdList.ColumnInfo")
        Me.grdList.Culture = New System.Globalization.CultureInfo("")
        Me.grdList.AllowEditing = False
        Me.grdList.CultureType = TELDARA.Controls.GridControl.enmCultureType.Custom
        Me.grdList.DropDownButtons = C1.Win.C1Input.DropDownControlButtonFlags.Modal
        Me.grdList.ExtendLastCol = True
        Me.grdList.HeaderRows = 2
        Me.grdList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.grdList.Location = New System.Drawing.Point(4, 192)
        Me.grdList.Name = "grdList"
        Me.grdList.PopupButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
        Me.grdList.Redraw = True
        Me.grdList.Rows.DefaultSize = 19
        Me.grdList.Rows.Fixed = 0
        Me.grdList.ShowCursor = True
        Me.grdList.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.grdList.FooterScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdList.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdList.Size = New System.Drawing.Size(340, 136)
        Me.grdList.StyleInfo = resources.GetString("grdList.StyleInfo")
        Me.grdList.TabIndex = 6
        '
        'btnBottomLeft
        '
        Me.btnBottomLeft.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBottomLeft.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnBottomLeft.ImageIndex = 5
        Me.btnBottomLeft.ImageList = Me.imlButtons
        Me.btnBottomLeft.Location = New System.Drawing.Point(4, 340)
        Me.btnBottomLeft.Name = "btnBottomLeft"
        Me.btnBottomLeft.Size = New System.Drawing.Size(100, 28)
        Me.btnBottomLeft.TabIndex = 7
        Me.btnBottomLeft.Text = ""
        Me.btnBottomLeft.UseVisualStyleBackColor = True
        '
        'btnBottomCenter
        '
        Me.btnBottomCenter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBottomCenter.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnBottomCenter.ImageIndex = 7
        Me.btnBottomCenter.ImageList = Me.imlButtons
        Me.btnBottomCenter.Location = New System.Drawing.Point(112, 340)
        Me.btnBottomCenter.Name = "btnBottomCenter"
        Me.btnBottomCenter.Size = New System.Drawing.Size(100, 28)
        Me.btnBottomCenter.TabIndex = 8
        Me.btnBottomCenter.Text = ""
        Me.btnBottomCenter.UseVisualStyleBackColor = True
        '
        'cboSelect
        '
        Me.cboSelect.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Suggest
        Me.cboSelect.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.None
        Me.cboSelect.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboSelect.ColumnCount = 1
        Me.cboSelect.ColumnNames = New String() {""}
        Me.cboSelect.DataSource = Nothing
        Me.cboSelect.DisplayMember = ""
        Me.cboSelect.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboSelect.HighlightColor = System.Drawing.Color.FromArgb(193, 210, 238)
        Me.cboSelect.HighlightTextColor = System.Drawing.SystemColors.HighlightText
        Me.cboSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cboSelect.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSelect.IntegralHeight = False
        Me.cboSelect.IsRequired = False
        Me.cboSelect.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        Me.cboSelect.Location = New System.Drawing.Point(4, 140)
        Me.cboSelect.LimitToList = False
        Me.cboSelect.MatchEntry = True
        Me.cboSelect.MaxDropDownItems = 30
        Me.cboSelect.Name = "cboSelect"
        Me.cboSelect.ParentValue = Nothing
        Me.cboSelect.ParentValue = Nothing
        Me.cboSelect.Size = New System.Drawing.Size(340, 23)
        Me.cboSelect.TabIndex = 9
        Me.cboSelect.TableName = ""
        '
        'lblHeaderValue3
        '
        Me.lblHeaderValue3.AutoSize = True
        Me.lblHeaderValue3.Location = New System.Drawing.Point(284, 12)
        Me.lblHeaderValue3.Name = "lblHeaderValue3"
        Me.lblHeaderValue3.Size = New System.Drawing.Size(45, 19)
        Me.lblHeaderValue3.TabIndex = 13
        Me.lblHeaderValue3.Text = ""
        '
        'lblHeaderValue2
        '
        Me.lblHeaderValue2.AutoSize = True
        Me.lblHeaderValue2.Location = New System.Drawing.Point(236, 12)
        Me.lblHeaderValue2.Name = "lblHeaderValue2"
        Me.lblHeaderValue2.Size = New System.Drawing.Size(45, 19)
        Me.lblHeaderValue2.TabIndex = 12
        Me.lblHeaderValue2.Text = ""
        '
        'lblHeaderValue1
        '
        Me.lblHeaderValue1.AutoSize = True
        Me.lblHeaderValue1.Location = New System.Drawing.Point(208, 12)
        Me.lblHeaderValue1.Name = "lblHeaderValue1"
        Me.lblHeaderValue1.Size = New System.Drawing.Size(27, 19)
        Me.lblHeaderValue1.TabIndex = 11
        Me.lblHeaderValue1.Text = ""
        '
        'lblHeader
        '
        Me.lblHeader.AutoSize = True
        Me.lblHeader.Location = New System.Drawing.Point(36, 12)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(173, 19)
        Me.lblHeader.TabIndex = 10
        Me.lblHeader.Text = ""
        '
        'btnBottomRight
        '
        Me.btnBottomRight.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBottomRight.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnBottomRight.ImageIndex = 9
        Me.btnBottomRight.ImageList = Me.imlButtons
        Me.btnBottomRight.Location = New System.Drawing.Point(240, 340)
        Me.btnBottomRight.Name = "btnBottomRight"
        Me.btnBottomRight.Size = New System.Drawing.Size(96, 28)
        Me.btnBottomRight.TabIndex = 14
        Me.btnBottomRight.Text = ""
        Me.btnBottomRight.UseVisualStyleBackColor = True
        '
        'frmTinh_Luong
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(353, 374)
        Me.Controls.Add(Me.btnBottomRight)
        Me.Controls.Add(Me.lblHeaderValue3)
        Me.Controls.Add(Me.lblHeaderValue2)
        Me.Controls.Add(Me.lblHeaderValue1)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.cboSelect)
        Me.Controls.Add(Me.btnBottomCenter)
        Me.Controls.Add(Me.btnBottomLeft)
        Me.Controls.Add(Me.grdList)
        Me.Controls.Add(Me.lblList)
        Me.Controls.Add(Me.lblSelect)
        Me.Controls.Add(Me.btnAction2)
        Me.Controls.Add(Me.btnAction1)
        Me.Controls.Add(Me.grpInfo)
        Me.Font = New System.Drawing.Font("", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmTinh_Luong"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        Me.grpInfo.ResumeLayout(False)
        Me.grpInfo.PerformLayout()
        CType(Me.grdList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
