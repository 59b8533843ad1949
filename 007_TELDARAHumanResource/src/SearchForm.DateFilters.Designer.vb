Partial Class SearchForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents lnkQHMR As System.Windows.Forms.LinkLabel
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents txtDI_CHI_HT As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents txtDI_CHI_TT As System.Windows.Forms.TextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents txtDI_CHI_QQ As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents cmbOPR_NGAY_VAO_DOAN As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbOPR_NGAY_VAODANG_CT As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbOPR_NGAY_VAODANG_DB As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbOPR_NGAY_SINH As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents cmbOPR_NGAY_XUAT_NGU As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbOPR_NGAY_NHAP_NGU As TELDARA.Controls.BitsComboBox
    Friend WithEvents optSoundLike As System.Windows.Forms.RadioButton
    Friend WithEvents optAbsolute As System.Windows.Forms.RadioButton
    Friend WithEvents cmbOPR_NGAY_CAP_CMT As TELDARA.Controls.BitsComboBox
    Friend WithEvents grdSearch As TELDARA.Controls.GridControl
    Friend WithEvents panelOption As System.Windows.Forms.Panel
    Friend WithEvents btnSaveOption As System.Windows.Forms.Button
    Friend WithEvents btnClosePanel As System.Windows.Forms.Button
    Friend WithEvents c1gColumns As TELDARA.Controls.GridControl
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtThongTin As System.Windows.Forms.TextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents btnOption As System.Windows.Forms.Button
    Friend WithEvents txtNoi_Cap_CMT As System.Windows.Forms.TextBox
End Class
