' The controls that InitializeComponent creates and no piece of the form declares.
Partial Class DanhSachNghiHuuForm
    Friend WithEvents btnVisa As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
End Class
