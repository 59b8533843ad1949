Partial Class BangChamCongForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents trvList As Controls.TreeViewControl
    Friend WithEvents c1gDanhSach As Controls.GridControl
    Friend WithEvents imgTree As System.Windows.Forms.ImageList
    Friend WithEvents grpLeft As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbID_DV As Controls.BitsComboBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblCount As System.Windows.Forms.ToolStripLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnPrint As ToolStripButton
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents c1dNgayThangNam As C1.Win.C1Input.C1DateEdit
End Class
