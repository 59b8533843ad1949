Partial Class HoSoForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents txtchieucao As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents dpCapNgay As C1.Win.C1Input.C1DateEdit
    Friend WithEvents dpNgaySinh As C1.Win.C1Input.C1DateEdit
    Friend WithEvents btnSelectPIC As System.Windows.Forms.Button
    Friend WithEvents GrpTt_bt As System.Windows.Forms.GroupBox
    Friend WithEvents optCo_gd As System.Windows.Forms.RadioButton
    Friend WithEvents optDocthan As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents PicImage2 As System.Windows.Forms.PictureBox
    Friend WithEvents GrpLien_lac As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtGhiChu As System.Windows.Forms.TextBox
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents txtSo_mobile As System.Windows.Forms.TextBox
    Friend WithEvents txtDien_thoai As System.Windows.Forms.TextBox
    Friend WithEvents lbDien_thoai As System.Windows.Forms.Label
    Friend WithEvents lbSo_mobile As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents txtNoi_o As System.Windows.Forms.TextBox
    Friend WithEvents GrpQue_quan As System.Windows.Forms.GroupBox
    Friend WithEvents cmbID_Phuong_qq As TELDARA.Controls.BitsComboBox
    Friend WithEvents cboQueQuan As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbID_huyen_qq As TELDARA.Controls.BitsComboBox
    Friend WithEvents lbTinh_TP_thuongtru As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtDiachi_qq As System.Windows.Forms.TextBox
    Friend WithEvents lbDiachi_thuongtru As System.Windows.Forms.Label
    Friend WithEvents lbQuanhuyen_thuongtru As System.Windows.Forms.Label
    Friend WithEvents txtIDnumber As System.Windows.Forms.TextBox
    Friend WithEvents lbSo_CMND As System.Windows.Forms.Label
    Friend WithEvents cboNoiSinh As TELDARA.Controls.BitsComboBox
    Friend WithEvents cboDanToc As TELDARA.Controls.BitsComboBox
    Friend WithEvents lbNgaycap_CMND As System.Windows.Forms.Label
    Friend WithEvents txtNoicap_CMND As System.Windows.Forms.TextBox
    Friend WithEvents lbDan_toc As System.Windows.Forms.Label
    Friend WithEvents lbQuoc_tich As System.Windows.Forms.Label
    Friend WithEvents lbNoi_sinh As System.Windows.Forms.Label
    Friend WithEvents lbNoicap_CMND As System.Windows.Forms.Label
    Friend WithEvents lbNgay_sinh As System.Windows.Forms.Label
    Friend WithEvents cboTonGiao As TELDARA.Controls.BitsComboBox
End Class
