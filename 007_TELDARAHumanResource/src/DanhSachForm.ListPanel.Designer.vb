Partial Class DanhSachForm
    Inherits CoreLib.FormBase16

    Friend WithEvents c1tpNhanSuLyLich As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents dgList As Controls.GridControl
    Friend WithEvents grpEdit As GroupBox
    Friend WithEvents cboBoPhan As Controls.BitsComboBox
    Friend WithEvents btnAdd2List As Button
    Friend WithEvents btnRemove1List As Button
    Friend WithEvents btnMove2BP As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents pnlCot As Panel
    Friend WithEvents btnSaveOption As Button
    Friend WithEvents btnClosePanel As Button
    Friend WithEvents grdCot As Controls.GridControl
    Friend WithEvents Label1 As Label
    Friend WithEvents c1gNhanSuHoSo As Controls.GridControl
    Friend WithEvents btnHoSo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnThem As ToolStripButton
    Friend WithEvents btnDelete As ToolStripButton
End Class
