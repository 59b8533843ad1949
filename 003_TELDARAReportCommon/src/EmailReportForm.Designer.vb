<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EmailReportForm
	Inherits TELDARA.CoreLib.DetailFormBase

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
		Me.EmailAttachment = New C1.Win.C1Input.C1DropDownControl()
		Me.EmailContent = New System.Windows.Forms.TextBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.EmailFrom = New System.Windows.Forms.TextBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.EmailFromName = New System.Windows.Forms.TextBox()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.Label8 = New System.Windows.Forms.Label()
		Me.EmailSubject = New System.Windows.Forms.TextBox()
		Me.EmailTo = New C1.Win.C1Input.C1DropDownControl()
		Me.AttachmentCheck = New System.Windows.Forms.CheckBox()
		Me.AttachmentContentCheck = New System.Windows.Forms.CheckBox()
		Me.EmailContent2 = New System.Windows.Forms.TextBox()
		Me.btnSendMail = New System.Windows.Forms.Button()
		Me.cmbAttachmentType = New TELDARA.Controls.ComboItemsControl()
		CType(Me.errorPro, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TableLayoutPanel1.SuspendLayout()
		CType(Me.EmailAttachment, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.EmailTo, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmbAttachmentType, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'TableLayoutPanel1
		'
		Me.TableLayoutPanel1.ColumnCount = 3
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel1.Controls.Add(Me.EmailAttachment, 2, 6)
		Me.TableLayoutPanel1.Controls.Add(Me.EmailContent, 1, 4)
		Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.EmailFrom, 1, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
		Me.TableLayoutPanel1.Controls.Add(Me.EmailFromName, 1, 1)
		Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 2)
		Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 3)
		Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 4)
		Me.TableLayoutPanel1.Controls.Add(Me.EmailSubject, 1, 3)
		Me.TableLayoutPanel1.Controls.Add(Me.EmailTo, 1, 2)
		Me.TableLayoutPanel1.Controls.Add(Me.AttachmentCheck, 0, 6)
		Me.TableLayoutPanel1.Controls.Add(Me.AttachmentContentCheck, 0, 5)
		Me.TableLayoutPanel1.Controls.Add(Me.EmailContent2, 1, 5)
		Me.TableLayoutPanel1.Controls.Add(Me.btnSendMail, 2, 7)
		Me.TableLayoutPanel1.Controls.Add(Me.cmbAttachmentType, 1, 6)
		Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
		Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
		Me.TableLayoutPanel1.RowCount = 8
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
		Me.TableLayoutPanel1.Size = New System.Drawing.Size(888, 446)
		Me.TableLayoutPanel1.TabIndex = 0
		'
		'EmailAttachment
		'
		Me.EmailAttachment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.EmailAttachment.Dock = System.Windows.Forms.DockStyle.Fill
		Me.EmailAttachment.ImagePadding = New System.Windows.Forms.Padding(0)
		Me.EmailAttachment.Location = New System.Drawing.Point(197, 389)
		Me.EmailAttachment.Name = "EmailAttachment"
		Me.EmailAttachment.ReadOnly = True
		Me.EmailAttachment.Size = New System.Drawing.Size(688, 19)
		Me.EmailAttachment.TabIndex = 13
		Me.EmailAttachment.Tag = Nothing
		Me.EmailAttachment.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.Modal
		'
		'EmailContent
		'
		Me.TableLayoutPanel1.SetColumnSpan(Me.EmailContent, 2)
		Me.EmailContent.Dock = System.Windows.Forms.DockStyle.Fill
		Me.EmailContent.Location = New System.Drawing.Point(107, 103)
		Me.EmailContent.Multiline = True
		Me.EmailContent.Name = "EmailContent"
		Me.EmailContent.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.EmailContent.Size = New System.Drawing.Size(778, 160)
		Me.EmailContent.TabIndex = 9
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Label1.Location = New System.Drawing.Point(3, 0)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(98, 25)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Từ (Email)"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'EmailFrom
		'
		Me.TableLayoutPanel1.SetColumnSpan(Me.EmailFrom, 2)
		Me.EmailFrom.Dock = System.Windows.Forms.DockStyle.Fill
		Me.EmailFrom.Location = New System.Drawing.Point(107, 3)
		Me.EmailFrom.Name = "EmailFrom"
		Me.EmailFrom.ReadOnly = True
		Me.EmailFrom.Size = New System.Drawing.Size(778, 21)
		Me.EmailFrom.TabIndex = 1
		Me.EmailFrom.Text = "reports@mailer.example"
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Label2.Location = New System.Drawing.Point(3, 25)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(98, 25)
		Me.Label2.TabIndex = 2
		Me.Label2.Text = "Người gửi"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'EmailFromName
		'
		Me.TableLayoutPanel1.SetColumnSpan(Me.EmailFromName, 2)
		Me.EmailFromName.Dock = System.Windows.Forms.DockStyle.Fill
		Me.EmailFromName.Location = New System.Drawing.Point(107, 28)
		Me.EmailFromName.Name = "EmailFromName"
		Me.EmailFromName.Size = New System.Drawing.Size(778, 21)
		Me.EmailFromName.TabIndex = 3
		Me.EmailFromName.Text = "TELDARA Vietnam"
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Label6.Location = New System.Drawing.Point(3, 50)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(98, 25)
		Me.Label6.TabIndex = 4
		Me.Label6.Text = "Gửi đến (Email)"
		Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Label7.Location = New System.Drawing.Point(3, 75)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(98, 25)
		Me.Label7.TabIndex = 6
		Me.Label7.Text = "Tiêu đề"
		Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label8
		'
		Me.Label8.AutoSize = True
		Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Label8.Location = New System.Drawing.Point(3, 100)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(98, 166)
		Me.Label8.TabIndex = 8
		Me.Label8.Text = "Ghi chú" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Nội dung)"
		'
		'EmailSubject
		'
		Me.TableLayoutPanel1.SetColumnSpan(Me.EmailSubject, 2)
		Me.EmailSubject.Dock = System.Windows.Forms.DockStyle.Fill
		Me.EmailSubject.Location = New System.Drawing.Point(107, 78)
		Me.EmailSubject.Name = "EmailSubject"
		Me.EmailSubject.Size = New System.Drawing.Size(778, 21)
		Me.EmailSubject.TabIndex = 7
		'
		'EmailTo
		'
		Me.EmailTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.TableLayoutPanel1.SetColumnSpan(Me.EmailTo, 2)
		Me.EmailTo.Dock = System.Windows.Forms.DockStyle.Fill
		Me.EmailTo.ImagePadding = New System.Windows.Forms.Padding(0)
		Me.EmailTo.Location = New System.Drawing.Point(107, 53)
		Me.EmailTo.Name = "EmailTo"
		Me.EmailTo.Size = New System.Drawing.Size(778, 19)
		Me.EmailTo.TabIndex = 5
		Me.EmailTo.Tag = Nothing
		Me.EmailTo.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.Modal
		'
		'AttachmentCheck
		'
		Me.AttachmentCheck.Checked = True
		Me.AttachmentCheck.CheckState = System.Windows.Forms.CheckState.Checked
		Me.AttachmentCheck.Dock = System.Windows.Forms.DockStyle.Fill
		Me.AttachmentCheck.Location = New System.Drawing.Point(3, 389)
		Me.AttachmentCheck.Name = "AttachmentCheck"
		Me.AttachmentCheck.Size = New System.Drawing.Size(98, 19)
		Me.AttachmentCheck.TabIndex = 12
		Me.AttachmentCheck.Text = "File đính kèm"
		Me.AttachmentCheck.UseVisualStyleBackColor = True
		'
		'AttachmentContentCheck
		'
		Me.AttachmentContentCheck.CheckAlign = System.Drawing.ContentAlignment.TopLeft
		Me.AttachmentContentCheck.Checked = True
		Me.AttachmentContentCheck.CheckState = System.Windows.Forms.CheckState.Checked
		Me.AttachmentContentCheck.Dock = System.Windows.Forms.DockStyle.Fill
		Me.AttachmentContentCheck.Location = New System.Drawing.Point(3, 269)
		Me.AttachmentContentCheck.Name = "AttachmentContentCheck"
		Me.AttachmentContentCheck.Size = New System.Drawing.Size(98, 114)
		Me.AttachmentContentCheck.TabIndex = 10
		Me.AttachmentContentCheck.Text = "Nội dung" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "trích dẫn" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "đính kèm"
		Me.AttachmentContentCheck.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.AttachmentContentCheck.UseVisualStyleBackColor = True
		'
		'EmailContent2
		'
		Me.TableLayoutPanel1.SetColumnSpan(Me.EmailContent2, 2)
		Me.EmailContent2.Dock = System.Windows.Forms.DockStyle.Fill
		Me.EmailContent2.Location = New System.Drawing.Point(107, 269)
		Me.EmailContent2.Multiline = True
		Me.EmailContent2.Name = "EmailContent2"
		Me.EmailContent2.ReadOnly = True
		Me.EmailContent2.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.EmailContent2.Size = New System.Drawing.Size(778, 114)
		Me.EmailContent2.TabIndex = 11
		'
		'btnSendMail
		'
		Me.btnSendMail.Dock = System.Windows.Forms.DockStyle.Right
		Me.btnSendMail.Location = New System.Drawing.Point(787, 414)
		Me.btnSendMail.Name = "btnSendMail"
		Me.btnSendMail.Size = New System.Drawing.Size(98, 29)
		Me.btnSendMail.TabIndex = 14
		Me.btnSendMail.Text = "&Gửi(F6)"
		Me.btnSendMail.UseVisualStyleBackColor = True
		'
		'cmbAttachmentType
		'
		Me.cmbAttachmentType.Cursor = System.Windows.Forms.Cursors.Arrow
		Me.cmbAttachmentType.Dock = System.Windows.Forms.DockStyle.Fill
		Me.cmbAttachmentType.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
		Me.cmbAttachmentType.Items.Add("Html")
		Me.cmbAttachmentType.Items.Add("Pdf")
		Me.cmbAttachmentType.Location = New System.Drawing.Point(107, 389)
		Me.cmbAttachmentType.Name = "cmdAttachmentType"
		Me.cmbAttachmentType.Size = New System.Drawing.Size(84, 19)
		Me.cmbAttachmentType.TabIndex = 15
		Me.cmbAttachmentType.Tag = Nothing
		'
		'EmailReportForm
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
		Me.ClientSize = New System.Drawing.Size(888, 471)
		Me.Controls.Add(Me.TableLayoutPanel1)
		Me.Name = "EmailReportForm"
		Me.Text = "TELDARA.Email Report"
		Me.Controls.SetChildIndex(Me.TableLayoutPanel1, 0)
		CType(Me.errorPro, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TableLayoutPanel1.ResumeLayout(False)
		Me.TableLayoutPanel1.PerformLayout()
		CType(Me.EmailAttachment, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.EmailTo, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmbAttachmentType, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents EmailFrom As System.Windows.Forms.TextBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents EmailFromName As System.Windows.Forms.TextBox
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents btnSendMail As System.Windows.Forms.Button
	Friend WithEvents EmailContent As System.Windows.Forms.TextBox
	Friend WithEvents EmailSubject As System.Windows.Forms.TextBox
	Friend WithEvents EmailAttachment As C1.Win.C1Input.C1DropDownControl
	Friend WithEvents EmailTo As C1.Win.C1Input.C1DropDownControl
	Friend WithEvents AttachmentCheck As System.Windows.Forms.CheckBox
	Friend WithEvents AttachmentContentCheck As System.Windows.Forms.CheckBox
	Friend WithEvents EmailContent2 As System.Windows.Forms.TextBox
	Friend WithEvents cmbAttachmentType As Controls.ComboItemsControl
End Class
