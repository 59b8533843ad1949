Partial Class DanhSachForm
    Inherits CoreLib.FormBase16

    Friend WithEvents btnQuaTrinhCongTac As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnQuaTrinhThuyenChuyen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnQuaTrinhThangCap As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnQuaTrinhTangLuong As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnQuaTrinhNghiPhep As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnQuaTrinhBHXH As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnQuaTrinhKhenThuong As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnQuaTrinhKyLuat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnQuaTrinhDaoTao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnQuaTrinhPhuCap As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnQuaTrinhKhamSucKhoe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnQuanHeMoRong As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tabMain As C1.Win.C1Command.C1DockingTab
    Friend WithEvents c1tpNhanSuHoSo As C1.Win.C1Command.C1DockingTabPage
End Class
