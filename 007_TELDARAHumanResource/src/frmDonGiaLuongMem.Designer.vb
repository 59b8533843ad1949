Partial Class frmDonGiaLuongMem
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblNV As System.Windows.Forms.Label
End Class
