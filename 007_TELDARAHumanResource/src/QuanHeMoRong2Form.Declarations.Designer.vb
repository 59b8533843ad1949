Partial Class QuanHeMoRong2Form
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents trvBP As TELDARA.Controls.TreeViewControl
    Friend WithEvents lblQHMR As System.Windows.Forms.Label
    Friend WithEvents lblNV As System.Windows.Forms.Label
    Friend WithEvents cmbID_DV As TELDARA.Controls.BitsComboBox


    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOption As System.Windows.Forms.ToolStripButton
End Class
