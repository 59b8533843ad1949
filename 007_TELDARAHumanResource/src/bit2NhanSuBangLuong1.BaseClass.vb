Imports TELDARA.CoreLib

Partial Public Class bit2NhanSuBangLuong1 : Inherits bit2_NhanSu_BangLuong1

End Class
