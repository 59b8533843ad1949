Partial Public Class BanHangForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents chkDIEN_GIAI_CT_Editor As System.Windows.Forms.CheckBox
    Friend WithEvents c1ddMA_KM As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents chkInventoryCheck As System.Windows.Forms.CheckBox
    Friend WithEvents lblMA_KM As System.Windows.Forms.Label
    Friend WithEvents lblMA_VV As System.Windows.Forms.Label
    Friend WithEvents c1ddMA_VV As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents c1ddONG_BA As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents txtDIA_CHI As C1.Win.C1Input.C1TextBox
    Friend WithEvents lblDIA_CHI As System.Windows.Forms.Label
    Friend WithEvents txtMS_THUE As C1.Win.C1Input.C1TextBox
    Friend WithEvents lblMS_THUE As System.Windows.Forms.Label
    Friend WithEvents c1ddSO_CT As C1.Win.C1Input.C1DropDownControl

    Friend WithEvents c1dNGAY_CT As C1.Win.C1Input.C1DateEdit
    Friend WithEvents c1ddMA_DT As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents lblNGAY_CT As System.Windows.Forms.Label
    Friend WithEvents lblSO_CT As System.Windows.Forms.Label
    Friend WithEvents lblTY_GIA As System.Windows.Forms.Label
    Friend WithEvents lblMA_DT As System.Windows.Forms.Label
    Friend WithEvents lblONG_BA As System.Windows.Forms.Label
    Friend WithEvents lblLOAI_TIEN As System.Windows.Forms.Label
    Friend WithEvents c1nTY_GIA As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtTEN_DT As C1.Win.C1Input.C1TextBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
End Class
