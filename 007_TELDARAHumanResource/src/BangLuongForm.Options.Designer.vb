Partial Class BangLuongForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents panelOption As System.Windows.Forms.Panel
    Friend WithEvents c1gColumns As TELDARA.Controls.GridControl
    Friend WithEvents btnSaveOption As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkBHXH_NLD As System.Windows.Forms.CheckBox
    Friend WithEvents chkPhuCap As System.Windows.Forms.CheckBox
    Friend WithEvents chkLamThem As System.Windows.Forms.CheckBox
    Friend WithEvents chkThueTN As System.Windows.Forms.CheckBox
    Friend WithEvents btnCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmbTienTe As TELDARA.Dictionary.TienTeComboList
    Friend WithEvents txtMA_BANG_LUONG As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbDonVi As TELDARA.Dictionary.DonViComboList
    Friend WithEvents cmbBoPhan As TELDARA.Dictionary.BoPhanComboList
    Friend WithEvents trvList As C1.Win.TreeView.C1TreeView
    Friend WithEvents txtTEN_BANG_LUONG As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnTongHopChamCong As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents drdBangCong As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents c1dNGAY_BANG_CONG As C1.Win.C1Input.C1DateEdit
End Class
