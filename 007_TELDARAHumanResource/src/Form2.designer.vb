<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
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

    Friend WithEvents C1hienthi As TELDARA.Controls.GridControl
    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents btnHuy As System.Windows.Forms.Button
    Friend WithEvents btnnhan As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form2))
        Me.C1hienthi = New TELDARA.Controls.GridControl()
        Me.imlButtonFace1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnHuy = New System.Windows.Forms.Button()
        Me.btnnhan = New System.Windows.Forms.Button()
        CType(Me.C1hienthi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'C1hienthi
        '
        Me.C1hienthi.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.C1hienthi.AutoResize = False
        Me.C1hienthi.BackColor = System.Drawing.Color.Lavender
        Me.C1hienthi.BypassNonEdit = True
        Me.C1hienthi.ColumnInfo = resources.GetString("C1hienthi.ColumnInfo")
        Me.C1hienthi.CultureCustomize = False
        Me.C1hienthi.CultureType = TELDARA.Controls.GridControl.enmCultureType.Japanese
        Me.C1hienthi.CurrencyGroupSeparator = ""
        Me.C1hienthi.DateEditButtons = ""
        Me.C1hienthi.DateEditorEnabled = True
        Me.C1hienthi.DecimalDigits = 2
        Me.C1hienthi.DecimalSeparator = ""
        Me.C1hienthi.IsBusy = False
        Me.C1hienthi.Location = New System.Drawing.Point(4, 4)
        Me.C1hienthi.Name = "C1hienthi"
        Me.C1hienthi.NumericEditButtons = ""
        Me.C1hienthi.NumericEditorEnabled = True
        Me.C1hienthi.Rows.DefaultSize = 19
        Me.C1hienthi.ScrollAutoHide = True
        Me.C1hienthi.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
        Me.C1hienthi.ScrollBarsLeave = System.Windows.Forms.ScrollBars.None
        Me.C1hienthi.ShowCursor = True
        Me.C1hienthi.Size = New System.Drawing.Size(232, 348)
        Me.C1hienthi.StyleInfo = resources.GetString("C1hienthi.StyleInfo")
        Me.C1hienthi.TabIndex = 0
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
        '
        'btnHuy
        '
        Me.btnHuy.BackColor = System.Drawing.Color.Transparent
        Me.btnHuy.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnHuy.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHuy.ImageIndex = 2
        Me.btnHuy.ImageList = Me.imlButtonFace1
        Me.btnHuy.Location = New System.Drawing.Point(120, 360)
        Me.btnHuy.Name = "btnHuy"
        Me.btnHuy.Size = New System.Drawing.Size(99, 25)
        Me.btnHuy.TabIndex = 23
        Me.btnHuy.Text = "Hủy"
        Me.btnHuy.UseVisualStyleBackColor = False
        '
        'btnnhan
        '
        Me.btnnhan.BackColor = System.Drawing.Color.Transparent
        Me.btnnhan.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnnhan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnnhan.ImageIndex = 4
        Me.btnnhan.ImageList = Me.imlButtonFace1
        Me.btnnhan.Location = New System.Drawing.Point(16, 360)
        Me.btnnhan.Name = "btnnhan"
        Me.btnnhan.Size = New System.Drawing.Size(99, 25)
        Me.btnnhan.TabIndex = 22
        Me.btnnhan.Text = "Đồng ý"
        Me.btnnhan.UseVisualStyleBackColor = False
        '
        'Form2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(243, 393)
        Me.Controls.Add(Me.C1hienthi)
        Me.Controls.Add(Me.btnHuy)
        Me.Controls.Add(Me.btnnhan)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "Form2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form2"
        CType(Me.C1hienthi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
