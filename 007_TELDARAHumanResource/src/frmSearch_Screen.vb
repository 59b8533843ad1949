Imports System.Resources
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreSystem
Imports TELDARA.Extensions
Imports TELDARA.LogManager
Imports C1.Win.C1Command

Partial Public Class frmSearch

    Inherits CoreLib.FormBase16

End Class
