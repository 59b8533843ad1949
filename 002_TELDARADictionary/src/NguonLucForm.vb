' Declares the fields of a Windows Forms form class that derives from FormBase16: a toolbar of
' ToolStripButton items, labels, text boxes, C1 numeric editors, a C1 drop-down, a docking tab
' page and layout panels, plus six private DataTable fields. Every control field is Friend
' WithEvents, so any method in this class can subscribe to its events with a Handles clause, and
' assigning a new instance to a field moves those subscriptions to that instance. The
' DesignerGenerated attribute marks the class as maintained by the Windows Forms Designer, which
' rewrites these control declarations whenever the form's layout is edited in the designer.
Imports TELDARA.CoreSystem
Imports TELDARA.CoreLib
Imports TELDARA.LicenseManager
Imports TELDARA.Controls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class NguonLucForm
    Inherits TELDARA.CoreLib.FormBase16

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    ''' <summary>
    ''' An ErrorProvider shows an icon with a message beside whichever control is passed to its
    ''' SetError method, so this one instance can flag any input control on the form.
    ''' </summary>
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents lnkGia_KhachHang As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkGiaVon_HangBan As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkTaiKhoan_BanHang As System.Windows.Forms.LinkLabel
    Friend WithEvents btngiaCD As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtMAU_SX As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtHANG_SX As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    ''' <summary>
    ''' C1NumericEdit controls accept numeric input, and their Value property is typed Object, so
    ''' code reading it must convert it before using it in arithmetic.
    ''' </summary>
    Friend WithEvents c1nHAN_MUC_TON_TOI_DA As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents c1nHAN_MUC_TON_TOI_THIEU As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents btnNLCP As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtGHI_CHU As System.Windows.Forms.TextBox
    Friend WithEvents txtMA_NL As System.Windows.Forms.TextBox
    Friend WithEvents txtTEN_NL As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents imgTree As ImageList
    ''' <summary>
    ''' The ToolStripButton fields that follow are items hosted inside this ToolStrip, so each
    ''' command runs from that button's own Click event rather than from an event on the strip.
    ''' </summary>
    Friend WithEvents ToolStrip As ToolStrip
    Friend WithEvents btnClose As ToolStripButton
    Friend WithEvents btnCancel As ToolStripButton
    Friend WithEvents btnSave As ToolStripButton
    Friend WithEvents btnDelete As ToolStripButton
    Friend WithEvents btnEdit As ToolStripButton
    Friend WithEvents btnAdd As ToolStripButton
    Friend WithEvents btnPrint As ToolStripButton
    Friend WithEvents btnHelp As ToolStripButton
    Friend WithEvents btnSelect As ToolStripButton
    Friend WithEvents btnSearch As ToolStripButton
    Friend WithEvents btnRefresh As ToolStripButton
    Friend WithEvents Label3 As Label
    Friend WithEvents txtTSKT As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtMA_VACH As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents txtNAM_SX As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents c1nGIA_NHAP As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents Label11 As Label
    Friend WithEvents c1nPTR_CK As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents Label25 As Label
    Friend WithEvents c1nPTR_CP As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents lblPTR_CP As Label
    Friend WithEvents c1nPTR_TDB As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents Label18 As Label
    Friend WithEvents c1nPTR_TNK As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents Label17 As Label
    Friend WithEvents c1nPTR_VAT As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents Label16 As Label
    Friend WithEvents c1nBANBUON_GIA As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents Label15 As Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lblFilterDVT As TELDARA.Controls.LabelControl
    Friend WithEvents tpgThanhfPhanChiTiet As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Label32 As Label
    Friend WithEvents drdID_NL_NEW As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents btnReplace As Button
    Friend WithEvents drdDoiTuong As DoiTuongDropDown
    Friend WithEvents txtTEN_DT As TELDARA.Controls.TextControl
    Friend WithEvents btnOption As ToolStripButton

#Region "Variables"

    ''' <summary>
    ''' These DataTable fields are Private, so only code inside this class, across all of its
    ''' partial files, can reach them. Each field stays Nothing until some method assigns it, and
    ''' reading its rows before then throws a NullReferenceException.
    ''' </summary>
    Private m_dtNguonLuc As DataTable
    Private m_dtDVT As DataTable
    Private m_dtNguonLucDVTQD As DataTable
    Private m_dtDVT_Copy As DataTable
    Private m_dtYTP As DataTable
    Private m_dtNNL As DataTable

#End Region

End Class
