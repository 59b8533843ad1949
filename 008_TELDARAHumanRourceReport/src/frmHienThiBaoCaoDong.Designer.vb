<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHienThiBaoCaoDong
    Inherits TELDARA.CoreLib.FormBase16

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnIn As System.Windows.Forms.Button
    Friend WithEvents GridView As TELDARA.Controls.GridControl
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnRemoveAll As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GridFIn As TELDARA.Controls.GridControl
    Friend WithEvents btnAddGr As System.Windows.Forms.Button
    Friend WithEvents btnRemoveGr As System.Windows.Forms.Button
    Friend WithEvents GridGroup As TELDARA.Controls.GridControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHienThiBaoCaoDong))
        Me.btnIn = New System.Windows.Forms.Button()
        Me.GridView = New TELDARA.Controls.GridControl()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnRemoveAll = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.GridFIn = New TELDARA.Controls.GridControl()
        Me.btnAddGr = New System.Windows.Forms.Button()
        Me.btnRemoveGr = New System.Windows.Forms.Button()
        Me.GridGroup = New TELDARA.Controls.GridControl()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtRpTitle = New System.Windows.Forms.TextBox()
        Me.imlButtonFace1 = New System.Windows.Forms.ImageList(Me.components)
        CType(Me.GridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridFIn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnIn
        '
        Me.btnIn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnIn.ImageIndex = 9
        Me.btnIn.ImageList = Me.imlButtonFace1
        Me.btnIn.Location = New System.Drawing.Point(420, 396)
        Me.btnIn.Name = "btnIn"
        Me.btnIn.Size = New System.Drawing.Size(88, 24)
        Me.btnIn.TabIndex = 5
        Me.btnIn.Text = "In dữ liệu"
        Me.btnIn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GridView
        '
        Me.GridView.AllowEditing = False
        Me.GridView.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.GridView.BypassNonEdit = True
        Me.GridView.ColumnInfo = resources.GetString("GridView.ColumnInfo")
        Me.GridView.CultureCustomize = False
        Me.GridView.CultureType = TELDARA.Controls.GridControl.enmCultureType.EN
        Me.GridView.DateEditButtons = CType(2, C1.Win.C1Input.DropDownControlButtonFlags)
        Me.GridView.DateEditorEnabled = True
        Me.GridView.DecimalDigits = 2
        Me.GridView.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.GridView.Location = New System.Drawing.Point(2, 1)
        Me.GridView.Name = "GridView"
        Me.GridView.NumericEditButtons = CType(0, C1.Win.C1Input.DropDownControlButtonFlags)
        Me.GridView.NumericEditorEnabled = True
        Me.GridView.Rows.DefaultSize = 18
        Me.GridView.ScrollAutoHide = True
        Me.GridView.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.GridView.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
        Me.GridView.ScrollBarsLeave = System.Windows.Forms.ScrollBars.None
        Me.GridView.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.GridView.Size = New System.Drawing.Size(412, 506)
        Me.GridView.StyleInfo = resources.GetString("GridView.StyleInfo")
        Me.GridView.TabIndex = 0
        '
        'btnAdd
        '
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.Location = New System.Drawing.Point(420, 228)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(88, 24)
        Me.btnAdd.TabIndex = 2
        '
        'btnRemove
        '
        Me.btnRemove.Image = CType(resources.GetObject("btnRemove.Image"), System.Drawing.Image)
        Me.btnRemove.Location = New System.Drawing.Point(420, 276)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(88, 24)
        Me.btnRemove.TabIndex = 3
        '
        'btnRemoveAll
        '
        Me.btnRemoveAll.Image = CType(resources.GetObject("btnRemoveAll.Image"), System.Drawing.Image)
        Me.btnRemoveAll.Location = New System.Drawing.Point(420, 324)
        Me.btnRemoveAll.Name = "btnRemoveAll"
        Me.btnRemoveAll.Size = New System.Drawing.Size(88, 24)
        Me.btnRemoveAll.TabIndex = 4
        '
        'btnClose
        '
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.ImageIndex = 7
        Me.btnClose.ImageList = Me.imlButtonFace1
        Me.btnClose.Location = New System.Drawing.Point(420, 462)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(88, 24)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "Thoát"
        '
        'GridFIn
        '
        Me.GridFIn.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.GridFIn.BypassNonEdit = True
        Me.GridFIn.ColumnInfo = ""
        Me.GridFIn.CultureCustomize = False
        Me.GridFIn.CultureType = TELDARA.Controls.GridControl.enmCultureType.EN
        Me.GridFIn.DateEditButtons = CType(2, C1.Win.C1Input.DropDownControlButtonFlags)
        Me.GridFIn.DateEditorEnabled = True
        Me.GridFIn.DecimalDigits = 2
        Me.GridFIn.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.GridFIn.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.GridFIn.Location = New System.Drawing.Point(514, 189)
        Me.GridFIn.Name = "GridFIn"
        Me.GridFIn.NumericEditButtons = CType(0, C1.Win.C1Input.DropDownControlButtonFlags)
        Me.GridFIn.NumericEditorEnabled = True
        Me.GridFIn.Rows.DefaultSize = 18
        Me.GridFIn.ScrollAutoHide = True
        Me.GridFIn.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.GridFIn.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
        Me.GridFIn.ScrollBarsLeave = System.Windows.Forms.ScrollBars.None
        Me.GridFIn.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.GridFIn.ShowCursor = True
        Me.GridFIn.Size = New System.Drawing.Size(205, 318)
        Me.GridFIn.StyleInfo = resources.GetString("GridFIn.StyleInfo")
        Me.GridFIn.TabIndex = 1
        '
        'btnAddGr
        '
        Me.btnAddGr.Image = CType(resources.GetObject("btnAddGr.Image"), System.Drawing.Image)
        Me.btnAddGr.Location = New System.Drawing.Point(568, 152)
        Me.btnAddGr.Name = "btnAddGr"
        Me.btnAddGr.Size = New System.Drawing.Size(32, 32)
        Me.btnAddGr.TabIndex = 8
        '
        'btnRemoveGr
        '
        Me.btnRemoveGr.Image = CType(resources.GetObject("btnRemoveGr.Image"), System.Drawing.Image)
        Me.btnRemoveGr.Location = New System.Drawing.Point(628, 152)
        Me.btnRemoveGr.Name = "btnRemoveGr"
        Me.btnRemoveGr.Size = New System.Drawing.Size(32, 32)
        Me.btnRemoveGr.TabIndex = 9
        '
        'GridGroup
        '
        Me.GridGroup.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.GridGroup.BypassNonEdit = True
        Me.GridGroup.ColumnInfo = resources.GetString("GridGroup.ColumnInfo")
        Me.GridGroup.CultureCustomize = False
        Me.GridGroup.CultureType = TELDARA.Controls.GridControl.enmCultureType.EN
        Me.GridGroup.DateEditButtons = CType(2, C1.Win.C1Input.DropDownControlButtonFlags)
        Me.GridGroup.DateEditorEnabled = True
        Me.GridGroup.DecimalDigits = 2
        Me.GridGroup.Location = New System.Drawing.Point(514, 52)
        Me.GridGroup.Name = "GridGroup"
        Me.GridGroup.NumericEditButtons = CType(0, C1.Win.C1Input.DropDownControlButtonFlags)
        Me.GridGroup.NumericEditorEnabled = True
        Me.GridGroup.Rows.DefaultSize = 18
        Me.GridGroup.ScrollAutoHide = True
        Me.GridGroup.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.GridGroup.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
        Me.GridGroup.ScrollBarsLeave = System.Windows.Forms.ScrollBars.None
        Me.GridGroup.Size = New System.Drawing.Size(205, 96)
        Me.GridGroup.StyleInfo = resources.GetString("GridGroup.StyleInfo")
        Me.GridGroup.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(416, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 28)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Gom nhóm :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtRpTitle
        '
        Me.txtRpTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRpTitle.Location = New System.Drawing.Point(514, 13)
        Me.txtRpTitle.Name = "txtRpTitle"
        Me.txtRpTitle.Size = New System.Drawing.Size(205, 21)
        Me.txtRpTitle.TabIndex = 12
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
        Me.imlButtonFace1.Images.SetKeyName(10, "")
        Me.imlButtonFace1.Images.SetKeyName(11, "")
        '
        'frmHienThiBaoCaoDong
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(722, 518)
        Me.Controls.Add(Me.txtRpTitle)
        Me.Controls.Add(Me.GridGroup)
        Me.Controls.Add(Me.GridFIn)
        Me.Controls.Add(Me.GridView)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnRemoveGr)
        Me.Controls.Add(Me.btnAddGr)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnRemoveAll)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnIn)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = False
        Me.Name = "frmHienThiBaoCaoDong"
        Me.Text = "Thêm bớt cột"
        CType(Me.GridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridFIn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridGroup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents txtRpTitle As System.Windows.Forms.TextBox
End Class
