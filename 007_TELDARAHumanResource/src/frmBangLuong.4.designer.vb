Partial Class frmBangLuong
    Inherits TELDARA.CoreLib.FormBase16

End Class
