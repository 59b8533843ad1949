Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports C1.Win.C1FlexGrid
Imports TELDARA.Extensions

Partial Public Class QuaTrinhLuongForm
    Inherits TELDARA.CoreLib.FormBase16

End Class
