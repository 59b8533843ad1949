Partial Public Class BangLuongConfigForm
    Inherits TELDARA.CoreLib.DetailFormBase

End Class
