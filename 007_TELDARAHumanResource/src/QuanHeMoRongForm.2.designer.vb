Partial Class QuanHeMoRongForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents btnAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Private WithEvents trvBP As TELDARA.Controls.TreeViewControl
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents cmbID_DV As TELDARA.Controls.BitsComboBox
End Class
