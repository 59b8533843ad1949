Partial Class BanHangForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents btnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents txtTEN_NV As C1.Win.C1Input.C1TextBox
    Friend WithEvents btnCalculateCP As System.Windows.Forms.Button
    Friend WithEvents btnCalculateCK As System.Windows.Forms.Button
    Friend WithEvents c1nCongNo As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents c1ddMA_BAOMAT As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents txtCheckSumFunction As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents chkHienDVTCB As System.Windows.Forms.CheckBox
    Friend WithEvents btnCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tabMain As C1.Win.C1Command.C1DockingTab
    Friend WithEvents PscTabPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents PscpTabPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents PsckTabPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents tpPSVAT As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents tpKHAC As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents chkShowTKA As System.Windows.Forms.CheckBox
End Class
