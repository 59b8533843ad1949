Partial Class frmChitietphieuSPTrungbinh
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOption As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents grpTitle As System.Windows.Forms.GroupBox
    Friend WithEvents c1dNGAY_CT As C1.Win.C1Input.C1DateEdit
    Friend WithEvents txtDIEN_GIAI As C1.Win.C1Input.C1TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents c1ddSO_CT As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents btnPrint2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblMessage As System.Windows.Forms.ToolStripLabel
    Friend WithEvents c1gPSCT_DT As TELDARA.Controls.GridControl
End Class
