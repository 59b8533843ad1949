Partial Class frmTuyChonIn
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents rptDT As System.Windows.Forms.RadioButton
    Friend WithEvents rptThongTinKhac As System.Windows.Forms.RadioButton
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents c1dtMain As C1.Win.C1Command.C1DockingTab
    Friend WithEvents c1dtpDV As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents c1dtpBP As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents c1dtpDT As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents c1gDanhSach As TELDARA.Controls.GridControl
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Public imgFuncList As System.Windows.Forms.ImageList
    Friend WithEvents trvDV As TELDARA.Controls.TreeViewControl
    Friend WithEvents trvBP As TELDARA.Controls.TreeViewControl
    Friend WithEvents c1dtpThongTinKhac As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents cboReportID As TELDARA.Controls.BitsComboBox
End Class
