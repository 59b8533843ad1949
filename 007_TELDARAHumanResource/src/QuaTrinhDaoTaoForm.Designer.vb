Partial Class QuaTrinhDaoTaoForm
    Inherits TELDARA.CoreLib.FormBase16
End Class
