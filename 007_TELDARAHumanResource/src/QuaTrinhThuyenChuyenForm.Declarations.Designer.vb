Partial Class QuaTrinhThuyenChuyenForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents trvBP As TELDARA.Controls.TreeViewControl
    Friend WithEvents lblNV As System.Windows.Forms.Label
    Friend WithEvents LblQT_Daotao As System.Windows.Forms.Label
    Friend WithEvents cmbID_DV As TELDARA.Controls.BitsComboBox
    Friend WithEvents c1gDanhSach As TELDARA.Controls.GridControl
	Friend WithEvents btnQTTC As System.Windows.Forms.Button
	Friend WithEvents btnQTCT As System.Windows.Forms.Button
	Friend WithEvents C1DateNGAY_CHUYEN As C1.Win.C1Input.C1DateEdit
	Friend WithEvents C1DateNGAY_KQD As C1.Win.C1Input.C1DateEdit
End Class
