Partial Class NhapKhoForm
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
    Friend WithEvents lblMA_KHO As System.Windows.Forms.Label
    Friend WithEvents c1nTY_GIA As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents lblTY_GIA As System.Windows.Forms.Label
    Friend WithEvents c1dNGAY_CT As C1.Win.C1Input.C1DateEdit
    Friend WithEvents txtDIEN_GIAI As C1.Win.C1Input.C1TextBox
    Friend WithEvents lblONG_BA As System.Windows.Forms.Label
    Friend WithEvents lblDIEN_GIAI As System.Windows.Forms.Label
    Friend WithEvents lblSO_CT As System.Windows.Forms.Label
    Friend WithEvents lblLOAI_TIEN As System.Windows.Forms.Label
    Friend WithEvents lblNGAY_CT As System.Windows.Forms.Label
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents chkAutoCalculate As System.Windows.Forms.CheckBox
    Friend WithEvents txtONG_BA As C1.Win.C1Input.C1TextBox
    Friend WithEvents txtDIA_CHI As C1.Win.C1Input.C1TextBox
    Friend WithEvents lblDIA_CHI As System.Windows.Forms.Label
End Class
