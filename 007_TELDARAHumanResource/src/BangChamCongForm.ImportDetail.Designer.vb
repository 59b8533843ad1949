Partial Class BangChamCongForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents btnImportExcel As System.Windows.Forms.ToolStripButton
    Friend WithEvents c1gDetail As TELDARA.Controls.GridControl
End Class
