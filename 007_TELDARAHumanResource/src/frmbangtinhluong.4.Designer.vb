Partial Class frmbangtinhluong
    Inherits TELDARA.CoreLib.FormBase16

End Class
