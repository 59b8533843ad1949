' The controls that InitializeComponent creates and no piece of the form declares.
Partial Class QuaTrinhCongTacForm
    Friend WithEvents ToolStripButton_Search As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton_Maximize As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton_ShowPreview As System.Windows.Forms.ToolStripButton
End Class
