Partial Class QuaTrinhKhamSucKhoeForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents btnDelete As ToolStripButton
    Friend WithEvents btnEdit As ToolStripButton
    Friend WithEvents btnAdd As ToolStripButton
    Friend WithEvents btnPrint As ToolStripButton
    Friend WithEvents btnHelp As ToolStripButton
    Friend WithEvents btnOption As ToolStripButton
    Friend WithEvents btnRefresh As ToolStripButton
    Friend WithEvents lblCount As ToolStripLabel
    Friend WithEvents ErrorProvider1 As ErrorProvider
End Class
