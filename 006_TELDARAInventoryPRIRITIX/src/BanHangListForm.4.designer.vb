Partial Public Class BanHangListForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents lblDEN_NGAY As System.Windows.Forms.Label
    Friend WithEvents lblTU_NGAY As System.Windows.Forms.Label
    Friend WithEvents c1dTU_NGAY As C1.Win.C1Input.C1DateEdit
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton

End Class
