Partial Class HoSoForm
    Inherits TELDARA.CoreLib.FormBase16

    Private WithEvents Label84 As System.Windows.Forms.Label
    Private WithEvents Label83 As System.Windows.Forms.Label
    Private WithEvents Label82 As System.Windows.Forms.Label
    Private WithEvents GrpBHXH As System.Windows.Forms.GroupBox
    Private WithEvents txtMa_BHYT As System.Windows.Forms.TextBox
    Private WithEvents Label80 As System.Windows.Forms.Label
    Private WithEvents C1Date_BD_BHYT As C1.Win.C1Input.C1DateEdit
    Private WithEvents Label81 As System.Windows.Forms.Label
    Private WithEvents txtSoSoBHXH As System.Windows.Forms.TextBox
    Private WithEvents Label79 As System.Windows.Forms.Label
    Private WithEvents dtpNgayThamGia As C1.Win.C1Input.C1DateEdit
    Private WithEvents C1Date_BD_BHXH As C1.Win.C1Input.C1DateEdit
    Private WithEvents Label100 As System.Windows.Forms.Label
    Private WithEvents Label78 As System.Windows.Forms.Label
    Private WithEvents GrpHDLD As System.Windows.Forms.GroupBox
    Private WithEvents C1Date_HD_BD As C1.Win.C1Input.C1DateEdit
    Private WithEvents C1Date_HD_KT As C1.Win.C1Input.C1DateEdit
    Private WithEvents c1cboLOAI_HD As TELDARA.Controls.BitsComboBox

    Private WithEvents Label64 As System.Windows.Forms.Label
    Private WithEvents Label61 As System.Windows.Forms.Label
    Private WithEvents Label31 As System.Windows.Forms.Label
    Private WithEvents lblHo_ten_Khac As System.Windows.Forms.Label
    Private WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents grpDefaultSetting As System.Windows.Forms.GroupBox
    Private WithEvents btnSettingDefault As System.Windows.Forms.Button
    Private WithEvents btnEditSetting As System.Windows.Forms.Button

    Private WithEvents btnSaveSetting As System.Windows.Forms.Button
    Private WithEvents btnClose As System.Windows.Forms.Button
    Private WithEvents btnAdd As System.Windows.Forms.Button
    Private WithEvents btnDelete As System.Windows.Forms.Button
    Private WithEvents BtnEdit As System.Windows.Forms.Button

    Private WithEvents btnCancel As System.Windows.Forms.Button
    Private WithEvents btnSave As System.Windows.Forms.Button
    Private WithEvents pnlDefaultSetting As System.Windows.Forms.Panel
    Private WithEvents lnkDefaultSetting As System.Windows.Forms.LinkLabel
    Private WithEvents chkMacDinh As System.Windows.Forms.CheckBox
    Private WithEvents mnuDanhSach As System.Windows.Forms.ContextMenu
    Private WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
