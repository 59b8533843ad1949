Partial Class frmQHUYEN
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents cmbID_TINH As TELDARA.Controls.BitsComboBox
End Class
