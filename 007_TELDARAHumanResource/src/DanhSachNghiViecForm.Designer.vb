Partial Class DanhSachNghiViecForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
End Class
