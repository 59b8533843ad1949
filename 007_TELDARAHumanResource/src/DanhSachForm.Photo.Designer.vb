Partial Class DanhSachForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents c1gNhanSuLyLich As TELDARA.Controls.GridControl
    Friend WithEvents c1tpNhanSuThongTinKhac As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents c1gNhanSuThongTinKhac As TELDARA.Controls.GridControl
    Friend WithEvents picAnhThe As System.Windows.Forms.PictureBox
    Friend WithEvents panelImage As System.Windows.Forms.Panel
    Friend WithEvents btnSelectImage As System.Windows.Forms.Button
    Friend WithEvents btnSaveImage As System.Windows.Forms.Button
    Friend WithEvents chkQuickEdit As System.Windows.Forms.CheckBox
    Friend WithEvents lblMA_DT As System.Windows.Forms.Label
    Friend WithEvents btnDeleteImage As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents picAnhTheLon As System.Windows.Forms.PictureBox
    Friend WithEvents btnPrintHoSo2QuaTrinh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents imgTree As System.Windows.Forms.ImageList
    Friend WithEvents btnViewImage As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnImport As System.Windows.Forms.ToolStripButton
    Friend WithEvents SearchPanel1 As C1.Win.C1FlexGrid.C1FlexGridSearchPanel
    Friend WithEvents c1tpBaoHiemXaHoi As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1SplitContainer1 As C1.Win.C1SplitContainer.C1SplitContainer
    Friend WithEvents splPanelBoPhan As C1.Win.C1SplitContainer.C1SplitterPanel
End Class
