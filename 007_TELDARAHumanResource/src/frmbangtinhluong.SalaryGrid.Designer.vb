Partial Class frmbangtinhluong
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents btnTinhLuong As Button
    Friend WithEvents cmbID_CT As Controls.BitsComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents trvBP As Controls.TreeViewControl
    Friend WithEvents cmbID_DV As Controls.BitsComboBox
    Friend WithEvents c1gBangLuong As Controls.GridControl
    Friend WithEvents btnPrint As Button
    Friend WithEvents btnSave As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnEdit As Button
    Friend WithEvents teldaraComboBox1 As Controls.BitsComboBox
    Friend WithEvents EP1 As ErrorProvider
    Friend WithEvents Panel4 As Panel
    Friend WithEvents btnCopy_MonthPrevious As Button
    Friend WithEvents c1dThang_Nam As Controls.DateEdit
    Friend WithEvents c1gBangCongNguon As Controls.GridControl
    Friend WithEvents Label1 As Label
End Class
