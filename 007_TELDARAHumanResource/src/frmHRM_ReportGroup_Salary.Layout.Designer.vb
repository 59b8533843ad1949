Partial Class frmHRM_ReportGroup_Salary
    Inherits TELDARA.CoreLib.FormBase16

#Region " Windows Form Designer generated code "

    '''<summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    '''</summary>
    Private Sub InitializeComponent()
        Dim treeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Treeview_Node0")
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtGroupName = New System.Windows.Forms.TextBox()
        Me.txtGroupCode = New System.Windows.Forms.TextBox()
        Me.chkIsContainer = New System.Windows.Forms.CheckBox()
        Me.cmbParentID = New TELDARA.Controls.BitsComboBox()
        Me.cmbSubSystemID = New TELDARA.Controls.BitsComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.trvGroup = New TELDARA.Controls.TreeViewControl()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnDeleteRPT = New System.Windows.Forms.Button()
        Me.btnImportRPT = New System.Windows.Forms.Button()
        Me.btnTranfer = New System.Windows.Forms.Button()
        Me.cmbTranfer = New System.Windows.Forms.TreeView()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 57)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Tên nhóm báo cáo"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Mã nhóm BC"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Underline)
        Me.Label2.Location = New System.Drawing.Point(513, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 15)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Là thư mục"
        '
        'txtGroupName
        '
        Me.txtGroupName.Location = New System.Drawing.Point(113, 48)
        Me.txtGroupName.Name = "txtGroupName"
        Me.txtGroupName.Size = New System.Drawing.Size(234, 22)
        Me.txtGroupName.TabIndex = 6
        '
        'txtGroupCode
        '
        Me.txtGroupCode.Location = New System.Drawing.Point(113, 3)
        Me.txtGroupCode.Name = "txtGroupCode"
        Me.txtGroupCode.Size = New System.Drawing.Size(234, 22)
        Me.txtGroupCode.TabIndex = 11
        '
        'chkIsContainer
        '
        Me.chkIsContainer.Location = New System.Drawing.Point(595, 56)
        Me.chkIsContainer.Name = "chkIsContainer"
        Me.chkIsContainer.Size = New System.Drawing.Size(216, 16)
        Me.chkIsContainer.TabIndex = 17
        '
        'cmbParentID
        '
        Me.cmbParentID.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbParentID.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbParentID.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Default
        Me.cmbParentID.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.Default
        Me.cmbParentID.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbParentID.ColumnNum = 2
        Me.cmbParentID.DataColumns = Nothing
        Me.cmbParentID.Datasource = Nothing
        Me.cmbParentID.DrawMode = System.Windows.Forms.DrawMode.Normal
        Me.cmbParentID.DropDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmbParentID.DropDownForeColor = System.Drawing.Color.Black
        Me.cmbParentID.GridLineColor = System.Drawing.Color.LightGray
        Me.cmbParentID.GridLineHorizontal = False
        Me.cmbParentID.GridLineVertical = True
        Me.cmbParentID.IsBusy = False
        Me.cmbParentID.LoadingType = TELDARA.Controls.BitsComboBox.enmDataSourceType.Manual
        Me.cmbParentID.LockItem = False
        Me.cmbParentID.ManagingFastMouseMoving = True
        Me.cmbParentID.ManagingFastMouseMovingInterval = 30
        Me.cmbParentID.SelectedInfo = Nothing
        Me.cmbParentID.Location = New System.Drawing.Point(411, 27)
        Me.cmbParentID.Name = "cmbParentID"
        Me.cmbParentID.Size = New System.Drawing.Size(400, 22)
        Me.cmbParentID.TabIndex = 13
        '
        'cmbSubSystemID
        '
        Me.cmbSubSystemID.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbSubSystemID.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbSubSystemID.AutoFillStyle = TELDARA.Controls.BitsComboBox.enmAutoFillStyle.Default
        Me.cmbSubSystemID.BorderStyle = TELDARA.Controls.BitsComboBox.enmBorderStyle.Default
        Me.cmbSubSystemID.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbSubSystemID.ColumnNum = 2
        Me.cmbSubSystemID.DataColumns = Nothing
        Me.cmbSubSystemID.Datasource = Nothing
        Me.cmbSubSystemID.DrawMode = System.Windows.Forms.DrawMode.Normal
        Me.cmbSubSystemID.DropDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmbSubSystemID.DropDownForeColor = System.Drawing.Color.Black
        Me.cmbSubSystemID.GridLineColor = System.Drawing.Color.LightGray
        Me.cmbSubSystemID.GridLineHorizontal = False
        Me.cmbSubSystemID.GridLineVertical = True
        Me.cmbSubSystemID.IsBusy = False
        Me.cmbSubSystemID.LoadingType = TELDARA.Controls.BitsComboBox.enmDataSourceType.Manual
        Me.cmbSubSystemID.LockItem = False
        Me.cmbSubSystemID.ManagingFastMouseMoving = True
        Me.cmbSubSystemID.ManagingFastMouseMovingInterval = 30
        Me.cmbSubSystemID.SelectedInfo = Nothing
        Me.cmbSubSystemID.Location = New System.Drawing.Point(113, 28)
        Me.cmbSubSystemID.Name = "cmbSubSystemID"
        Me.cmbSubSystemID.Size = New System.Drawing.Size(234, 22)
        Me.cmbSubSystemID.TabIndex = 15
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 13)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Mã hệ thống con"
        '
        'trvGroup
        '
        Me.trvGroup.BackColor = System.Drawing.SystemColors.Info
        Me.trvGroup.CheckDetailColumn = Nothing
        Me.trvGroup.CheckedColumn = Nothing
        Me.trvGroup.DisplayColumn = Nothing
        Me.trvGroup.IdentifyColumn = Nothing
        Me.trvGroup.ImageIndex = 0
        Me.trvGroup.ImageIndexLeaf = 0
        Me.trvGroup.ImageIndexRoot = 0
        Me.trvGroup.ImageKeyColumn = Nothing
        Me.trvGroup.ImageList = Me.ImageList1
        Me.trvGroup.IsBusy = False
        treeNode3.Name = "Treeview_Node0"
        treeNode3.Text = "Treeview_Node0"
        Me.trvGroup.Nodes.AddRange(New System.Windows.Forms.TreeNode() {treeNode3})
        Me.trvGroup.ParentColumn = Nothing
        Me.trvGroup.SelectedImageIndex = -1
        Me.trvGroup.SelectedInfo = Nothing
        Me.trvGroup.SortColumns = Nothing
        Me.trvGroup.Location = New System.Drawing.Point(0, 0)
        Me.trvGroup.Name = "trvGroup"
        Me.trvGroup.Size = New System.Drawing.Size(10000, 10000)
        Me.trvGroup.TabIndex = 0
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrint.ImageIndex = 1
        Me.btnPrint.ImageList = Me.ImageList1
        Me.btnPrint.Location = New System.Drawing.Point(536, 333)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(96, 25)
        Me.btnPrint.TabIndex = 25
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(0, 0)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(0, 0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 0
        '
        'btnEdit
        '
        Me.btnEdit.Location = New System.Drawing.Point(0, 0)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.TabIndex = 0
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(0, 0)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(0, 0)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 0
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(0, 0)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.TabIndex = 0
        '
        'btnDeleteRPT
        '
        Me.btnDeleteRPT.ImageIndex = 1
        Me.btnDeleteRPT.ImageList = Me.ImageList1
        Me.btnDeleteRPT.Location = New System.Drawing.Point(289, 79)
        Me.btnDeleteRPT.Name = "btnDeleteRPT"
        Me.btnDeleteRPT.Size = New System.Drawing.Size(82, 24)
        Me.btnDeleteRPT.TabIndex = 34
        Me.btnDeleteRPT.Text = "Delete"
        '
        'btnImportRPT
        '
        Me.btnImportRPT.ImageIndex = 1
        Me.btnImportRPT.ImageList = Me.ImageList1
        Me.btnImportRPT.Location = New System.Drawing.Point(87, 79)
        Me.btnImportRPT.Name = "btnImportRPT"
        Me.btnImportRPT.Size = New System.Drawing.Size(82, 24)
        Me.btnImportRPT.TabIndex = 35
        Me.btnImportRPT.Text = "Nhập RPT"
        '
        'btnTranfer
        '
        Me.btnTranfer.Enabled = False
        Me.btnTranfer.Location = New System.Drawing.Point(12, 361)
        Me.btnTranfer.Name = "btnTranfer"
        Me.btnTranfer.Size = New System.Drawing.Size(136, 24)
        Me.btnTranfer.TabIndex = 56
        Me.btnTranfer.Text = "Copy cấu trúc"
        '
        'cmbTranfer
        '
        Me.cmbTranfer.BackColor = System.Drawing.SystemColors.Info
        Me.cmbTranfer.Location = New System.Drawing.Point(11, 52)
        Me.cmbTranfer.Name = "cmbTranfer"
        Me.cmbTranfer.Size = New System.Drawing.Size(234, 149)
        Me.cmbTranfer.TabIndex = 57
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 209)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(136, 24)
        Me.Button1.TabIndex = 58
        Me.Button1.Text = "Import cấu trúc"
        '
        'frmHRM_ReportGroup_Salary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(882, 553)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmbTranfer)
        Me.Controls.Add(Me.btnTranfer)
        Me.Controls.Add(Me.btnImportRPT)
        Me.Controls.Add(Me.btnDeleteRPT)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.cmbSubSystemID)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkIsContainer)
        Me.Controls.Add(Me.cmbParentID)
        Me.Controls.Add(Me.txtGroupCode)
        Me.Controls.Add(Me.txtGroupName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmHRM_ReportGroup_Salary"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nhóm báo cáo"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtGroupName As System.Windows.Forms.TextBox
    Friend WithEvents txtGroupCode As System.Windows.Forms.TextBox
    Friend WithEvents chkIsContainer As System.Windows.Forms.CheckBox
    Friend WithEvents cmbParentID As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbSubSystemID As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents trvGroup As TELDARA.Controls.TreeViewControl
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnDeleteRPT As System.Windows.Forms.Button
    Friend WithEvents btnImportRPT As System.Windows.Forms.Button
    Friend WithEvents btnTranfer As System.Windows.Forms.Button
    Friend WithEvents cmbTranfer As System.Windows.Forms.TreeView
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
