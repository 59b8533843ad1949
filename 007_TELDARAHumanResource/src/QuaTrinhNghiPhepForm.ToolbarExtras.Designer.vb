Partial Class QuaTrinhNghiPhepForm
    Inherits TELDARA.CoreLib.FormBase16

#Region "Windows Form Designer generated code"

    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOption As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblCount As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TrungBToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

#End Region

End Class
