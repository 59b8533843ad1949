Partial Class NhapKhoForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents txtMS_THUE As C1.Win.C1Input.C1TextBox
    Friend WithEvents lblMS_THUE As System.Windows.Forms.Label
    Friend WithEvents c1ddMA_KM As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents c1ddMA_VV As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents c1ddMA_DT As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents txtTEN_DT As C1.Win.C1Input.C1TextBox
    Friend WithEvents lblMA_DT As System.Windows.Forms.Label
    Friend WithEvents c1ddMA_KHO As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents c1ddSO_CT As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents c1ddMA_SP As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents txtTEN_KHO As C1.Win.C1Input.C1TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtSO_CT_GOC As C1.Win.C1Input.C1TextBox
    Friend WithEvents lblSO_CT_GOC As System.Windows.Forms.Label
    Friend WithEvents grpOption As System.Windows.Forms.GroupBox
    Friend WithEvents c1nTIEN_CK_PB As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents c1nPTR_CK As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents Label30 As System.Windows.Forms.Label
End Class
