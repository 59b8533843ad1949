Partial Class frmDonGiaLuongMem
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents trvBP As TELDARA.Controls.TreeViewControl
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents cmbID_DV As TELDARA.Controls.BitsComboBox
End Class
