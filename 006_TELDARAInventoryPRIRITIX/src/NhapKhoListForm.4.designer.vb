Partial Class NhapKhoListForm
    Inherits TELDARA.CoreLib.FormBase16

End Class
