Partial Class NhapKhoListForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents c1ddMA_KHO As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents lblMA_KHO As System.Windows.Forms.Label
    Friend WithEvents txtTEN_KHO As C1.Win.C1Input.C1TextBox
    Private WithEvents c1gPSTH As TELDARA.Controls.GridControl
    Private WithEvents c1gPSCT As TELDARA.Controls.GridControl
End Class
