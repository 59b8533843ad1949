Partial Class NhapKhoListForm
    Inherits TELDARA.CoreLib.FormBase16

    Private WithEvents c1gPSTH As TELDARA.Controls.GridControl
    Private WithEvents c1gPSCT As TELDARA.Controls.GridControl
End Class
