Partial Class QuaTrinhBHXHForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents lblCount As System.Windows.Forms.ToolStripLabel
    Friend WithEvents Checkdongbh As System.Windows.Forms.CheckBox
End Class
