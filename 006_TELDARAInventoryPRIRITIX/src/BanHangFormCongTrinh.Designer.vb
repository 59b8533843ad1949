Partial Class BanHangForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents ErrorProvider As System.Windows.Forms.ErrorProvider

End Class
