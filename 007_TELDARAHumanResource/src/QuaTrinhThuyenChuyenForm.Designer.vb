Partial Class QuaTrinhThuyenChuyenForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents btnClose As ToolStripButton
    Friend WithEvents btnCancel As ToolStripButton
    Friend WithEvents btnSave As ToolStripButton
    Friend WithEvents btnXoa As ToolStripButton
    Friend WithEvents btnEdit As ToolStripButton
    Friend WithEvents btnAdd As ToolStripButton
    Friend WithEvents btnPrint As ToolStripButton
    Friend WithEvents btnHelp As ToolStripButton
    Friend WithEvents btnOption As ToolStripButton
    Friend WithEvents btnRefresh As ToolStripButton
    Friend WithEvents c1gQTTCHUYEN As TELDARA.Controls.GridControl
End Class
