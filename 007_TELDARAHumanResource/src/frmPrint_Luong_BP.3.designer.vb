Partial Class frmPrint_Luong_BP
    Inherits TELDARA.CoreLib.FormBase16

End Class
