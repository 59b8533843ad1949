Partial Class QuaTrinhThangGiamCapForm
    Inherits TELDARA.CoreLib.FormBase16

#Region "Code gen using Layout Designer"
    Friend WithEvents tvwDonVi As TELDARA.Controls.TreeViewControl
    Friend WithEvents lblQuaTrinh As System.Windows.Forms.Label
    Friend WithEvents lblTieuDe As System.Windows.Forms.Label
    Friend WithEvents lblNhanVien As System.Windows.Forms.Label
    Friend WithEvents cboDonVi As TELDARA.Controls.BitsComboBox
    Friend WithEvents grdQuaTrinh As TELDARA.Controls.GridControl
    Friend WithEvents ErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
#End Region

End Class
