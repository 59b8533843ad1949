Partial Class frmChitietphieuSPNhanvien
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents CtlPart As TELDARA.Controls.MyExpandablePanel
    Friend WithEvents MyExpandablePanel2 As TELDARA.Controls.MyExpandablePanel
    Friend WithEvents MyExpandablePanel1 As TELDARA.Controls.MyExpandablePanel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblNgayphatra As C1.Win.C1Input.C1TextBox
    Friend WithEvents cboThanhvientaxe As TELDARA.Controls.BitsComboBox
    Friend WithEvents cboChutaxe As TELDARA.Controls.BitsComboBox
    Friend WithEvents rptDefault As C1.C1Report.C1Report
    Friend WithEvents ToolDelete As System.Windows.Forms.ToolStrip
    Friend WithEvents ErrProcess As System.Windows.Forms.ErrorProvider
    Friend WithEvents grvChitietphieu As TELDARA.Controls.GridControl
    Friend WithEvents cboNguoiPhatRa As TELDARA.Controls.BitsComboBox

End Class
