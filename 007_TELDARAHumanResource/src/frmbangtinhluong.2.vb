Imports TELDARA.Controls
Imports TELDARA.Report
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Partial Public Class frmbangtinhluong
    Inherits TELDARA.CoreLib.FormBase16

End Class
