Imports C1.Win.C1Input
Imports C1.Win.C1Command
Partial Class NhapKhoForm
    Inherits TELDARA.CoreLib.FormBase16
    Friend WithEvents txtDIEN_GIAI_PXK As C1.Win.C1Input.C1TextBox
    Friend WithEvents btnCreateChungTuThanhToan As System.Windows.Forms.ToolStripButton
    Friend WithEvents ErrorProvider As System.Windows.Forms.ErrorProvider
    Private WithEvents c1gSubtotal As TELDARA.Controls.GridControl
    Private WithEvents c1tabMain As C1.Win.C1Command.C1DockingTab
    Private WithEvents FirstDockingTabPage As C1.Win.C1Command.C1DockingTabPage
    Private WithEvents SecondDockingTabPage As C1.Win.C1Command.C1DockingTabPage
    Private WithEvents ThirdDockingTabPage As C1.Win.C1Command.C1DockingTabPage
    Private WithEvents c1tpPSGG As C1.Win.C1Command.C1DockingTabPage
    Private WithEvents c1tpPSTNK As C1.Win.C1Command.C1DockingTabPage
    Private WithEvents c1tpPSTDB As C1.Win.C1Command.C1DockingTabPage
    Private WithEvents c1tpPSVAT As C1.Win.C1Command.C1DockingTabPage
    Private WithEvents c1tpPSTS As C1.Win.C1Command.C1DockingTabPage
    Private WithEvents SummaryGrid2 As TELDARA.Controls.GridControl
End Class
