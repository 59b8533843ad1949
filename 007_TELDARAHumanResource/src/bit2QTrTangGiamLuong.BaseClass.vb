Imports TELDARA.CoreLib

Partial Public Class bit2QTrTangGiamLuong : Inherits bit2_qt_TangGiamLuong

End Class
