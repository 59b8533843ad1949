' The controls that InitializeComponent creates and no piece of the form declares.
Partial Class DanhSachNghiViecForm
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnExportToExcel As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
End Class
