Partial Class frmHRM_BC_NS
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents c1gDanhSach As TELDARA.Controls.GridControl
    Friend WithEvents btnOptionPrint As System.Windows.Forms.Button
    Friend WithEvents c1tabMain As C1.Win.C1Command.C1DockingTab
    Friend WithEvents bcNhansu As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents bcLuong As C1.Win.C1Command.C1DockingTabPage
End Class
