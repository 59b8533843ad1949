Partial Class BanHangForm
    Inherits TELDARA.CoreLib.FormBase16

End Class
