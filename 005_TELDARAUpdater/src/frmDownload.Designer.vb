<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDownload
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDownload))
        Me.ProgressBarPercent = New System.Windows.Forms.ProgressBar()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.grpDownload = New System.Windows.Forms.GroupBox()
        Me.lblServerVersion = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblVersionInfo = New System.Windows.Forms.Label()
        Me.chkForceUpdate = New System.Windows.Forms.CheckBox()
        Me.lblCurrentVersion = New System.Windows.Forms.Label()
        Me.btnCheckUpdate = New System.Windows.Forms.Button()
        Me.btnOption = New System.Windows.Forms.Button()
        Me.btnCancelOption = New System.Windows.Forms.Button()
        Me.prgOption_On = New System.Windows.Forms.PropertyGrid()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDownload.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ProgressBarPercent
        '
        Me.ProgressBarPercent.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.ProgressBarPercent.Location = New System.Drawing.Point(7, 327)
        Me.ProgressBarPercent.Name = "ProgressBarPercent"
        Me.ProgressBarPercent.Size = New System.Drawing.Size(720, 26)
        Me.ProgressBarPercent.Step = 1
        Me.ProgressBarPercent.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBarPercent.TabIndex = 4
        '
        'btnUpdate
        '
        Me.btnUpdate.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnUpdate.Location = New System.Drawing.Point(553, 14)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(83, 31)
        Me.btnUpdate.TabIndex = 4
        Me.btnUpdate.Text = "&Cập nhật"
        '
        'lblProgress
        '
        Me.lblProgress.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblProgress.AutoSize = True
        Me.lblProgress.BackColor = System.Drawing.Color.Transparent
        Me.lblProgress.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgress.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblProgress.Location = New System.Drawing.Point(7, 306)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(156, 14)
        Me.lblProgress.TabIndex = 3
        Me.lblProgress.Tag = "Kiểm tra và cập nhật phiên bản"
        Me.lblProgress.Text = "Kiểm tra và cập nhật phiên bản"
        Me.lblProgress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(6, 36)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(712, 21)
        Me.lblStatus.TabIndex = 0
        Me.lblStatus.Tag = "Tình trạng phiên bản: {0}"
        Me.lblStatus.Text = "Tình trạng phiên bản: Đang kiểm tra"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.Red
        Me.lblInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblInfo.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.ForeColor = System.Drawing.Color.White
        Me.lblInfo.Location = New System.Drawing.Point(0, 0)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(732, 30)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = "TELDARA.UPDATER - TỰ ĐỘNG CẬP NHẬT PHIÊN BẢN TRỰC TUYẾN"
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnExit
        '
        Me.btnExit.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Location = New System.Drawing.Point(640, 14)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(83, 31)
        Me.btnExit.TabIndex = 5
        Me.btnExit.Text = "&Thoát"
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 30)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(732, 90)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        '
        'grpDownload
        '
        Me.grpDownload.Controls.Add(Me.lblServerVersion)
        Me.grpDownload.Controls.Add(Me.Label1)
        Me.grpDownload.Controls.Add(Me.lblVersionInfo)
        Me.grpDownload.Controls.Add(Me.chkForceUpdate)
        Me.grpDownload.Controls.Add(Me.lblCurrentVersion)
        Me.grpDownload.Controls.Add(Me.lblProgress)
        Me.grpDownload.Controls.Add(Me.ProgressBarPercent)
        Me.grpDownload.Controls.Add(Me.lblStatus)
        Me.grpDownload.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpDownload.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpDownload.Location = New System.Drawing.Point(0, 120)
        Me.grpDownload.Name = "grpDownload"
        Me.grpDownload.Size = New System.Drawing.Size(732, 362)
        Me.grpDownload.TabIndex = 1
        Me.grpDownload.TabStop = False
        '
        'lblServerVersion
        '
        Me.lblServerVersion.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.lblServerVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblServerVersion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblServerVersion.Location = New System.Drawing.Point(284, 10)
        Me.lblServerVersion.Name = "lblServerVersion"
        Me.lblServerVersion.Size = New System.Drawing.Size(439, 20)
        Me.lblServerVersion.TabIndex = 0
        Me.lblServerVersion.Tag = "Phiên bản máy chủ: {0}"
        Me.lblServerVersion.Text = "Phiên bản máy chủ: 000"
        Me.lblServerVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(493, 306)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(233, 16)
        Me.Label1.TabIndex = 8
        Me.Label1.Tag = ""
        Me.Label1.Text = "https://www.softwarehouse.example"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVersionInfo
        '
        Me.lblVersionInfo.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblVersionInfo.BackColor = System.Drawing.SystemColors.Info
        Me.lblVersionInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVersionInfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersionInfo.Location = New System.Drawing.Point(7, 89)
        Me.lblVersionInfo.Name = "lblVersionInfo"
        Me.lblVersionInfo.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.lblVersionInfo.Size = New System.Drawing.Size(720, 209)
        Me.lblVersionInfo.TabIndex = 7
        Me.lblVersionInfo.Tag = ""
        Me.lblVersionInfo.Text = vbCrLf & " Thông tin phiên bản mới: " & vbCrLf & vbCrLf & " Xin quý vị xem chi tiết cập nhật các phiên bản tại https://www.softwarehouse.example" & vbCrLf & vbCrLf & " Xin chân thành cảm ơn quý vị." & vbCrLf & "    TELDARA., CORP" & vbCrLf
        '
        'chkForceUpdate
        '
        Me.chkForceUpdate.AutoSize = True
        Me.chkForceUpdate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkForceUpdate.Location = New System.Drawing.Point(6, 63)
        Me.chkForceUpdate.Name = "chkForceUpdate"
        Me.chkForceUpdate.Size = New System.Drawing.Size(257, 20)
        Me.chkForceUpdate.TabIndex = 3
        Me.chkForceUpdate.Text = "Tải và cập nhật theo phiên bản máy chủ"
        Me.chkForceUpdate.UseVisualStyleBackColor = True
        '
        'lblCurrentVersion
        '
        Me.lblCurrentVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblCurrentVersion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentVersion.Location = New System.Drawing.Point(6, 10)
        Me.lblCurrentVersion.Name = "lblCurrentVersion"
        Me.lblCurrentVersion.Size = New System.Drawing.Size(482, 20)
        Me.lblCurrentVersion.TabIndex = 1
        Me.lblCurrentVersion.Tag = "Phiên bản hiện tại  : {0}"
        Me.lblCurrentVersion.Text = "Phiên bản hiện tại  : 000"
        Me.lblCurrentVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCheckUpdate
        '
        Me.btnCheckUpdate.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnCheckUpdate.Location = New System.Drawing.Point(553, 14)
        Me.btnCheckUpdate.Name = "btnCheckUpdate"
        Me.btnCheckUpdate.Size = New System.Drawing.Size(83, 31)
        Me.btnCheckUpdate.TabIndex = 4
        Me.btnCheckUpdate.TabStop = False
        Me.btnCheckUpdate.Text = "&Kiểm tra"
        '
        'btnOption
        '
        Me.btnOption.Location = New System.Drawing.Point(3, 14)
        Me.btnOption.Name = "btnOption"
        Me.btnOption.Size = New System.Drawing.Size(107, 31)
        Me.btnOption.TabIndex = 0
        Me.btnOption.TabStop = False
        Me.btnOption.Text = "Mở cấu hình"
        '
        'btnCancelOption
        '
        Me.btnCancelOption.Location = New System.Drawing.Point(110, 14)
        Me.btnCancelOption.Name = "btnCancelOption"
        Me.btnCancelOption.Size = New System.Drawing.Size(106, 31)
        Me.btnCancelOption.TabIndex = 1
        Me.btnCancelOption.TabStop = False
        Me.btnCancelOption.Text = "Không lưu"
        Me.btnCancelOption.Visible = False
        '
        'prgOption_On
        '
        Me.prgOption_On.Dock = System.Windows.Forms.DockStyle.Fill
        Me.prgOption_On.Location = New System.Drawing.Point(0, 120)
        Me.prgOption_On.Name = "prgOption_On"
        Me.prgOption_On.Size = New System.Drawing.Size(732, 362)
        Me.prgOption_On.TabIndex = 2
        Me.prgOption_On.TabStop = False
        Me.prgOption_On.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnOption)
        Me.GroupBox1.Controls.Add(Me.btnCancelOption)
        Me.GroupBox1.Controls.Add(Me.btnUpdate)
        Me.GroupBox1.Controls.Add(Me.btnExit)
        Me.GroupBox1.Controls.Add(Me.btnCheckUpdate)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(0, 482)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(732, 51)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'frmDownload
        '
        Me.AcceptButton = Me.btnUpdate
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLight
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(732, 533)
        Me.Controls.Add(Me.grpDownload)
        Me.Controls.Add(Me.prgOption_On)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblInfo)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDownload"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = ""
        Me.Text = "TELDARA.Updater - Tự động kiểm tra và cập nhật phiên bản mới"
        Me.TopMost = True
        Me.TransparencyKey = System.Drawing.Color.Firebrick
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDownload.ResumeLayout(False)
        Me.grpDownload.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ProgressBarPercent As System.Windows.Forms.ProgressBar
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents grpDownload As System.Windows.Forms.GroupBox
    Friend WithEvents btnCheckUpdate As System.Windows.Forms.Button
    Friend WithEvents lblServerVersion As System.Windows.Forms.Label
    Friend WithEvents lblCurrentVersion As System.Windows.Forms.Label
    Friend WithEvents btnOption As System.Windows.Forms.Button
    Friend WithEvents btnCancelOption As System.Windows.Forms.Button
    Friend WithEvents chkForceUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblVersionInfo As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents prgOption_On As System.Windows.Forms.PropertyGrid
End Class
