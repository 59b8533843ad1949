' The controls that InitializeComponent creates and no piece of the form declares.
Partial Class QuaTrinhThangGiamCapForm
    Friend WithEvents btnSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnExpand As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCollapse As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblSeparator As System.Windows.Forms.ToolStripLabel
End Class
