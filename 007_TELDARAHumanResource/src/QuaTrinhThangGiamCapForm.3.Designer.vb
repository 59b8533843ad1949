Partial Class QuaTrinhThangGiamCapForm
    Inherits TELDARA.CoreLib.FormBase16

#Region "Code gen using Layout Designer"
    Friend WithEvents trvBP As TELDARA.Controls.TreeViewControl
    Friend WithEvents lblQTTC As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblNV As System.Windows.Forms.Label
    Friend WithEvents cmbID_DV As TELDARA.Controls.BitsComboBox
    Friend WithEvents c1gQTTC As TELDARA.Controls.GridControl
    Friend WithEvents ErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
#End Region

End Class
