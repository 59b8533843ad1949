Partial Class NhapKhoForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents btnCalculateCK As System.Windows.Forms.Button
    Friend WithEvents txtDIEN_GIAI_CK As C1.Win.C1Input.C1TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents c1ddMA_TK_CO_GG As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents c1ddMA_TK_NO_GG As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents btnGG_Calculate As System.Windows.Forms.Button
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents c1nPTR_GG As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents c1nTIEN_GG_PB As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtDIEN_GIAI_GG As C1.Win.C1Input.C1TextBox
    Friend WithEvents btnPrint2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents c1ddMA_TK_CO_CK As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents c1ddMA_TK_NO_CK As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents Label50 As System.Windows.Forms.Label
End Class
