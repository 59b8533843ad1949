Partial Class frmBangLuong
    Inherits TELDARA.CoreLib.FormBase16

    Private WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
