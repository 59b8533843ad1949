Partial Class NhapKhoForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents DebitAccountDropDown As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents c1nTIEN_TDB_PB As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents c1nTIEN_TNK_PB As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents btnTDB_Calculate As System.Windows.Forms.Button
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents txtDIEN_GIAI_TDB As C1.Win.C1Input.C1TextBox
    Friend WithEvents drdID_HOP_DONG As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents lblSO_HDONG As System.Windows.Forms.Label
    Friend WithEvents c1ddSO_PHIEU As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents c1dNGAY_PHIEU As C1.Win.C1Input.C1DateEdit
    Friend WithEvents lblSO_PHIEU As System.Windows.Forms.Label
    Friend WithEvents lblNGAY_PHIEU As System.Windows.Forms.Label
    Friend WithEvents chkHienDVTCB As System.Windows.Forms.CheckBox
    Friend WithEvents btnCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents chkShowTKA As System.Windows.Forms.CheckBox
End Class
