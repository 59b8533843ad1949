Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.LogManager

Partial Public Class QuaTrinhLuongForm
    Inherits TELDARA.CoreLib.FormBase16

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents c1gDanhSach As TELDARA.Controls.GridControl
    Friend WithEvents LblQT_Daotao As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblNV As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents c1tpMain As C1.Win.C1Command.C1DockingTab
    Friend WithEvents C1TP_HSLC As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents _GridMain As TELDARA.Controls.GridControl
    Friend WithEvents C1TP_HSLTN As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip

    Dim ThongTinNhanSu As New ThongTinNhanSuClass
    Public HRM_QTTGL As New bit2QTrTangGiamLuong
    Public bit2QTrHDLD As New bit2QTrHDLD
    Public m_ID_DV As Integer = 0
    Public m_ID_BP As Integer = Globals.ID_BP
    Public m_ID_DT As Integer = 0
    Public m_ID_DTs As String = ""
    Dim BoPhan As New Dictionary.BoPhanClass
    Dim dtBoPhan As DataTable
    Dim dtDonVi As DataTable
    Dim rCount As Integer = 0
    Dim mSumColPosQuaTrinhLuong As Integer = 0
    Dim dtLoaiHopDong As DataTable
    Dim dtThang As DataTable
    Dim dtLyDoTangGiamLuong As DataTable

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_ID_DV = 0
        m_ID_DTs = ""
        m_ID_DT = 0
        bit2QTrHDLD = New bit2QTrHDLD
        HRM_QTTGL = New bit2QTrTangGiamLuong
#Disable Warning BC42016 ' Chuyển đổi ngầm ẩn từ "Integer" thành "String".
        ' Same rule as the other constructor: the tree is filled only on a non-zero result.
        If BoPhan.GetListTrvBoPhanCombo("") <> 0 Then trvBPInit()
#Enable Warning BC42016 ' Chuyển đổi ngầm ẩn từ "Integer" thành "String".
        _GridMain.DoubleBuffered = True
        grdDetails2.DoubleBuffered = True
        rCount = 0
        initgridQTTGL()
        initGridPhu()
    End Sub

    ''' <summary>
    ''' Opens the form for a given employee, department and unit, replacing the Globals.ID_BP
    ''' default that the parameterless constructor keeps.
    ''' </summary>
    Public Sub New(ByVal m_ID_DT As Integer, ByVal mID_BP As Integer, ByVal mID_DV As Integer)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_ID_BP = mID_BP
        ' Me is required because the parameter m_ID_DT shadows the field; without it the parameter
        ' is assigned to itself and the field stays 0.
        Me.m_ID_DT = m_ID_DT
        m_ID_DV = mID_DV
        m_ID_DTs = ""
        HRM_QTTGL = New bit2QTrTangGiamLuong
        bit2QTrHDLD = New bit2QTrHDLD
#Disable Warning BC42016 ' Chuyển đổi ngầm ẩn từ "Integer" thành "String".
        If BoPhan.GetListTrvBoPhanCombo("") <> 0 Then trvBPInit()
#Enable Warning BC42016 ' Chuyển đổi ngầm ẩn từ "Integer" thành "String".
        _GridMain.DoubleBuffered = True
        grdDetails2.DoubleBuffered = True
        rCount = 0
        ' The grids can only be configured after InitializeComponent has created them.
        initgridQTTGL()
        initGridPhu()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose, not from the finalizer.
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
