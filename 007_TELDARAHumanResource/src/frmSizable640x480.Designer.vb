<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSizable640x480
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSizable640x480))
        Me.imlButtonFace1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.c1gMacDinh = New TELDARA.Controls.GridControl()
        Me.btn_defaut = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1gMacDinh, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.imlButtonFace1.Images.SetKeyName(10, "")
        Me.imlButtonFace1.Images.SetKeyName(11, "")
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.ImageIndex = 7
        Me.btnClose.ImageList = Me.imlButtonFace1
        Me.btnClose.Location = New System.Drawing.Point(645, 497)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 25)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = ""
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.ImageIndex = 8
        Me.btnCancel.ImageList = Me.imlButtonFace1
        Me.btnCancel.Location = New System.Drawing.Point(565, 497)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 25)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = ""
        Me.btnCancel.UseVisualStyleBackColor = False
        Me.btnCancel.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.ImageIndex = 6
        Me.btnSave.ImageList = Me.imlButtonFace1
        Me.btnSave.Location = New System.Drawing.Point(485, 497)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(80, 25)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = ""
        Me.btnSave.UseVisualStyleBackColor = False
        Me.btnSave.Visible = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'c1gMacDinh
        '
        Me.c1gMacDinh.BypassNonEdit = True
        Me.c1gMacDinh.ColumnInfo = resources.GetString("c1gMacDinh.ColumnInfo")
        Me.c1gMacDinh.CultureCustomize = False
        Me.c1gMacDinh.CultureType = TELDARA.Controls.GridControl.enmCultureType.English
        Me.c1gMacDinh.CurrencyGroupSeparator = ""
        Me.c1gMacDinh.DateEditButtons = ""
        Me.c1gMacDinh.DateEditorEnabled = True
        Me.c1gMacDinh.DecimalDigits = 2
        Me.c1gMacDinh.DecimalSeparator = ""
        Me.c1gMacDinh.ExportExcelHotKey = True
        Me.c1gMacDinh.ExtendLastCol = True
        Me.c1gMacDinh.IDCol = ""
        Me.c1gMacDinh.IsBusy = False
        Me.c1gMacDinh.Location = New System.Drawing.Point(2, 70)
        Me.c1gMacDinh.Name = "c1gMacDinh"
        Me.c1gMacDinh.NumericEditButtons = ""
        Me.c1gMacDinh.NumericEditorEnabled = True
        Me.c1gMacDinh.Rows.DefaultSize = -1
        Me.c1gMacDinh.ScrollAutoHide = True
        Me.c1gMacDinh.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.c1gMacDinh.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
        Me.c1gMacDinh.ScrollBarsLeave = System.Windows.Forms.ScrollBars.None
        Me.c1gMacDinh.Size = New System.Drawing.Size(627, 349)
        Me.c1gMacDinh.StyleInfo = resources.GetString("c1gMacDinh.StyleInfo")
        Me.c1gMacDinh.TabIndex = 7
        '
        'btn_defaut
        '
        Me.btn_defaut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_defaut.BackColor = System.Drawing.Color.Transparent
        Me.btn_defaut.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_defaut.ImageIndex = 11
        Me.btn_defaut.ImageList = Me.imlButtonFace1
        Me.btn_defaut.Location = New System.Drawing.Point(98, 497)
        Me.btn_defaut.Name = "btn_defaut"
        Me.btn_defaut.Size = New System.Drawing.Size(110, 25)
        Me.btn_defaut.TabIndex = 8
        Me.btn_defaut.Text = ""
        Me.btn_defaut.UseVisualStyleBackColor = False
        Me.btn_defaut.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(152, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(305, 32)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = ""
        '
        'frmSizable640x480
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(728, 525)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btn_defaut)
        Me.Controls.Add(Me.c1gMacDinh)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmSizable640x480"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1gMacDinh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents c1gMacDinh As TELDARA.Controls.GridControl
    Friend WithEvents btn_defaut As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
