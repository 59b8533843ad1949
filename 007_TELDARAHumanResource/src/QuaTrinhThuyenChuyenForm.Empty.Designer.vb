Partial Class QuaTrinhThuyenChuyenForm
    Inherits TELDARA.CoreLib.FormBase16

End Class
