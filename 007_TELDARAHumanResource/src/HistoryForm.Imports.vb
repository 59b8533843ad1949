Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary.Common
Imports TELDARA.Extensions
Imports TELDARA.LogManager

Partial Public Class HistoryForm
    Inherits FormBase16

End Class
