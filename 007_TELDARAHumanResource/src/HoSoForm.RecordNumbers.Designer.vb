Partial Class HoSoForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents txtNgayVaoLam As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents txtSoLyLich As System.Windows.Forms.TextBox
    Friend WithEvents txtSoTheDang As System.Windows.Forms.TextBox
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents cmbID_VHoa As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label101 As System.Windows.Forms.Label
End Class
