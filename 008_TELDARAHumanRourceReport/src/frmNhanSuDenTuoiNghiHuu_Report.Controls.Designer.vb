Partial Class frmNhanSuDenTuoiNghiHuu_Report
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents rdENGLISH As System.Windows.Forms.RadioButton
End Class
