Partial Class frmPrint_Thue_TN
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents BtnDong As System.Windows.Forms.Button
    Friend WithEvents BtnIn As System.Windows.Forms.Button
    Friend WithEvents Btnkhong As System.Windows.Forms.Button
    Friend WithEvents BtnChon As System.Windows.Forms.Button
    Friend WithEvents C1Bo_Phan As TELDARA.Controls.GridControl
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbthang As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbNam As TELDARA.Controls.BitsComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Exp1 As System.Windows.Forms.Panel
    Friend WithEvents chkThue As System.Windows.Forms.RadioButton
    Friend WithEvents ChkLCB As System.Windows.Forms.RadioButton
    Friend WithEvents ChkTonghop As System.Windows.Forms.RadioButton
    Friend WithEvents ChkChitiet As System.Windows.Forms.RadioButton
    Friend WithEvents ChkPhep As System.Windows.Forms.RadioButton
    Friend WithEvents ChkLuong As System.Windows.Forms.RadioButton
End Class
