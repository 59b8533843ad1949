Partial Class BangLuongForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents btnClose As ToolStripButton
    Friend WithEvents btnCancel As ToolStripButton
    Friend WithEvents btnSave As ToolStripButton
    Friend WithEvents btnDelete As ToolStripButton
    Friend WithEvents btnEdit As ToolStripButton
    Friend WithEvents btnAdd As ToolStripButton
    Friend WithEvents lblCount As ToolStripLabel
    Friend WithEvents btnOption As ToolStripButton
    Friend WithEvents btnRefresh As ToolStripButton
    Friend WithEvents btnPrint As ToolStripButton
    Friend WithEvents Label1 As Label
    Friend WithEvents c1dNGAY_BANG_LUONG As C1.Win.C1Input.C1DateEdit
    Friend WithEvents imgTree As ImageList
    Friend WithEvents grpLeft As GroupBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents c1gBangLuong As TELDARA.Controls.GridControl
    Friend WithEvents Label2 As Label
    Friend WithEvents btnApply As Button

End Class
