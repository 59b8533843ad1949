Imports TELDARA.CoreLib
Partial Class BanHangForm
    Inherits FormBase16

    Friend WithEvents c1nLAI_SUAT As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents Label36 As Label
    Friend WithEvents CustomsValueBox As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtSO_INVOICE As C1.Win.C1Input.C1TextBox
    Friend WithEvents c1dNGAY_TT As C1.Win.C1Input.C1DateEdit
    Friend WithEvents CustomsNumberBox As C1.Win.C1Input.C1TextBox
    Friend WithEvents c1dNGAY_INVOICE As C1.Win.C1Input.C1DateEdit
    Friend WithEvents c1dNGAY_TKHQ As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As Label
    Friend WithEvents EmployeeDropDown As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents Label18 As Label
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
End Class
