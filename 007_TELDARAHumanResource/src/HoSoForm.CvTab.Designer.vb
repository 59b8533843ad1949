Partial Class HoSoForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents cboLiveProvinceTK As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents grpF2 As System.Windows.Forms.GroupBox
    Friend WithEvents cboHomeWardTK As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents cboHomeDistrictTK As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents cboHomeProvinceTK As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents grdThongKe As TELDARA.Controls.GridControl
    Friend WithEvents c1tpgLylich As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents txtBi_danh As System.Windows.Forms.TextBox
    Friend WithEvents txtHoTen As System.Windows.Forms.TextBox
    Friend WithEvents txtMaNhanVien As System.Windows.Forms.TextBox
    Friend WithEvents txtSoHoSo As System.Windows.Forms.TextBox
    Friend WithEvents BtnMa_cb As System.Windows.Forms.Button
    Friend WithEvents lbMa_so As System.Windows.Forms.Label
    Friend WithEvents lbTen_thuonggoi As System.Windows.Forms.Label
    Friend WithEvents lbHo_ten As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GrpLy_Lich As System.Windows.Forms.GroupBox
    Friend WithEvents grpSuc_khoe As System.Windows.Forms.GroupBox
    Friend WithEvents lblFilePath As System.Windows.Forms.Label
    Friend WithEvents txtghichuSK As System.Windows.Forms.TextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents txtnhommau As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents txtcannang As System.Windows.Forms.TextBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
End Class
