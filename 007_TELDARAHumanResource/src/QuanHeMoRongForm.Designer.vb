Imports TELDARA.Controls

Partial Class QuanHeMoRongForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents btnOption As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblCount As System.Windows.Forms.ToolStripLabel
    Friend WithEvents c1gDanhSach As TELDARA.Controls.GridControl
End Class
