Partial Class DanhSachForm
    Inherits TELDARA.CoreLib.FormBase16

#Region " Windows Form Designer generated code "


    Friend WithEvents splPanelThongTinChiTiet As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents splPanelDanhSach As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents Checkdongbh As System.Windows.Forms.CheckBox
    Friend WithEvents cmbID_TRAM As TELDARA.Controls.BitsComboBox
    Friend WithEvents lblMA_BHYT As System.Windows.Forms.Label
    Friend WithEvents lblNGAY_BATDAU As System.Windows.Forms.Label
    Friend WithEvents lblGHI_CHU As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblNGAY_BHYT As System.Windows.Forms.Label
    Friend WithEvents lblNGAY_BHXH As System.Windows.Forms.Label
    Friend WithEvents lblMA_BHXH As System.Windows.Forms.Label
    Friend WithEvents C1DtNGAY_BATDAU As C1.Win.C1Input.C1DateEdit
    Friend WithEvents C1DtNGAY_BHYT As C1.Win.C1Input.C1DateEdit
    Friend WithEvents C1DtNGAY_BHXH As C1.Win.C1Input.C1DateEdit
    Friend WithEvents txtGhiChu As System.Windows.Forms.TextBox
    Friend WithEvents txtMA_BHYT As System.Windows.Forms.TextBox
    Friend WithEvents txtMA_BHXH As System.Windows.Forms.TextBox
    Friend WithEvents c1tpHopDongLaoDong As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents c1tpQuaTrinhCongTac As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents C1DateEdit1 As C1.Win.C1Input.C1DateEdit
    Friend WithEvents btnSaveList As System.Windows.Forms.Button
    Friend WithEvents tvDanhSach As C1.Win.TreeView.C1TreeView
    Friend WithEvents lnkSuc_khoe As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkKy_luat As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkKhen_thuong As System.Windows.Forms.LinkLabel
#End Region

End Class
