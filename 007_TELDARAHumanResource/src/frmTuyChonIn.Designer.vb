Partial Class frmTuyChonIn
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents chkAll As CheckBox
    Friend WithEvents chkLOC As CheckBox
    Friend WithEvents lblDenNgay As Label
    Friend WithEvents lblTuNgay As Label
    Friend WithEvents c1d_KT As C1.Win.C1Input.C1DateEdit
    Friend WithEvents c1d_BD As C1.Win.C1Input.C1DateEdit
    Friend WithEvents btnnhan As Button
End Class
