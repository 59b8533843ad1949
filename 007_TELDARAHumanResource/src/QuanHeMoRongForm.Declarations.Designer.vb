Partial Class QuanHeMoRongForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Private WithEvents tvBoPhan As TELDARA.Controls.TreeViewControl
    Private WithEvents lblInfomation As System.Windows.Forms.Label
    Private WithEvents m_ctrlDonVi As TELDARA.Controls.BitsComboBox
End Class
