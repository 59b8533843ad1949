Partial Class QuaTrinhKhamSucKhoeForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents btnCancel As ToolStripButton
    Friend WithEvents btnSave As ToolStripButton
    Friend WithEvents c1gQTTTSK As TELDARA.Controls.GridControl
    Friend WithEvents c1gDanhSach As TELDARA.Controls.GridControl
    Friend WithEvents LblQT_Daotao As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents trvBP As TELDARA.Controls.TreeViewControl
    Friend WithEvents lblNV As Label
    Friend WithEvents cmbID_DV As TELDARA.Controls.BitsComboBox
End Class
