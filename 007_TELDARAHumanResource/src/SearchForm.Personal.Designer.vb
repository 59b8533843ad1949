Partial Class SearchForm
    Inherits CoreLib.FormBase16

    Friend WithEvents C1TabLy_Lich As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1TabSo_Yeu As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1Tab_View As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents cmbHuyen_tt As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbTinh_tt As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbhuyen_qq As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbTinh_qq As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbTon_giao As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbDan_toc As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbNoi_sinh As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbQuoc_tich As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbID_QLNN As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbID_CTRI As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbID_KLUAT As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbID_DDUC As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbID_THOC As TELDARA.Controls.BitsComboBox
    Friend WithEvents txtNam_TN As System.Windows.Forms.TextBox
    Friend WithEvents cmbID_TDTAO As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbID_CBAC As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbID_CMON As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbID_HDT As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbID_NNGU As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbID_VHOA As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbID_TPBT As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbID_TPGD As TELDARA.Controls.BitsComboBox
    Friend WithEvents optTatca_GT As System.Windows.Forms.RadioButton
    Friend WithEvents opttatca_GD As System.Windows.Forms.RadioButton
    Friend WithEvents txtDienthoai As System.Windows.Forms.TextBox
    Friend WithEvents txtSo_CMT As System.Windows.Forms.TextBox
    Friend WithEvents c1dNGAY_CAP_CMT As C1.Win.C1Input.C1DateEdit
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents lnkPhu_cap As System.Windows.Forms.LinkLabel
End Class
