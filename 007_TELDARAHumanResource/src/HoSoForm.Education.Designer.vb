Partial Public Class HoSoForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents txtNoi_VDang As System.Windows.Forms.TextBox
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents optK_Dang As System.Windows.Forms.RadioButton
    Friend WithEvents optC_Dang As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpNgayVaoDoan As C1.Win.C1Input.C1DateEdit
    Friend WithEvents txtNoi_Vdoan As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents optK_Doan As System.Windows.Forms.RadioButton
    Friend WithEvents optC_Doan As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNAM_TN As System.Windows.Forms.TextBox
    Friend WithEvents cmbID_HDT As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents cmbID_CBAC As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents cmbID_LHDT As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents cmbID_TDTAO As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents cmbID_HVI As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbID_HHAM As TELDARA.Controls.BitsComboBox
    Friend WithEvents cboTrinhDoChuyenMon As TELDARA.Controls.BitsComboBox
    Friend WithEvents lblTD_chuyen_mon As System.Windows.Forms.Label
    Friend WithEvents cboTrinhDoHocVan As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents cboNgoaiNgu As TELDARA.Controls.BitsComboBox
    Friend WithEvents cboTinHoc As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents c1tpgQHGD As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents lblTen_QH As System.Windows.Forms.Label
    Friend WithEvents GrpQHGD As System.Windows.Forms.GroupBox
    Friend WithEvents GrpAnh_CHI_EM As System.Windows.Forms.GroupBox
End Class
