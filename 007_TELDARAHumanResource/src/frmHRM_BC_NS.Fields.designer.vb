Partial Class frmHRM_BC_NS
    Inherits TELDARA.CoreLib.FormBase16
    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents btnIn As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents C1Rep As C1.C1Report.C1Report
    Friend WithEvents DOpenFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents imgTree As System.Windows.Forms.ImageList
    Friend WithEvents optBP As System.Windows.Forms.RadioButton
    Friend WithEvents optDT As System.Windows.Forms.RadioButton
    Friend WithEvents optDV As System.Windows.Forms.RadioButton
    Friend WithEvents cmbID_DV As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbID_REPORT As TELDARA.Controls.BitsComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox

    Private mfAdZyo57o4 As ThongTinNhanSuClass = New ThongTinNhanSuClass
    Private CRSdZ3sa7qD As Boolean
    Private DAPdZBaY8cq As Boolean
    Private iXHdZANGeSJ As Boolean
    Public m_ID_DV As Integer = 0
    Public m_ID_BP As Integer = 0
    Public TLuong As Boolean = False
    Private glddZmaDAhf As Integer
    Private lVgdZnn2rds As String
    Private U9FdZcaJqG6 As Integer
    Private Qo4dZusk5to As DataTable
    Private lm4dZMxC80o As DataTable
    Private udJdZrJtc7F As FormAction
    Private o36dZb6GiIv As bit9ReportMain = New bit9ReportMain
    Private x8kdZiDvO9K As TELDARA.Dictionary.DonViClass = New TELDARA.Dictionary.DonViClass
    Private EnodZGR14p2 As TELDARA.Dictionary.BoPhanClass = New TELDARA.Dictionary.BoPhanClass
    Private S0OdZ4dCd4f As bit2NhanSuHoSo = New bit2NhanSuHoSo
    Private qBvdZ6MWoVT As String = ""
    Private iGTdZU3GSBO As String = ""
    Private a6YdZ7XTrf1 As String = ""
    Private XgWdZKRwLJE As String = ""
    Public bit2QTrHDLD As bit2QTrHDLD = New bit2QTrHDLD

    Public Sub New()
        MyBase.New()
        DAPdZBaY8cq = False
        iXHdZANGeSJ = False
        CRSdZ3sa7qD = False
        Qo4dZusk5to = Nothing
        lm4dZMxC80o = Nothing
        m_ID_DV = 0
        glddZmaDAhf = 0
        lVgdZnn2rds = ""
        m_ID_BP = 0
        U9FdZcaJqG6 = 0
        udJdZrJtc7F = FormAction.NOT_LOADED
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
    End Sub
End Class
