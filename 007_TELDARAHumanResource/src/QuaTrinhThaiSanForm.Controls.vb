' The controls that InitializeComponent creates and no piece of the form declares.
Partial Class QuaTrinhThaiSanForm
    Friend WithEvents Panel As TELDARA.Controls.GridControl
    Friend WithEvents tlbLoaiThaiSan As System.Windows.Forms.Label
    Friend WithEvents tlbMain As System.Windows.Forms.Label
    Friend WithEvents TreeDataEntry As TELDARA.Controls.TreeViewControl
    Friend WithEvents tlbThaiSan As System.Windows.Forms.Label
    Friend WithEvents cboThaiSan As TELDARA.Controls.BitsComboBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlbBenhDiKemPhuSan As System.Windows.Forms.Label
    Friend WithEvents tlbUongThuoc As System.Windows.Forms.Label
    Friend WithEvents tlbChanDoanThai As System.Windows.Forms.Label
    Friend WithEvents tlbNgay As System.Windows.Forms.Label
    Friend WithEvents tlbThang As System.Windows.Forms.Label
    Friend WithEvents tlbYear As System.Windows.Forms.Label
    Friend WithEvents tlbNam As System.Windows.Forms.Label
    Friend WithEvents tlbKetQuaKhamThai As System.Windows.Forms.Label
    Friend WithEvents tlbTiemChung As System.Windows.Forms.Label
    Friend WithEvents tlb_ParentID As System.Windows.Forms.Label
    Friend WithEvents C1DateEdit1 As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GridControl1 As TELDARA.Controls.GridControl
    Friend WithEvents tbtThem As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtInPhieu As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtLietKe As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtTimKiem As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtNhapDuLieu As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtTruot As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtDong As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlsLabel As System.Windows.Forms.ToolStripLabel
End Class
