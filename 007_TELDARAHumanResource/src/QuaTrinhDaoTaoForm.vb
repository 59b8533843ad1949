' Partial form class that builds the state its other parts read: two business objects, a
' department dictionary object, and unit, department and record IDs. Both constructors fill this
' state before InitializeComponent, and Dispose frees the designer's component container.
Imports TELDARA.CoreLib.Extensions
Imports TELDARA.Controls
Imports TELDARA.Controls.Grid

Partial Public Class QuaTrinhDaoTaoForm
    Inherits TELDARA.CoreLib.FormBase16

    'Required by the Windows Form Designer

    Friend WithEvents c1gDanhSach As GridControl
    Friend WithEvents LblQT_Daotao As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents c1gChiTiet As GridControl
    Friend WithEvents ctrBoPhan As TreeViewControl
    Friend WithEvents lblNV As System.Windows.Forms.Label
    Friend WithEvents ctrDonVi As BitsComboBox

    Dim ThongTinNS As New ThongTinNhanSuClass
    Public bit2QTrDaoTao As bit2QTrDaoTao
    Public bit2QTrHDLD As bit2QTrHDLD
    Public m_ID_DV As Integer
    Public m_ID_BP As Integer
    Public m_ID_DT As Integer
    Public m_ID_DTs As String
    Dim bpClass As TELDARA.Dictionary.BoPhanClass
    Dim m_IsLoadForm As Boolean
    Dim mdtbChangeLog As DataTable

#Region "Constructor"
    Public Sub New()

        Me.bit2QTrDaoTao = New bit2QTrDaoTao
        Me.bit2QTrHDLD = New bit2QTrHDLD
        m_ID_DV = 0
        ' The department starts as the one returned for the current login, so a form opened
        ' without arguments uses that department.
        m_ID_BP = NsMain.GetID_BP_DefaultLogin()
        m_ID_DT = 0
        m_ID_DTs = ""
        Me.bpClass = New TELDARA.Dictionary.BoPhanClass

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The parameter m_ID_DT hides the field of the same name, so only the Me. prefix reaches the
    ''' field.
    ''' </summary>
    Public Sub New(ByVal m_ID_DT As Integer, ByVal mID_BP As Integer, ByVal mID_DV As Integer)

        Me.bit2QTrDaoTao = New bit2QTrDaoTao
        Me.bit2QTrHDLD = New bit2QTrHDLD
        m_ID_DV = 0
        m_ID_BP = NsMain.GetID_BP_DefaultLogin()
        Me.m_ID_DT = 0
        Me.m_ID_DTs = ""
        Me.bpClass = New TELDARA.Dictionary.BoPhanClass

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The passed IDs are assigned after InitializeComponent, so code run during it sees the
        ' defaults instead.
        m_ID_BP = mID_BP
        Me.m_ID_DT = m_ID_DT
        m_ID_DV = mID_DV

    End Sub
#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The check skips disposal when the designer created no component container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
