Partial Class BanHangListForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents chkChiTietKho As CheckBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents btnImport As ToolStripButton
    Friend WithEvents btnPrint2 As ToolStripButton
    Friend WithEvents c1dDenNgay As C1.Win.C1Input.C1DateEdit
End Class
