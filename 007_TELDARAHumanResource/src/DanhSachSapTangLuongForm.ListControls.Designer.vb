Partial Class DanhSachSapTangLuongForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GrList As TELDARA.Controls.GridControl
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents btnchuyen As Button
    Friend WithEvents btnthem As Button
    Friend WithEvents btnbot As Button
    Friend WithEvents cmbBoPhan As TELDARA.Controls.BitsComboBox
    Friend WithEvents btnSave As Button
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents lnkQTKSK As LinkLabel
    Friend WithEvents lnkQTPC As LinkLabel
    Friend WithEvents lnkQTDT As LinkLabel
    Friend WithEvents lnkQTKL As LinkLabel
    Friend WithEvents lnkQTNP As LinkLabel
    Friend WithEvents lnkQTTCap As LinkLabel
    Friend WithEvents lnkQTTC As LinkLabel
    Friend WithEvents lnkQTHDLD As LinkLabel
End Class
