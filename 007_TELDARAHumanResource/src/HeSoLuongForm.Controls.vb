' The controls that InitializeComponent creates and no piece of the form declares.
Partial Class HeSoLuongForm
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtFilter As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents lblHoDem As System.Windows.Forms.Label
    Friend WithEvents txtMaCB As TELDARA.Controls.BitsComboBox
    Friend WithEvents cboDonVi As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmdClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdFilter As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdChot As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdPrintThongBao As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdCustomized As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdExportTemplates As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdImport As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdExport As System.Windows.Forms.ToolStripButton
    Friend WithEvents lbPageIndex As System.Windows.Forms.ToolStripLabel
End Class
