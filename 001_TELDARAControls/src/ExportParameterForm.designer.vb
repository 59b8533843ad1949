<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExportParameterForm
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExportParameterForm))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkVisibleOnly = New System.Windows.Forms.CheckBox()
        Me.chkSelectedRowsOnly = New System.Windows.Forms.CheckBox()
        Me.chkSaveMergedRanges = New System.Windows.Forms.CheckBox()
        Me.chkOpenXml = New System.Windows.Forms.CheckBox()
        Me.chkNoFreezing = New System.Windows.Forms.CheckBox()
        Me.chkIncludeFixedCells = New System.Windows.Forms.CheckBox()
        Me.chkAsDisplayed = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkVisibleOnly)
        Me.GroupBox1.Controls.Add(Me.chkSelectedRowsOnly)
        Me.GroupBox1.Controls.Add(Me.chkSaveMergedRanges)
        Me.GroupBox1.Controls.Add(Me.chkOpenXml)
        Me.GroupBox1.Controls.Add(Me.chkNoFreezing)
        Me.GroupBox1.Controls.Add(Me.chkIncludeFixedCells)
        Me.GroupBox1.Controls.Add(Me.chkAsDisplayed)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(647, 217)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'chkVisibleOnly
        '
        Me.chkVisibleOnly.AutoSize = True
        Me.chkVisibleOnly.Location = New System.Drawing.Point(138, 67)
        Me.chkVisibleOnly.Margin = New System.Windows.Forms.Padding(4)
        Me.chkVisibleOnly.Name = "chkVisibleOnly"
        Me.chkVisibleOnly.Size = New System.Drawing.Size(279, 19)
        Me.chkVisibleOnly.TabIndex = 14
        Me.chkVisibleOnly.Text = "Visible Only (Chỉ kết xuất dữ liệu đang hiển thị)"
        Me.chkVisibleOnly.UseVisualStyleBackColor = True
        '
        'chkSelectedRowsOnly
        '
        Me.chkSelectedRowsOnly.AutoSize = True
        Me.chkSelectedRowsOnly.Location = New System.Drawing.Point(138, 95)
        Me.chkSelectedRowsOnly.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSelectedRowsOnly.Name = "chkSelectedRowsOnly"
        Me.chkSelectedRowsOnly.Size = New System.Drawing.Size(398, 19)
        Me.chkSelectedRowsOnly.TabIndex = 13
        Me.chkSelectedRowsOnly.Text = "Selected Rows Only (Dữ liệu các dòng đang chọn (không có tiêu đề)"
        Me.chkSelectedRowsOnly.UseVisualStyleBackColor = True
        '
        'chkSaveMergedRanges
        '
        Me.chkSaveMergedRanges.AutoSize = True
        Me.chkSaveMergedRanges.Location = New System.Drawing.Point(138, 151)
        Me.chkSaveMergedRanges.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSaveMergedRanges.Name = "chkSaveMergedRanges"
        Me.chkSaveMergedRanges.Size = New System.Drawing.Size(144, 19)
        Me.chkSaveMergedRanges.TabIndex = 12
        Me.chkSaveMergedRanges.Text = "Save Merged Ranges"
        Me.chkSaveMergedRanges.UseVisualStyleBackColor = True
        '
        'chkOpenXml
        '
        Me.chkOpenXml.AutoSize = True
        Me.chkOpenXml.Checked = True
        Me.chkOpenXml.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOpenXml.Location = New System.Drawing.Point(138, 179)
        Me.chkOpenXml.Margin = New System.Windows.Forms.Padding(4)
        Me.chkOpenXml.Name = "chkOpenXml"
        Me.chkOpenXml.Size = New System.Drawing.Size(124, 19)
        Me.chkOpenXml.TabIndex = 11
        Me.chkOpenXml.Text = "Save as OpenXml"
        Me.chkOpenXml.UseVisualStyleBackColor = True
        '
        'chkNoFreezing
        '
        Me.chkNoFreezing.AutoSize = True
        Me.chkNoFreezing.Location = New System.Drawing.Point(138, 123)
        Me.chkNoFreezing.Margin = New System.Windows.Forms.Padding(4)
        Me.chkNoFreezing.Name = "chkNoFreezing"
        Me.chkNoFreezing.Size = New System.Drawing.Size(92, 19)
        Me.chkNoFreezing.TabIndex = 10
        Me.chkNoFreezing.Text = "No Freezing"
        Me.chkNoFreezing.UseVisualStyleBackColor = True
        '
        'chkIncludeFixedCells
        '
        Me.chkIncludeFixedCells.AutoSize = True
        Me.chkIncludeFixedCells.Checked = True
        Me.chkIncludeFixedCells.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncludeFixedCells.Location = New System.Drawing.Point(138, 39)
        Me.chkIncludeFixedCells.Margin = New System.Windows.Forms.Padding(4)
        Me.chkIncludeFixedCells.Name = "chkIncludeFixedCells"
        Me.chkIncludeFixedCells.Size = New System.Drawing.Size(247, 19)
        Me.chkIncludeFixedCells.TabIndex = 9
        Me.chkIncludeFixedCells.Text = "Include Fixed Cells (Bao gồm cả tiêu đề)"
        Me.chkIncludeFixedCells.UseVisualStyleBackColor = True
        '
        'chkAsDisplayed
        '
        Me.chkAsDisplayed.AutoSize = True
        Me.chkAsDisplayed.Checked = True
        Me.chkAsDisplayed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAsDisplayed.Location = New System.Drawing.Point(138, 11)
        Me.chkAsDisplayed.Margin = New System.Windows.Forms.Padding(4)
        Me.chkAsDisplayed.Name = "chkAsDisplayed"
        Me.chkAsDisplayed.Size = New System.Drawing.Size(426, 19)
        Me.chkAsDisplayed.TabIndex = 8
        Me.chkAsDisplayed.Text = "As Displayed(Dữ liệu và các định dạng như đang nhìn thấy(AsDisplayed))"
        Me.chkAsDisplayed.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(100, 99)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(554, 223)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(87, 27)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Hủy"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(460, 223)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(87, 27)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "Chọn"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'ExportParameterForm
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(647, 256)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnOK)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "ExportParameterForm"
        Me.Text = "Chọn định dạng dữ liệu trước khi kết xuất (Data Format)"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Private WithEvents chkVisibleOnly As CheckBox
    Private WithEvents chkSelectedRowsOnly As CheckBox
    Private WithEvents chkSaveMergedRanges As CheckBox
    Private WithEvents chkOpenXml As CheckBox
    Private WithEvents chkNoFreezing As CheckBox
    Private WithEvents chkIncludeFixedCells As CheckBox
    Private WithEvents chkAsDisplayed As CheckBox
End Class
