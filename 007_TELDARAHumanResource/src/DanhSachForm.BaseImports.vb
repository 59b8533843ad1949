Imports TELDARA.Common
Imports TELDARA.Common.Data
Imports TELDARA.Common.Functions
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.CoreSystem.Config
Imports TELDARA.Dictionary
Imports TELDARA.Extensions
Imports TELDARA.Report.Common
Imports TELDARA.Report.Engine
Imports C1.Win.C1FlexGrid

Partial Public Class DanhSachForm
    Inherits FormBase16

End Class
