#Region " Imports "
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.HumanResource.clsfuncD
Imports C1.Win.C1Input
Imports TELDARA.Dictionary
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreSystem
Imports C1.Win.C1Excel
Imports TELDARA.ExcelHelper

#End Region

Partial Public Class QuaTrinhThaiSanForm
    Inherits TELDARA.CoreLib.FormBase16

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' Leaves m_ID_DV and m_ID_DT at 0 and m_ID_BP at the value from mGetID_BP().
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Opens the form already scoped to a unit, department and m_ID_DT; the values are stored
    ''' only after InitializeComponent has created the controls.
    ''' </summary>
    Public Sub New(ByVal m_ID_DT As Integer, ByVal mID_BP As Integer, ByVal mID_DV As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.m_ID_BP = mID_BP
        ' The parameter is also named m_ID_DT and hides the field, so the Me. qualifier is
        ' what makes this store into the field; without it the parameter would be assigned to
        ' itself and the field would stay 0.
        Me.m_ID_DT = m_ID_DT
        Me.m_ID_DV = mID_DV
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose; on the finalizer path
        ' they may already have been collected.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Always called, so the base form releases its own resources whichever path was taken.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
#End Region

#Region "Khai bao control tren form"
    Friend WithEvents c1gDanhSach As TELDARA.Controls.GridControl
#End Region

#Region "Declarations"
    Private objcls_NV As New ThongTinNhanSuClass
    Private objBitQt As New bit2QtrThaiSan
    Public bit2QTrHDLD As New bit2QTrHDLD
    Public m_ID_DV As Integer = 0
    ''' <summary>
    ''' This initializer runs in both constructors after MyBase.New and before the constructor
    ''' body, so the three-argument constructor then replaces it with mID_BP, while the
    ''' parameterless one keeps this value.
    ''' </summary>
    Public m_ID_BP As Integer = GetDefaultID_BP()
    Public m_ID_DT As Integer = 0
    Public flag As Boolean = False

    Public fstr As String = ""
    Private dtCopy As DataTable
    Private dtData As DataTable
    Private dtSearch As DataTable
    Private dContractData As DataTable
    Private ID_NV As String
    Private dtSoNgayKhongLuong As DataTable

    Private IsUpdating As Boolean = False 'là cờ đánh dấu chỉ cho update

    Private SuaDaoTaoNghiViec As Boolean = False 'tao bien cho biet co thuc hien sua dao tao nghi viec khong
    Private FAdd_Enter As Boolean = False
    Private dtBoPhan As DataTable
    Private objBoPhan As New TELDARA.Dictionary.BoPhanClass
#End Region

End Class
