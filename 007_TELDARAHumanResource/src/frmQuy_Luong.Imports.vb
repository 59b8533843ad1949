Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports TELDARA.ExcelHelper
Imports TELDARA.Dictionary
Imports C1.Win.C1Command

Partial Public Class frmQuy_Luong
    Inherits FormBase16

End Class
