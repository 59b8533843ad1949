Partial Class NhapKhoForm
    Inherits CoreLib.FormBase16

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnMoveLastItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMoveNextItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMovePreviousItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblPositionItem As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnMoveFirstItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents drdID_LO As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Private WithEvents cmbID_TT As Dictionary.TienTeComboList
End Class
