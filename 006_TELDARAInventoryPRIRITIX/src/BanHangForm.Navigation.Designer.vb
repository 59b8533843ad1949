Partial Class BanHangForm
    Inherits CoreLib.FormBase16

    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrintPhieuXuat As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrintPhieuThu As System.Windows.Forms.ToolStripButton
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents c1ddSO_HDONG As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents txtDIEN_GIAI As C1.Win.C1Input.C1TextBox
    Friend WithEvents lblDIEN_GIAI As System.Windows.Forms.Label
    Friend WithEvents lblSO_HDONG As System.Windows.Forms.Label
    Friend WithEvents txtTEN_KHO As C1.Win.C1Input.C1TextBox
    Friend WithEvents WarehouseCodeDropDown As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents lblMA_KHO As System.Windows.Forms.Label
    Friend WithEvents btnMoveFirstItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMovePreviousItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblPositionItem As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnMoveNextItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMoveLastItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnOption As System.Windows.Forms.ToolStripButton
End Class
