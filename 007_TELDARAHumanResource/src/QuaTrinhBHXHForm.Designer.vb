Partial Class QuaTrinhBHXHForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents tabFormCT As C1.Win.C1Command.C1DockingTab
    Friend WithEvents C1TP_BHXH_Info As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents lblMA_BHXH As System.Windows.Forms.Label
    Friend WithEvents C1DtNGAY_BATDAU As C1.Win.C1Input.C1DateEdit
    Friend WithEvents C1DtNGAY_BHYT As C1.Win.C1Input.C1DateEdit
    Friend WithEvents C1DtNGAY_BHXH As C1.Win.C1Input.C1DateEdit
    Friend WithEvents txtGhiChu As System.Windows.Forms.TextBox
    Friend WithEvents txtMA_BHYT As System.Windows.Forms.TextBox
    Friend WithEvents txtMA_BHXH As System.Windows.Forms.TextBox
    Friend WithEvents tabQuaTrinhBHXH As C1.Win.C1Command.C1DockingTabPage
End Class
