Partial Class BangTinhThueThuNhapChiTietForm
    Inherits TELDARA.CoreLib.DetailFormBase

End Class
