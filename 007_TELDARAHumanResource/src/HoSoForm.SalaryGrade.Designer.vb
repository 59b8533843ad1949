Partial Class HoSoForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents cboBacLuong As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label102 As System.Windows.Forms.Label
End Class
