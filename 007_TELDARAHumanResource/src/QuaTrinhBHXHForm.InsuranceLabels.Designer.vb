Partial Class QuaTrinhBHXHForm
    Inherits TELDARA.CoreLib.FormBase16

    Private WithEvents BoPhanMainControl As Controls.TreeViewControl
    Private WithEvents lblNV As Label
    Private WithEvents cboDonVi As Controls.BitsComboBox
    Private WithEvents cmbID_TRAM As Controls.BitsComboBox
    Private WithEvents lblMA_BHYT As Label
    Private WithEvents lblNGAY_BATDAU As Label
    Private WithEvents lblGHI_CHU As Label
    Private WithEvents lblNGAY_BHYT As Label
    Private WithEvents lblNGAY_BHXH As Label
End Class
