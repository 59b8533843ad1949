Imports TELDARA.Controls

Partial Class QuaTrinhCongTacForm
    Inherits CoreLib.FormBase16

    Friend WithEvents LblQT_Daotao As Label
    Friend WithEvents c1gQTCT As GridControl
    Friend WithEvents trvBP As TreeViewControl
    Friend WithEvents Label1 As Label
    Friend WithEvents c1gDanhSach As GridControl
    Friend WithEvents lblNV As Label
    Friend WithEvents cmbID_DV As BitsComboBox
    Friend WithEvents ToolStrip As ToolStrip
    Private WithEvents btnClose As ToolStripButton
    Private WithEvents btnCancel As ToolStripButton
    Private WithEvents btnSave As ToolStripButton
    Private WithEvents btnDelete As ToolStripButton
    Private WithEvents btnEdit As ToolStripButton
    Private WithEvents btnAdd As ToolStripButton
    Private WithEvents btnPrint As ToolStripButton
    Private WithEvents btnHelp As ToolStripButton
    Private WithEvents btnOption As ToolStripButton
    Private WithEvents btnRefresh As ToolStripButton
    Private WithEvents lblCount As ToolStripLabel
End Class
