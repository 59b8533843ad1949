Partial Class QuaTrinhKyLuatForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents trvBP As TELDARA.Controls.TreeViewControl
    Friend WithEvents lblNV As Label
    Friend WithEvents cmbID_DV As TELDARA.Controls.BitsComboBox
    Friend WithEvents ErrorProvider As ErrorProvider
    Friend WithEvents ToolStrip As ToolStrip
    Friend WithEvents btnClose As ToolStripButton
    Friend WithEvents btnCancel As ToolStripButton
    Friend WithEvents btnSave As ToolStripButton
    Friend WithEvents c1gDanhSach As TELDARA.Controls.GridControl
    Friend WithEvents c1gQTKL As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label1 As Label
    Friend WithEvents LblQT_Daotao As Label
End Class
