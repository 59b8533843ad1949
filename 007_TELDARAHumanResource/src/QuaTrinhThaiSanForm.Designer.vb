Partial Class QuaTrinhThaiSanForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents c1dVaoCty As C1.Win.C1Input.C1DateEdit
    Friend WithEvents MenuSub_NghiOm As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents grdLuoi As TELDARA.Controls.GridControl
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
End Class
