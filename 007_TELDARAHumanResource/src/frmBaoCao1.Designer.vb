Partial Class frmBaoCao1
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

    Friend WithEvents C1Print As C1.Win.C1Preview.C1PrintPreviewControl
    Friend WithEvents C1CommandDock1 As C1.Win.C1Command.C1CommandDock
    Friend WithEvents C1Rpt As C1.C1Report.C1Report

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBaoCao1))
        Me.C1Rpt = New C1.C1Report.C1Report()
        Me.C1Print = New C1.Win.C1Preview.C1PrintPreviewControl()
        Me.C1CommandDock1 = New C1.Win.C1Command.C1CommandDock()
        CType(Me.C1Rpt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Print, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Print.PreviewPane, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Print.PreviewPane.SuspendLayout()
        Me.C1Print.SuspendLayout()
        CType(Me.C1CommandDock1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'C1Rpt
        '
        Me.C1Rpt.ReportDefinition = resources.GetString("C1Rpt.ReportDefinition")
        Me.C1Rpt.ReportName = ""
        '
        'C1Print
        '
        Me.C1Print.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Print.Location = New System.Drawing.Point(0, 0)
        Me.C1Print.Name = "C1Print"
        '
        'C1Print.PreviewPane
        '
        Me.C1Print.PreviewPane.Controls.Add(Me.C1CommandDock1)
        Me.C1Print.PreviewPane.IntegrateExternalTools = True
        Me.C1Print.PreviewPane.TabIndex = 0
        Me.C1Print.Size = New System.Drawing.Size(824, 520)
        Me.C1Print.TabIndex = 0
        Me.C1Print.Text = ""
        '
        'C1CommandDock1
        '
        Me.C1CommandDock1.Id = 1
        Me.C1CommandDock1.Location = New System.Drawing.Point(22, 22)
        Me.C1CommandDock1.Name = "C1CommandDock1"
        Me.C1CommandDock1.Size = New System.Drawing.Size(625, 32)
        '
        'frmBaoCao1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.ClientSize = New System.Drawing.Size(824, 520)
        Me.Controls.Add(Me.C1Print)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmBaoCao1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmBaoCao1"
        CType(Me.C1Rpt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Print.PreviewPane, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Print.PreviewPane.ResumeLayout(False)
        CType(Me.C1Print, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Print.ResumeLayout(False)
        Me.C1Print.PerformLayout()
        CType(Me.C1CommandDock1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
