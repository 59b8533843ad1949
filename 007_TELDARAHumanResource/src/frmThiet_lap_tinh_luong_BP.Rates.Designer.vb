Partial Class frmThiet_lap_tinh_luong_BP
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents txtC3 As System.Windows.Forms.TextBox
    Friend WithEvents txtC2 As System.Windows.Forms.TextBox
    Friend WithEvents txtC1 As System.Windows.Forms.TextBox
    Friend WithEvents txtC16 As System.Windows.Forms.TextBox
    Friend WithEvents txtC15 As System.Windows.Forms.TextBox
    Friend WithEvents txtC14 As System.Windows.Forms.TextBox
    Friend WithEvents txtC13 As System.Windows.Forms.TextBox
    Friend WithEvents txtC12 As System.Windows.Forms.TextBox
    Friend WithEvents txtC11 As System.Windows.Forms.TextBox
    Friend WithEvents txtC10 As System.Windows.Forms.TextBox
    Friend WithEvents txtC9 As System.Windows.Forms.TextBox
    Friend WithEvents grpKhac As System.Windows.Forms.GroupBox
End Class
