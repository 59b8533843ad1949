Partial Class NhapKhoForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents txtTEN_NVU As TELDARA.Controls.TextControl
    Friend WithEvents cmbNghiepVu As TELDARA.Dictionary.NghiepVuComboList
    Friend WithEvents LabelLoaiChungTu As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
