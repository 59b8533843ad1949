Partial Class LichNghiForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOption As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTEN_LICH_NGHI As System.Windows.Forms.TextBox
    Friend WithEvents txtMA_LICH_NGHI As System.Windows.Forms.TextBox
    Friend WithEvents C1dNGAY As C1.Win.C1Input.C1DateEdit
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents flx1 As TELDARA.Controls.GridControl
    Friend WithEvents c1nHS_LUONG As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDIEN_GIAI As System.Windows.Forms.TextBox
    Friend WithEvents rdLAP_NGAY As System.Windows.Forms.CheckBox
    Friend WithEvents rdLAP_THANG As System.Windows.Forms.CheckBox
    Friend WithEvents rdLAP_THU As System.Windows.Forms.CheckBox
    Friend WithEvents rdLAP_NAM As System.Windows.Forms.CheckBox
    Friend WithEvents lblColor As System.Windows.Forms.Label
End Class
