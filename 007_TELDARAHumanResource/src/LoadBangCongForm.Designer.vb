<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LoadBangCongForm
    Inherits TELDARA.CoreLib.FormBase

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
        Me.lblDataSheet = New System.Windows.Forms.Label()
        Me.lblDataSource = New System.Windows.Forms.Label()
        Me.btnLoadData = New System.Windows.Forms.Button()
        Me.c1ddFilePath = New C1.Win.C1Input.C1DropDownControl()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.lblSoCong = New System.Windows.Forms.Label()
        Me.lblLookupField = New System.Windows.Forms.Label()
        Me.cmbDataSheet = New TELDARA.Controls.ComboBoxControl()
        Me.cmbSoCongField = New TELDARA.Controls.ComboBoxControl()
        Me.cmbLookupField = New TELDARA.Controls.ComboBoxControl()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.grdList = New TELDARA.Controls.GridControl()
        CType(Me.c1ddFilePath, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.grdList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDataSheet
        '
        Me.lblDataSheet.AutoSize = True
        Me.lblDataSheet.BackColor = System.Drawing.Color.Transparent
        Me.lblDataSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDataSheet.Location = New System.Drawing.Point(3, 30)
        Me.lblDataSheet.Name = "lblDataSheet"
        Me.lblDataSheet.Size = New System.Drawing.Size(92, 32)
        Me.lblDataSheet.TabIndex = 4
        Me.lblDataSheet.Text = "Data sheet:"
        Me.lblDataSheet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDataSource
        '
        Me.lblDataSource.AutoSize = True
        Me.lblDataSource.BackColor = System.Drawing.Color.Transparent
        Me.lblDataSource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDataSource.Location = New System.Drawing.Point(3, 0)
        Me.lblDataSource.Name = "lblDataSource"
        Me.lblDataSource.Size = New System.Drawing.Size(92, 30)
        Me.lblDataSource.TabIndex = 0
        Me.lblDataSource.Text = "Đường dẫn file:"
        Me.lblDataSource.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnLoadData
        '
        Me.btnLoadData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnLoadData.Location = New System.Drawing.Point(719, 3)
        Me.btnLoadData.Name = "btnLoadData"
        Me.btnLoadData.Size = New System.Drawing.Size(78, 24)
        Me.btnLoadData.TabIndex = 3
        Me.btnLoadData.Text = "Load dữ liệu"
        '
        'c1ddFilePath
        '
        Me.c1ddFilePath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.c1ddFilePath, 5)
        Me.c1ddFilePath.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1ddFilePath.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.c1ddFilePath.Location = New System.Drawing.Point(160, 3)
        Me.c1ddFilePath.Name = "c1ddFilePath"
        Me.c1ddFilePath.Size = New System.Drawing.Size(553, 22)
        Me.c1ddFilePath.TabIndex = 2
        Me.c1ddFilePath.Tag = Nothing
        Me.c1ddFilePath.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.Modal
        Me.c1ddFilePath.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.c1ddFilePath.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 8
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.lblDataSource, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.c1ddFilePath, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDataSheet, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnApply, 7, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSoCong, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblLookupField, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnLoadData, 7, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbDataSheet, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbSoCongField, 6, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbLookupField, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOpen, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(800, 62)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'btnApply
        '
        Me.btnApply.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnApply.Location = New System.Drawing.Point(719, 33)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(78, 26)
        Me.btnApply.TabIndex = 10
        Me.btnApply.Text = "Áp dụng"
        '
        'lblSoCong
        '
        Me.lblSoCong.AutoSize = True
        Me.lblSoCong.BackColor = System.Drawing.Color.Transparent
        Me.lblSoCong.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSoCong.Location = New System.Drawing.Point(477, 30)
        Me.lblSoCong.Name = "lblSoCong"
        Me.lblSoCong.Size = New System.Drawing.Size(131, 32)
        Me.lblSoCong.TabIndex = 8
        Me.lblSoCong.Text = "Số công:"
        Me.lblSoCong.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLookupField
        '
        Me.lblLookupField.AutoSize = True
        Me.lblLookupField.BackColor = System.Drawing.Color.Transparent
        Me.lblLookupField.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblLookupField.Location = New System.Drawing.Point(265, 30)
        Me.lblLookupField.Name = "lblLookupField"
        Me.lblLookupField.Size = New System.Drawing.Size(101, 32)
        Me.lblLookupField.TabIndex = 6
        Me.lblLookupField.Text = "Cột dữ liệu:"
        Me.lblLookupField.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbDataSheet
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbDataSheet, 2)
        Me.cmbDataSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbDataSheet.FormattingEnabled = True
        Me.cmbDataSheet.Location = New System.Drawing.Point(101, 33)
        Me.cmbDataSheet.Name = "cmbDataSheet"
        Me.cmbDataSheet.SelectedInfo = Nothing
        Me.cmbDataSheet.Size = New System.Drawing.Size(158, 25)
        Me.cmbDataSheet.TabIndex = 5
        '
        'cmbSoCongField
        '
        Me.cmbSoCongField.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbSoCongField.FormattingEnabled = True
        Me.cmbSoCongField.Location = New System.Drawing.Point(614, 33)
        Me.cmbSoCongField.Name = "cmbSoCongField"
        Me.cmbSoCongField.SelectedInfo = Nothing
        Me.cmbSoCongField.Size = New System.Drawing.Size(99, 25)
        Me.cmbSoCongField.TabIndex = 9
        '
        'cmbLookupField
        '
        Me.cmbLookupField.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbLookupField.FormattingEnabled = True
        Me.cmbLookupField.Location = New System.Drawing.Point(372, 33)
        Me.cmbLookupField.Name = "cmbLookupField"
        Me.cmbLookupField.SelectedInfo = Nothing
        Me.cmbLookupField.Size = New System.Drawing.Size(99, 25)
        Me.cmbLookupField.TabIndex = 7
        '
        'btnOpen
        '
        Me.btnOpen.Location = New System.Drawing.Point(101, 3)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(53, 24)
        Me.btnOpen.TabIndex = 1
        Me.btnOpen.Text = "Open"
        '
        'grdList
        '
        Me.grdList.BypassNonEdit = True
        Me.grdList.CaptionTable = Nothing
        Me.grdList.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.grdList.CultureCustomize = False
        Me.grdList.CultureType = TELDARA.Controls.GridControl.enmCultureType.vi
        Me.grdList.CurrencyGroupSeparator = ","
        Me.grdList.DateEditButtons = ""
        Me.grdList.DateEditorEnabled = True
        Me.grdList.DecimalDigits = 2
        Me.grdList.DecimalSeparator = "."
        Me.grdList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdList.ExportExcelHotKey = True
        Me.grdList.IDCol = ""
        Me.grdList.IsBusy = False
        Me.grdList.Location = New System.Drawing.Point(0, 62)
        Me.grdList.Name = "grdList"
        Me.grdList.NumericEditButtons = ""
        Me.grdList.NumericEditorEnabled = True
        Me.grdList.Rows.DefaultSize = 24
        Me.grdList.ScrollAutoHide = True
        Me.grdList.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdList.ScrollBarsEnter = System.Windows.Forms.ScrollBars.Both
        Me.grdList.ScrollBarsLeave = System.Windows.Forms.ScrollBars.None
        Me.grdList.Size = New System.Drawing.Size(800, 388)
        Me.grdList.TabIndex = 0
        '
        'LoadBangCongForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.grdList)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "LoadBangCongForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LoadBangCongForm"
        Me.Title = "LoadBangCongForm"
        CType(Me.c1ddFilePath, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.grdList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDataSheet As System.Windows.Forms.Label
    Friend WithEvents lblDataSource As System.Windows.Forms.Label
    Private WithEvents btnLoadData As System.Windows.Forms.Button
    Friend WithEvents c1ddFilePath As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents lblSoCong As System.Windows.Forms.Label
    Friend WithEvents lblLookupField As System.Windows.Forms.Label
    Friend WithEvents grdList As TELDARA.Controls.GridControl
    Friend WithEvents cmbDataSheet As TELDARA.Controls.ComboBoxControl
    Friend WithEvents cmbSoCongField As TELDARA.Controls.ComboBoxControl
    Friend WithEvents cmbLookupField As TELDARA.Controls.ComboBoxControl
    Private WithEvents btnOpen As System.Windows.Forms.Button
End Class
