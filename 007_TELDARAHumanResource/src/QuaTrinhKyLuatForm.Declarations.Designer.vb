Partial Class QuaTrinhKyLuatForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents trvBP As TELDARA.Controls.TreeViewControl
    Friend WithEvents lblNV As Label
    Friend WithEvents cboDonVi As TELDARA.Controls.BitsComboBox
    Friend WithEvents ErrorProvider As ErrorProvider
    Friend WithEvents ToolStrip As ToolStrip
    Friend WithEvents btnDong As ToolStripButton
    Friend WithEvents btnCancel As ToolStripButton
    Friend WithEvents btnGhi As ToolStripButton
    Friend WithEvents c1gDanhSach As TELDARA.Controls.GridControl
    Friend WithEvents c1QuaTrinhKyLuat As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label1 As Label
    Friend WithEvents LblQT_Daotao As Label
End Class
