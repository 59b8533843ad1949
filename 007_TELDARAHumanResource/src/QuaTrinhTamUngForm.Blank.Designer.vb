Partial Class QuaTrinhTamUngForm
    Inherits TELDARA.CoreLib.FormBase16

End Class
