Imports TELDARA.CoreLib

Partial Public Class DanhSachForm
    Inherits FormBase16

End Class
