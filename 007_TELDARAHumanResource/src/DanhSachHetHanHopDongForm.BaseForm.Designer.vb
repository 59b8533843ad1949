Partial Class DanhSachHetHanHopDongForm
    Inherits TELDARA.CoreLib.FormBase16

End Class
