Partial Class HoSoForm
    Inherits TELDARA.CoreLib.FormBase16


    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents OpenFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtMuc_Luong As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents c1NumHeSoLuong As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents c1nNLL As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents c1nPhan_Tram_hl As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents numPhuCapUuDai As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtTC As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents numPhuCapThamNien As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents numPhuCapThuHut As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents numPhuCapDocHai As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents numPhuCapKhuVuc As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtC3 As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtDac_Thu As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtDieu_Chinh As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents numPhuCapKhac As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtTG As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtCC As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtCTP As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents numPhuCapTrachNhiem As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents numPhuCapChucVu As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtTX As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtNG As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents cboQuocTich As TELDARA.Controls.BitsComboBox
End Class
