Partial Class SearchForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents lnkSuc_khoe As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkKy_luat As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkKhen_thuong As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkNghi_phep As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkTang_giam_luong As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkTang_giam_cap As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkHDLD As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkDao_tao As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkThuyen_chuyen As System.Windows.Forms.LinkLabel
    Friend WithEvents LnkCong_tac As System.Windows.Forms.LinkLabel
    Friend WithEvents LnkLy_Lich As System.Windows.Forms.LinkLabel
    Friend WithEvents txtMail As System.Windows.Forms.TextBox
    Friend WithEvents cmbBP As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents C1Tab_TimKiemNangCao As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents lblDieu_kien As System.Windows.Forms.Label
    Friend WithEvents btnNew As System.Windows.Forms.Button
End Class
