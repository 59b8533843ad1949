Imports TELDARA.Report.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Obsolete("ReportBaseForm sẽ không tồn tại ở phiên bản tiếp theo, Sử dụng ReportFormBase để thay thế")>
Partial Class ReportBaseForm
    Inherits ReportFormBase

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
        CType(Me.chkAccumulated, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkEnableGroupOn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'optPrintPreview
        '
        Me.optPrintPreview.Size = New System.Drawing.Size(437, 19)
        '
        'chkEnableGroupOn
        '
        Me.chkEnableGroupOn.Size = New System.Drawing.Size(255, 22)
        '
        'ReportBaseForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 453)
        Me.Name = "ReportBaseForm"
        Me.ReportTitle = "ReportBaseForm"
        Me.Text = "ReportBaseForm"
        CType(Me.chkAccumulated, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkEnableGroupOn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
