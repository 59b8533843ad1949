Partial Class DanhSachForm
    Inherits CoreLib.FormBase16

    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnLuu As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSua As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrintHRMInfo As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents btnPrintQuanHeMoRong As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrintQuaTrinhPhuCap As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrintQuaTrinhBHXH As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrintQuaTrinhThangCap As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrintQuaTrinhThuyenChuyen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblCount As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnOption As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuCacQuaTrinh As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnQuaTrinhHopDong As System.Windows.Forms.ToolStripMenuItem
End Class
