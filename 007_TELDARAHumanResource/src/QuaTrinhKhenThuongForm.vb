' Form whose constructors run the designer setup, then point alias fields at the designer-built
' controls. The three-argument constructor also presets three integer ID fields. Disposal releases
' designer components before calling the base form.
Imports TELDARA.Dictionary
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.CoreSystem
Imports TELDARA.LogManager.Log4NetHelper
Imports TELDARA.Extensions

Partial Public Class QuaTrinhKhenThuongForm
    Inherits TELDARA.CoreLib.FormBase16

    'Required by the Windows Form Designer

    Friend WithEvents LblQT_Daotao As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents c1gDanhSach As TELDARA.Controls.GridControl
    Friend WithEvents c1gList As TELDARA.Controls.GridControl
    Friend WithEvents tvBoPhan As TELDARA.Controls.TreeViewControl
    Friend WithEvents lblNV As System.Windows.Forms.Label
    Friend WithEvents luDonVi As TELDARA.Controls.BitsComboBox
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip

    Private objThongTinNhanSu As ThongTinNhanSuClass = New ThongTinNhanSuClass
    Public bit2QTrKhenThuong As bit2QTrKhenThuong = New bit2QTrKhenThuong
    Public m_ID_DV As Integer = 0
    ''' <summary>
    ''' GetIDBoPhan() runs as the field initializer on every construction; the three-argument
    ''' constructor then overwrites the value with mID_BP.
    ''' </summary>
    Public m_ID_BP As Integer = GetIDBoPhan()
    Public m_ID_DT As Integer = 0
    Public m_ID_DTs As String = ""
    Private objBophan As TELDARA.Dictionary.BoPhanClass = New TELDARA.Dictionary.BoPhanClass
    Private m_Flag As Boolean
    Private dtData As System.Data.DataTable

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The alias assignments must follow InitializeComponent, because the designer controls are
        ' created there; assigning earlier would store Nothing in every alias.
        luDonVi = cbCompany : tvBoPhan = tvUnit : c1gDanhSach = grdData : c1gList = grdDetail : lblNV = DateSplitter1 : lblCount = ToolStripLabel1 : btnAdd = btnAddNew
    End Sub

    Public Sub New(ByVal m_ID_DT As Integer, ByVal mID_BP As Integer, ByVal mID_DV As Integer)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        luDonVi = cbCompany : tvBoPhan = tvUnit : c1gDanhSach = grdData : c1gList = grdDetail : lblNV = DateSplitter1 : lblCount = ToolStripLabel1 : btnAdd = btnAddNew
        m_ID_BP = mID_BP
        ' The parameter has the same name as the field, so Me is required here; without it the
        ' parameter would be assigned to itself and the field would stay 0.
        Me.m_ID_DT = m_ID_DT
        m_ID_DV = mID_DV
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose (disposing True), never from the
        ' finalizer; the base form is disposed in both cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
