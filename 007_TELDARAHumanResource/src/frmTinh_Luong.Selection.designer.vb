Partial Class frmTinh_Luong
    Inherits TELDARA.CoreLib.FormBase16

    Private WithEvents BtnHuy_Bo As TELDARA.Controls.ToolBarButton
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents fgrNV As TELDARA.Controls.GridControl
    Private WithEvents BtnChon As System.Windows.Forms.Button
    Private WithEvents BtnBo_Chon As System.Windows.Forms.Button
    Private WithEvents cmbCong_thuc As TELDARA.Controls.BitsComboBox
    Private WithEvents lblNam As TELDARA.Controls.BitsLabel
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents lblThang As TELDARA.Controls.BitsLabel
    Private WithEvents Label6 As System.Windows.Forms.Label
    Private WithEvents BtnIn As TELDARA.Controls.ToolBarButton
End Class
