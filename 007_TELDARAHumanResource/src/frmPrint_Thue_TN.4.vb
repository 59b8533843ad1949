Partial Public Class frmPrint_Thue_TN
    Inherits TELDARA.CoreLib.FormBase16

End Class
