' The controls that InitializeComponent creates and no piece of the form declares.
Partial Class QuaTrinhPhuCapForm
    Friend WithEvents tbTechnical As TELDARA.Controls.TreeViewControl
    Friend WithEvents ogColumn As TELDARA.Controls.GridControl
    Friend WithEvents lblChiTiet As System.Windows.Forms.Label
    Friend WithEvents lblThongTin As System.Windows.Forms.Label
    Friend WithEvents btnNgheViec As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbbFileNhap As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbbFind As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbbClear As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbbSeparator As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblTools As System.Windows.Forms.ToolStripLabel
End Class
