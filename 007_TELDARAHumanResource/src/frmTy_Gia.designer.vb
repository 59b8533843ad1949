<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTy_Gia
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTy_Gia))
        Me.C1ty_gia = New TELDARA.Controls.GridControl()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DomainNam = New System.Windows.Forms.DomainUpDown()
        Me.BtnHuy_bo = New System.Windows.Forms.Button()
        Me.imlButtonFace1 = New System.Windows.Forms.ImageList(Me.components)
        Me.BtnChap_nhan = New System.Windows.Forms.Button()
        CType(Me.C1ty_gia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'C1ty_gia
        '
        Me.C1ty_gia.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.C1ty_gia.BackColor = System.Drawing.Color.AliceBlue
        Me.C1ty_gia.BypassNonEdit = True
        Me.C1ty_gia.ColumnInfo = resources.GetString("C1ty_gia.ColumnInfo")
        Me.C1ty_gia.Culture = New System.Globalization.CultureInfo("vi-VN")
        Me.C1ty_gia.CultureCustomize = False
        Me.C1ty_gia.CultureType = TELDARA.Controls.GridControl.enmCultureType.Custom
        Me.C1ty_gia.DecimalDigits = 2
        Me.C1ty_gia.Location = New System.Drawing.Point(4, 40)
        Me.C1ty_gia.Name = "C1ty_gia"
        Me.C1ty_gia.Rows.Count = 13
        Me.C1ty_gia.Rows.DefaultSize = 19
        Me.C1ty_gia.ScrollAutoHide = True
        Me.C1ty_gia.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.C1ty_gia.ScrollBarsEnter = System.Windows.Forms.ScrollBars.None
        Me.C1ty_gia.ScrollBarsLeave = System.Windows.Forms.ScrollBars.None
        Me.C1ty_gia.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.C1ty_gia.ShowCursor = True
        Me.C1ty_gia.Size = New System.Drawing.Size(240, 252)
        Me.C1ty_gia.StyleInfo = resources.GetString("C1ty_gia.StyleInfo")
        Me.C1ty_gia.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(128, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Năm :"
        '
        'DomainNam
        '
        Me.DomainNam.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DomainNam.Items.Add("2017")
        Me.DomainNam.Items.Add("")
        Me.DomainNam.Items.Add("")
        Me.DomainNam.Items.Add("")
        Me.DomainNam.Items.Add("")
        Me.DomainNam.Items.Add("")
        Me.DomainNam.Items.Add("")
        Me.DomainNam.Items.Add("")
        Me.DomainNam.Items.Add("")
        Me.DomainNam.Items.Add("")
        Me.DomainNam.Items.Add("")
        Me.DomainNam.Location = New System.Drawing.Point(172, 8)
        Me.DomainNam.Name = "DomainNam"
        Me.DomainNam.ReadOnly = True
        Me.DomainNam.Size = New System.Drawing.Size(72, 22)
        Me.DomainNam.TabIndex = 2
        '
        'BtnHuy_bo
        '
        Me.BtnHuy_bo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHuy_bo.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.BtnHuy_bo.ImageIndex = 2
        Me.BtnHuy_bo.ImageList = Me.imlButtonFace1
        Me.BtnHuy_bo.Location = New System.Drawing.Point(140, 304)
        Me.BtnHuy_bo.Name = "BtnHuy_bo"
        Me.BtnHuy_bo.Size = New System.Drawing.Size(96, 28)
        Me.BtnHuy_bo.TabIndex = 9
        Me.BtnHuy_bo.Text = "   Cancel"
        Me.BtnHuy_bo.UseVisualStyleBackColor = True
        '
        'imlButtonFace1
        '
        Me.imlButtonFace1.ImageStream = CType(resources.GetObject("imlButtonFace1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlButtonFace1.TransparentColor = System.Drawing.Color.Transparent
        Me.imlButtonFace1.Images.SetKeyName(0, "Accept.bmp")
        Me.imlButtonFace1.Images.SetKeyName(1, "Add16.bmp")
        Me.imlButtonFace1.Images.SetKeyName(2, "Cancel.bmp")
        Me.imlButtonFace1.Images.SetKeyName(3, "Del16.bmp")
        Me.imlButtonFace1.Images.SetKeyName(4, "UnDo16.bmp")
        Me.imlButtonFace1.Images.SetKeyName(5, "Find.bmp")
        Me.imlButtonFace1.Images.SetKeyName(6, "Print16.bmp")
        Me.imlButtonFace1.Images.SetKeyName(7, "ReFresh16.bmp")
        Me.imlButtonFace1.Images.SetKeyName(8, "Tick 16.bmp")
        Me.imlButtonFace1.Images.SetKeyName(9, "Find16.bmp")
        '
        'BtnChap_nhan
        '
        Me.BtnChap_nhan.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnChap_nhan.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.BtnChap_nhan.ImageIndex = 4
        Me.BtnChap_nhan.ImageList = Me.imlButtonFace1
        Me.BtnChap_nhan.Location = New System.Drawing.Point(36, 304)
        Me.BtnChap_nhan.Name = "BtnChap_nhan"
        Me.BtnChap_nhan.Size = New System.Drawing.Size(96, 28)
        Me.BtnChap_nhan.TabIndex = 8
        Me.BtnChap_nhan.Text = "Accept"
        Me.BtnChap_nhan.UseVisualStyleBackColor = True
        '
        'frmTy_Gia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(247, 337)
        Me.Controls.Add(Me.BtnHuy_bo)
        Me.Controls.Add(Me.BtnChap_nhan)
        Me.Controls.Add(Me.DomainNam)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.C1ty_gia)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmTy_Gia"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmTy_Gia"
        CType(Me.C1ty_gia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents C1ty_gia As TELDARA.Controls.GridControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DomainNam As System.Windows.Forms.DomainUpDown
    Friend WithEvents BtnHuy_bo As System.Windows.Forms.Button
    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents BtnChap_nhan As System.Windows.Forms.Button
End Class
