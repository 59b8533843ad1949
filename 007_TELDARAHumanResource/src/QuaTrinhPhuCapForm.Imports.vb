Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Controls
Imports TELDARA.LogManager
Imports TELDARA.Extensions

Partial Public Class QuaTrinhPhuCapForm
    Inherits FormBase16

End Class
