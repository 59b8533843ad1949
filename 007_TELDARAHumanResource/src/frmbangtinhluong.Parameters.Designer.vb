Partial Class frmbangtinhluong
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnSetting As System.Windows.Forms.Button
    Friend WithEvents c1gThamSo As TELDARA.Controls.GridControl
    Friend WithEvents chkShowChuGiai As System.Windows.Forms.CheckBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents c1dThang_Nam_Nguon As C1.Win.C1Input.C1DateEdit
    Friend WithEvents btnCOPY As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkFillterRow As System.Windows.Forms.CheckBox
    Friend WithEvents btnDoanhThuThang As System.Windows.Forms.Button
    Friend WithEvents lnkCacThongTinKhac As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkThongTinHeSo As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkCongGioTrongThang As System.Windows.Forms.LinkLabel
    Friend WithEvents cmbID_TT As TELDARA.Controls.BitsComboBox
    Friend WithEvents bntExportToExcel As System.Windows.Forms.Button
End Class
