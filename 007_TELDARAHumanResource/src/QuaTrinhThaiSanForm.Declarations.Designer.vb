Partial Class QuaTrinhThaiSanForm
    Inherits TELDARA.CoreLib.FormBase16

    Private WithEvents LblQT_Daotao As System.Windows.Forms.Label
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents trvBP As TELDARA.Controls.TreeViewControl
    Private WithEvents lblNV As System.Windows.Forms.Label
    Private WithEvents obbDonVi As TELDARA.Controls.BitsComboBox
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents lblSoBHXH As System.Windows.Forms.Label
    Private WithEvents lblnam As System.Windows.Forms.Label
    Private WithEvents Label7 As System.Windows.Forms.Label
    Private WithEvents lblthang As System.Windows.Forms.Label
    Private WithEvents Label9 As System.Windows.Forms.Label
    Private WithEvents Label5 As System.Windows.Forms.Label
    Private WithEvents Label6 As System.Windows.Forms.Label
    Private WithEvents lblHeSoLuong As System.Windows.Forms.Label
	Private WithEvents txtTong As C1.Win.C1Input.C1TextBox
    Private WithEvents TrungBToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Private WithEvents btnTongTGNghi As System.Windows.Forms.Button
    Private WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Private WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Private WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Private WithEvents tbtXoa As System.Windows.Forms.ToolStripButton
    Private WithEvents tbtSua As System.Windows.Forms.ToolStripButton
    Private WithEvents btnAdd As System.Windows.Forms.ToolStripButton
    Private WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Private WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Private WithEvents btnOption As System.Windows.Forms.ToolStripButton
    Private WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Private WithEvents lblCount As System.Windows.Forms.Label
End Class
