Partial Class BanHangForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents c1ddMA_DT_CP As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents txtDIEN_GIAI_CP As C1.Win.C1Input.C1TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents c1ddMA_TK_CO_CP As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents c1ddMA_TK_NO_CP As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents c1nTIEN_CP_PB As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents c1ddMA_TK_CO_CK As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents c1ddMA_TK_NO_CK As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents c1nPTR_CK As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents c1nTIEN_CK_PB As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtDIEN_GIAI_CK As C1.Win.C1Input.C1TextBox
End Class
