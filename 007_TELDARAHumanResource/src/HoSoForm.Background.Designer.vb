Partial Class HoSoForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents lbTon_giao As System.Windows.Forms.Label
    Friend WithEvents GrpThuong_tru As System.Windows.Forms.GroupBox
    Friend WithEvents cmbID_tinh_tt As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents cmbID_phuong_tt As TELDARA.Controls.BitsComboBox
    Friend WithEvents lbDiachi_quequan As System.Windows.Forms.Label
    Friend WithEvents cmbID_huyen_tt As TELDARA.Controls.BitsComboBox
    Friend WithEvents lbTinh_TP_quequan As System.Windows.Forms.Label
    Friend WithEvents lbQuanhuyen_quequan As System.Windows.Forms.Label
    Friend WithEvents txtDiachi_hk As System.Windows.Forms.TextBox
    Friend WithEvents GrpGtinh As System.Windows.Forms.GroupBox
    Friend WithEvents optNu As System.Windows.Forms.RadioButton
    Friend WithEvents optNam As System.Windows.Forms.RadioButton
    Friend WithEvents c1tpgSoyeu As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents lblTen_sy As System.Windows.Forms.Label
    Friend WithEvents GrpSo_Yeu As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents cmbID_CTRI As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbID_QLNN As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents cmbID_KLUAT As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents cmbID_DDUC As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents cmbID_TPBT As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmbID_TPGD As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents C1DateNgay_XN As C1.Win.C1Input.C1DateEdit
    Friend WithEvents dtpNgayNhapNgu As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents txtLy_do_XNgu As System.Windows.Forms.TextBox
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpNgayChinhThuc As C1.Win.C1Input.C1DateEdit
    Friend WithEvents dtpNgayVaoDang As C1.Win.C1Input.C1DateEdit
    Friend WithEvents txtChiBo As System.Windows.Forms.TextBox
    Friend WithEvents Label72 As System.Windows.Forms.Label
End Class
