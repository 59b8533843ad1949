Partial Public Class NhapKhoForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents c1ddMA_KHO_NHAN As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents lblMA_KHO_NHAN As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents c1nTIEN_TNK_NT_PB As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents c1nPTR_TNK As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents c1ddMA_TK_CO_TNK As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents c1ddMA_TK_NO_TNK As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents btnTNK_Calculate As System.Windows.Forms.Button
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtDIEN_GIAI_TNK As C1.Win.C1Input.C1TextBox
    Friend WithEvents c1nTIEN_TDB_NT_PB As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents c1nPTR_TDB As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents c1ddMA_TK_CO_TDB As C1.Win.C1Input.C1DropDownControl

End Class
