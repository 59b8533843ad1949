Partial Class NhapKhoListForm

    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents lblTU_NGAY As System.Windows.Forms.Label
    Friend WithEvents lblDEN_NGAY As System.Windows.Forms.Label
    Friend WithEvents c1dTU_NGAY As C1.Win.C1Input.C1DateEdit
    Friend WithEvents c1dDEN_NGAY As C1.Win.C1Input.C1DateEdit
End Class
