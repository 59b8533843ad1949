Partial Class HoSoForm
    Inherits TELDARA.CoreLib.FormBase16

End Class
