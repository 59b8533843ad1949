Partial Public Class BanHangListForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents lblDenNgay As System.Windows.Forms.Label
    Friend WithEvents lblTuNgay As System.Windows.Forms.Label
    Friend WithEvents c1dTuNgay As C1.Win.C1Input.C1DateEdit
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton

End Class
