Partial Public Class frmNhanSuDenTuoiNghiHuu_Report
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOK As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtTHOI_GIAN_HD As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtTEN_LOAI_HD As System.Windows.Forms.TextBox
    Friend WithEvents c1ddLOAI_HOP_DONG As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents rdBAO_HIEM As System.Windows.Forms.RadioButton
    Friend WithEvents rdNGHI_HUU As System.Windows.Forms.RadioButton
    Friend WithEvents C1dTU_NGAY_BH As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents c1dNGAY_NGHI_HUU As C1.Win.C1Input.C1DateEdit
    Friend WithEvents txtTEN_BC_NH As System.Windows.Forms.TextBox
    Friend WithEvents c1ddBO_PHAN_NH As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtTEN_DT_NH As System.Windows.Forms.TextBox
    Friend WithEvents txtTEN_BP_NH As System.Windows.Forms.TextBox
    Friend WithEvents c1ddDT_NH As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents c1dDEN_NGAY As C1.Win.C1Input.C1DateEdit
    Friend WithEvents txtTEN_BC As System.Windows.Forms.TextBox
    Friend WithEvents c1ddBO_PHAN As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtTEN_DT As System.Windows.Forms.TextBox
    Friend WithEvents txtTEN_BP As System.Windows.Forms.TextBox
    Friend WithEvents c1ddDT As C1.Win.C1Input.C1DropDownControl
End Class
