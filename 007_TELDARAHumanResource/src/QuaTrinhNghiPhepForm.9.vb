Partial Public Class QuaTrinhNghiPhepForm
    Inherits TELDARA.CoreLib.FormBase16

#Region "Components"
    Private WithEvents c1gDanhSach As TELDARA.Controls.GridControl
    Private WithEvents c1gQTNgayPhep As TELDARA.Controls.GridControl
    Private WithEvents c1TabMain As C1.Win.C1Command.C1DockingTab
    Private WithEvents c1TPQTNgayPhep As C1.Win.C1Command.C1DockingTabPage
    Private WithEvents C1TP_QTNghiPhep As C1.Win.C1Command.C1DockingTabPage
    Private WithEvents c1gQTNghiPhep As TELDARA.Controls.GridControl
    Private WithEvents MenuSub_NghiOm As C1.Win.C1Command.C1CommandLink
    Private WithEvents c1dVaoCty As TELDARA.Controls.GridControl
    Private WithEvents trvBP As TELDARA.Controls.TreeViewControl
    Private WithEvents lblNV As System.Windows.Forms.Label
    Private WithEvents cmbID_DV As TELDARA.Controls.BitsComboBox
#End Region

End Class
