Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.LogManager
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib.Utils

Partial Public Class QuaTrinhDaoTaoForm
    Inherits FormBase16


End Class
