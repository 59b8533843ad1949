Imports C1.Win.C1Input
Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid
Imports System.Windows.Forms
Partial Class BangLuongForm
    Inherits TELDARA.CoreLib.FormBase16
    Friend WithEvents txtFormula As System.Windows.Forms.TextBox
    Friend WithEvents chkEditFormula As System.Windows.Forms.CheckBox
    Friend WithEvents c1nSoNgay As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents c1nTY_GIA As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnTongHopThamSoTinhLuong As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents c1tabMain As C1.Win.C1Command.C1DockingTab
    Friend WithEvents c1tpBangLuong As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents txtColName As System.Windows.Forms.TextBox
    Friend WithEvents grpColumnInfo As System.Windows.Forms.GroupBox
    Friend WithEvents c1nDefaultValue As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnFillDefaultValue As System.Windows.Forms.Button
    Friend WithEvents txtColCaption As System.Windows.Forms.TextBox
    Friend WithEvents chkViewColDetail As System.Windows.Forms.CheckBox
    Friend WithEvents btnBangLuongChuyenKhoan As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnBangLuongNam As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnTongHopThueThuNhap As System.Windows.Forms.Button
    Friend WithEvents grpTongHopBangLuong As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnCalculateFomula As System.Windows.Forms.Button
    Friend WithEvents c1dDEN_NGAY As C1.Win.C1Input.C1DateEdit
    Friend WithEvents c1dTU_NGAY As C1.Win.C1Input.C1DateEdit
    Friend WithEvents chkColVisible As System.Windows.Forms.CheckBox
    Friend WithEvents SplitContainerMain As System.Windows.Forms.SplitContainer
    Friend WithEvents chkOverWrite As System.Windows.Forms.CheckBox
    Friend WithEvents c1tpOption As C1.Win.C1Command.C1DockingTabPage
End Class
