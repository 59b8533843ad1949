Partial Class QuaTrinhKyLuatForm

    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents bXoa As System.Windows.Forms.ToolStripButton
    Friend WithEvents bSua As System.Windows.Forms.ToolStripButton
    Friend WithEvents bThem As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOption As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblCount As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider

End Class
