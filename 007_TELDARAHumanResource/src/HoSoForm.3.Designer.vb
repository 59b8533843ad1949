Partial Class HoSoForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents cmbFTinh_tt As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents grpF2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbFPhuong_qq As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents cmbFhuyen_qq As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents cmbFTinh_qq As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents c1gDanhSach As TELDARA.Controls.GridControl
    Friend WithEvents c1tpgLylich As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents txtBi_danh As System.Windows.Forms.TextBox
    Friend WithEvents txtTen_dt As System.Windows.Forms.TextBox
    Friend WithEvents txtMa_dt As System.Windows.Forms.TextBox
    Friend WithEvents txtMa_ho_so As System.Windows.Forms.TextBox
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
