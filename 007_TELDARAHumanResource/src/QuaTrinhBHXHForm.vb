' A Windows form built on FormBase16 that holds IDs, data tables and helper objects for the form's
' work. Both constructors run the same setup: they store the IDs, create the helper objects, call
' LoadTree on BoPhanMainControl, clear the three tables, and call LoadCombo on cboDonVi followed
' by LoadCombo_DV and LoadCombo_QTBHXH. Dispose releases the designer's component container.
#Region "Imports"
Imports TELDARA.Controls
Imports TELDARA.CoreLib.FormBase16
Imports TELDARA.CoreSystem
Imports TELDARA.Dictionary
#End Region

Partial Public Class QuaTrinhBHXHForm : Inherits TELDARA.CoreLib.FormBase16
#Region "Fields"
    Private m_ThongTinNhanSu As ThongTinNhanSuClass = New ThongTinNhanSuClass()
    Public bit2QtrBHXH As bit2QTrBHXH
    Public bit2NhanSuBHXH As bit2NhanSuBHXH
    Public lstDanhSach As bit2NhanSuHoSo
    Private m_BoPhan As BoPhanClass = New BoPhanClass()
    Public m_ID_DV, m_ID_BP, m_ID_DT, m_ID_BHXH, m_ID_QTBHXH As Integer
    Public m_ID_DTs As String
    Private m_Flag1 As Boolean
    Private m_Table1 As DataTable
    Private m_Table2 As DataTable
    Private m_Table3 As DataTable
    Private m_List As ArrayList
    Private m_Value1 As Double = 0
    Private m_Value2 As Double = 0
    Private m_Index1 As Integer = 0
    Private m_Index2 As Integer = 0
    Private m_Index3 As Integer = 0
    Private m_Index4 As Integer = 0
    Private m_Flag2 As Boolean = False
#End Region
#Region "Constructor"
    ''' <summary>
    ''' Leaves m_ID_DV, m_ID_BP and m_ID_DT at 0 and m_ID_DTs empty, so the tree and combo loading
    ''' run with no IDs selected.
    ''' </summary>
    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        m_ID_BP = 0
        m_ID_DT = 0
        m_ID_DV = 0
        m_ID_DTs = ""
        m_Flag1 = False
        bit2QtrBHXH = New bit2QTrBHXH()
        bit2NhanSuBHXH = New bit2NhanSuBHXH()
        lstDanhSach = New bit2NhanSuHoSo()
        m_BoPhan = New BoPhanClass()
        LoadTree(BoPhanMainControl, , True)
        m_Table1 = Nothing
        m_Table2 = Nothing
        m_Table3 = Nothing
        LoadCombo(Me.cboDonVi)
        LoadCombo_DV()
        LoadCombo_QTBHXH()
        m_ID_BHXH = 0
        m_ID_QTBHXH = 0
    End Sub
    ''' <summary>
    ''' The parameter m_ID_DT has the same name as the field, which is why the field is set through
    ''' Me.m_ID_DT.
    ''' </summary>
    Public Sub New(ByVal m_ID_DT As Integer, ByVal mID_BP As Integer, ByVal mID_DV As Integer)
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The passed IDs are stored before LoadTree and the combo loads, so any of those calls
        ' that read these fields see the caller's values, not zeros.
        m_ID_BP = mID_BP
        Me.m_ID_DT = m_ID_DT
        m_ID_DV = mID_DV
        m_ID_DTs = ""
        m_Flag1 = False
        bit2QtrBHXH = New bit2QTrBHXH()
        bit2NhanSuBHXH = New bit2NhanSuBHXH
        lstDanhSach = New bit2NhanSuHoSo()
        m_BoPhan = New BoPhanClass()
        LoadTree(BoPhanMainControl, , True)
        m_Table1 = Nothing
        m_Table2 = Nothing
        m_Table3 = Nothing
        LoadCombo(Me.cboDonVi)
        LoadCombo_DV()
        LoadCombo_QTBHXH()
        ' Both constructors reset these two IDs only after the combos are loaded.
        m_ID_BHXH = 0
        m_ID_QTBHXH = 0
    End Sub
#End Region
#Region "Destructor"
    ''' <summary>
    ''' Disposes the designer container only during explicit disposal and only if it exists, then
    ''' lets the base form finish.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
#End Region
#Region "Windows Form Designer generated code"
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
#End Region
End Class
