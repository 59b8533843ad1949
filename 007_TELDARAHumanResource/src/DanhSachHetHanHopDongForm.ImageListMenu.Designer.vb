Partial Class DanhSachHetHanHopDongForm
    Inherits TELDARA.CoreLib.FormBase16

    Public WithEvents ImageList1 As System.Windows.Forms.ImageList
    Public WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip

End Class
