Imports TELDARA.Controls

Partial Class QuanHeMoRongForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents btnOption As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnShowAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents GridControl1 As TELDARA.Controls.GridControl
End Class
