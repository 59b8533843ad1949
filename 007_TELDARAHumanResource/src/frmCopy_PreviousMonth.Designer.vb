<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCopy_PreviousMonth
#Region " Windows Form Designer generated code "
   Inherits TELDARA.CoreLib.FormBase16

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
   Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
   Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
   Friend WithEvents c1gField_Copy As TELDARA.Controls.GridControl
   <System.Diagnostics.DebuggerStepThrough()> _
   Private Sub InitializeComponent()
      Me.components = New System.ComponentModel.Container
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCopy_PreviousMonth))
      Me.imlButtonFace1 = New System.Windows.Forms.ImageList(Me.components)
      Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
      Me.c1gField_Copy = New TELDARA.Controls.GridControl
      Me.GroupBox1 = New System.Windows.Forms.GroupBox
      Me.chkAll = New System.Windows.Forms.CheckBox
      Me.btnDefault = New System.Windows.Forms.Button
      Me.btnClose = New System.Windows.Forms.Button
      Me.btnCancel = New System.Windows.Forms.Button
      Me.btnSave = New System.Windows.Forms.Button
      CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.c1gField_Copy, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.GroupBox1.SuspendLayout()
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
      'ErrorProvider1
      '
      Me.ErrorProvider1.ContainerControl = Me
      '
      'c1gField_Copy
      '
      Me.c1gField_Copy.AutoResize = False
      Me.c1gField_Copy.BackColor = System.Drawing.Color.White
      Me.c1gField_Copy.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
      Me.c1gField_Copy.BypassNonEdit = True
      Me.c1gField_Copy.ColumnInfo = resources.GetString("c1gField_Copy.ColumnInfo")
      Me.c1gField_Copy.CultureCustomize = False
      Me.c1gField_Copy.CultureType = TELDARA.Controls.GridControl.enmCultureType.EN
      Me.c1gField_Copy.CurrencyGroupSeparator = ","
      Me.c1gField_Copy.DateEditButtons = ""
      Me.c1gField_Copy.DateEditorEnabled = True
      Me.c1gField_Copy.DecimalDigits = 2
      Me.c1gField_Copy.DecimalSeparator = "."
      Me.c1gField_Copy.Dock = System.Windows.Forms.DockStyle.Fill
      Me.c1gField_Copy.ExtendLastCol = True
      Me.c1gField_Copy.FilterRow = True
      Me.c1gField_Copy.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
      Me.c1gField_Copy.IsBusy = False
      Me.c1gField_Copy.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
      Me.c1gField_Copy.Location = New System.Drawing.Point(0, 0)
      Me.c1gField_Copy.Name = "c1gField_Copy"
      Me.c1gField_Copy.NumericEditButtons = ""
      Me.c1gField_Copy.NumericEditorEnabled = True
      Me.c1gField_Copy.Rows.Count = 3
      Me.c1gField_Copy.Rows.DefaultSize = -1
      Me.c1gField_Copy.Rows.Fixed = 2
      Me.c1gField_Copy.ScrollAutoHide = True
      Me.c1gField_Copy.ScrollBars = System.Windows.Forms.ScrollBars.None
      Me.c1gField_Copy.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
      Me.c1gField_Copy.ScrollBarsLeave = System.Windows.Forms.ScrollBars.None
      Me.c1gField_Copy.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
      Me.c1gField_Copy.ShowCursor = True
      Me.c1gField_Copy.Size = New System.Drawing.Size(634, 412)
      Me.c1gField_Copy.StyleInfo = resources.GetString("c1gField_Copy.StyleInfo")
      Me.c1gField_Copy.TabIndex = 10
      '
      'GroupBox1
      '
      Me.GroupBox1.Controls.Add(Me.chkAll)
      Me.GroupBox1.Controls.Add(Me.btnDefault)
      Me.GroupBox1.Controls.Add(Me.btnClose)
      Me.GroupBox1.Controls.Add(Me.btnCancel)
      Me.GroupBox1.Controls.Add(Me.btnSave)
      Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
      Me.GroupBox1.Location = New System.Drawing.Point(0, 412)
      Me.GroupBox1.Name = "GroupBox1"
      Me.GroupBox1.Size = New System.Drawing.Size(634, 43)
      Me.GroupBox1.TabIndex = 11
      Me.GroupBox1.TabStop = False
      '
      'chkAll
      '
      Me.chkAll.AutoSize = True
      Me.chkAll.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
      Me.chkAll.Location = New System.Drawing.Point(93, 13)
      Me.chkAll.Name = "chkAll"
      Me.chkAll.Size = New System.Drawing.Size(116, 19)
      Me.chkAll.TabIndex = 11
      Me.chkAll.Text = "Check all"
      Me.chkAll.UseVisualStyleBackColor = True
      '
      'btnDefault
      '
      Me.btnDefault.BackColor = System.Drawing.Color.Transparent
      Me.btnDefault.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.btnDefault.ImageList = Me.imlButtonFace1
      Me.btnDefault.Location = New System.Drawing.Point(6, 12)
      Me.btnDefault.Name = "btnDefault"
      Me.btnDefault.Size = New System.Drawing.Size(81, 25)
      Me.btnDefault.TabIndex = 10
      Me.btnDefault.Text = "&Default"
      Me.btnDefault.UseVisualStyleBackColor = False
      '
      'btnClose
      '
      Me.btnClose.BackColor = System.Drawing.Color.Transparent
      Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.btnClose.ImageIndex = 7
      Me.btnClose.ImageList = Me.imlButtonFace1
      Me.btnClose.Location = New System.Drawing.Point(548, 13)
      Me.btnClose.Name = "btnClose"
      Me.btnClose.Size = New System.Drawing.Size(80, 25)
      Me.btnClose.TabIndex = 9
      Me.btnClose.Text = "&Close"
      Me.btnClose.UseVisualStyleBackColor = False
      '
      'btnCancel
      '
      Me.btnCancel.BackColor = System.Drawing.Color.Transparent
      Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.btnCancel.ImageIndex = 8
      Me.btnCancel.ImageList = Me.imlButtonFace1
      Me.btnCancel.Location = New System.Drawing.Point(468, 13)
      Me.btnCancel.Name = "btnCancel"
      Me.btnCancel.Size = New System.Drawing.Size(80, 25)
      Me.btnCancel.TabIndex = 8
      Me.btnCancel.Text = "&Cancel"
      Me.btnCancel.UseVisualStyleBackColor = False
      '
      'btnSave
      '
      Me.btnSave.BackColor = System.Drawing.Color.Transparent
      Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.btnSave.ImageIndex = 6
      Me.btnSave.ImageList = Me.imlButtonFace1
      Me.btnSave.Location = New System.Drawing.Point(388, 13)
      Me.btnSave.Name = "btnSave"
      Me.btnSave.Size = New System.Drawing.Size(80, 25)
      Me.btnSave.TabIndex = 7
      Me.btnSave.Text = "&Save"
      Me.btnSave.UseVisualStyleBackColor = False
      '
      'frmCopy_PreviousMonth
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.ClientSize = New System.Drawing.Size(634, 455)
      Me.Controls.Add(Me.c1gField_Copy)
      Me.Controls.Add(Me.GroupBox1)
      Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
      Me.KeyPreview = True
      Me.MaximizeBox = False
      Me.MinimizeBox = False
      Me.Name = "frmCopy_PreviousMonth"
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
      Me.Text = "Copy field defined in each Month"
      CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.c1gField_Copy, System.ComponentModel.ISupportInitialize).EndInit()
      Me.GroupBox1.ResumeLayout(False)
      Me.GroupBox1.PerformLayout()
      Me.ResumeLayout(False)

   End Sub
   Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
   Friend WithEvents btnClose As System.Windows.Forms.Button
   Friend WithEvents btnCancel As System.Windows.Forms.Button
   Friend WithEvents btnSave As System.Windows.Forms.Button
   Friend WithEvents btnDefault As System.Windows.Forms.Button
   Friend WithEvents chkAll As System.Windows.Forms.CheckBox

#End Region

End Class
