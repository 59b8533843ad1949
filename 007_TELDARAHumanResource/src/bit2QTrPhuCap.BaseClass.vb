Imports TELDARA.CoreLib

Partial Public Class bit2QTrPhuCap : Inherits bit2_qt_PhuCap

End Class
