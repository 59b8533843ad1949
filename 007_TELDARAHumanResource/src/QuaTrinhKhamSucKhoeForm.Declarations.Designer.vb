Partial Class QuaTrinhKhamSucKhoeForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents ToolStripButton2 As ToolStripButton
    Friend WithEvents ToolStripButton3 As ToolStripButton
    Friend WithEvents GridChiTiet As TELDARA.Controls.GridControl
    Friend WithEvents GridControl As TELDARA.Controls.GridControl
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents TreeViewMaDonVi As TELDARA.Controls.TreeViewControl
    Friend WithEvents lblCalcResult As Label
    Friend WithEvents cboCorporationID As TELDARA.Controls.BitsComboBox
End Class
