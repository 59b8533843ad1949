Partial Class DanhSachSapTangLuongForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents lnkQuatrinhTanggiamLuong As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkQuaTrinhCongTac As System.Windows.Forms.LinkLabel
    Private WithEvents Label1 As System.Windows.Forms.Label

End Class
