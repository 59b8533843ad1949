Partial Class BangLuongForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents btnLoadBangCong As System.Windows.Forms.Button
    Friend WithEvents btnResetIndex As System.Windows.Forms.Button
End Class
