' The controls that InitializeComponent creates and no piece of the form declares.
Partial Class QuaTrinhTamUngForm
    Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    Friend WithEvents txtConLai As System.Windows.Forms.TextBox
    Friend WithEvents lblConLai As System.Windows.Forms.Label
    Friend WithEvents rdHoanUng As System.Windows.Forms.RadioButton
    Friend WithEvents txtLyDo As System.Windows.Forms.TextBox
    Friend WithEvents rdTamUng As System.Windows.Forms.RadioButton
    Friend WithEvents dtNgay As C1.Win.C1Input.C1DateEdit
    Friend WithEvents lblLyDo As System.Windows.Forms.Label
    Friend WithEvents txtHoanUng As System.Windows.Forms.TextBox
    Friend WithEvents lblHoanUng As System.Windows.Forms.Label
    Friend WithEvents lblTamUng As System.Windows.Forms.Label
    Friend WithEvents txtTamUng As System.Windows.Forms.TextBox
    Friend WithEvents lblNgay As System.Windows.Forms.Label
    Friend WithEvents tpQuaTrinh As System.Windows.Forms.TabPage
    Friend WithEvents GridQuaTrinh As TELDARA.Controls.GridControl
    Friend WithEvents tpHoSo As System.Windows.Forms.TabPage
    Friend WithEvents lblChiTiet As System.Windows.Forms.Label
    Friend WithEvents tbQuaTrinh As System.Windows.Forms.TabControl
    Friend WithEvents lblThongTin As System.Windows.Forms.Label
    Friend WithEvents TreeDonVi As TELDARA.Controls.TreeViewControl
    Friend WithEvents lblDonVi As System.Windows.Forms.Label
    Friend WithEvents ToolItemAttachment As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolItemPrevious As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolItemNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolItemFormat As System.Windows.Forms.ToolStripButton
End Class
