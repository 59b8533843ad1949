Partial Class DanhSachForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents TableLayoutPanelHistory As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lnkHDLD As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkDao_tao As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkTang_giam_luong As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkNghi_phep As System.Windows.Forms.LinkLabel
    Friend WithEvents LnkCong_tac As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkNhanSuHoSo_Print As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkQTrHDLD_Print As System.Windows.Forms.LinkLabel
    Friend WithEvents C1FlexGridSearchPanel1 As C1.Win.C1FlexGrid.C1FlexGridSearchPanel
    Friend WithEvents LinkLabel8 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel7 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel6 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel5 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel4 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
End Class
