' Declares the form's controls as WithEvents fields, so that methods can bind to their events with
' Handles clauses: four grids, a docking tab with two pages, a command link, a tree view, a label
' and a combo box.
Partial Public Class QuaTrinhNghiPhepForm
    Inherits TELDARA.CoreLib.FormBase16

#Region "Components"
    Private WithEvents grdDanhSach As TELDARA.Controls.GridControl
    Private WithEvents c1gNgayPhep As TELDARA.Controls.GridControl
    Private WithEvents tabMain As C1.Win.C1Command.C1DockingTab
    Private WithEvents c1TPQTNgayPhep As C1.Win.C1Command.C1DockingTabPage
    Private WithEvents C1TP_QTNghiPhep As C1.Win.C1Command.C1DockingTabPage
    Private WithEvents C1NSNghiPhep As TELDARA.Controls.GridControl
    Private WithEvents MenuSub_NghiOm As C1.Win.C1Command.C1CommandLink
    Private WithEvents c1dVaoCty As TELDARA.Controls.GridControl
    Private WithEvents tvBoPhan As TELDARA.Controls.TreeViewControl
    Private WithEvents lblNV As System.Windows.Forms.Label
    Private WithEvents cboDonVi As TELDARA.Controls.BitsComboBox
#End Region

End Class
