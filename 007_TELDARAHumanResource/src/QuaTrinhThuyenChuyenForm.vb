Imports TELDARA.Dictionary

Partial Public Class QuaTrinhThuyenChuyenForm
    Inherits CoreLib.FormBase16

#Region "Các Khai Báo Tham Số và các biến nội bộ "

    Dim m_ThongTinNhanSu As New ThongTinNhanSuClass
    Public HRM_QTrThuyenChuyen As New bit2QTrThuyenChuyen
    Public bit2QTrHDLD As New bit2QTrHDLD
    Public m_ID_DV As Integer = 0
    ''' <summary>
    ''' This initializer runs before either constructor body. The parameterless constructor keeps
    ''' this default, while the three-argument one overwrites it.
    ''' </summary>
    Public m_ID_BP As Integer = GetDefaultID_BP()
    Public m_ID_DT As Integer = 0
    Public m_ID_DTs As String = ""
    Dim mBoPhan As New BoPhanClass
    Dim m_Type As Boolean
    Dim rsDoiTuongLuoi As DataTable
    Dim mDoiTuong As New DoiTuongClass
    Dim rsBoPhan As DataTable
    Dim rsDonVi As DataTable
    Dim mBoPhanDen As New BoPhanClass

#End Region

#Region "Các Khai Báo Hàm Khởi Tạo - Dispose "

    ''' <summary>
    ''' Hàm Khởi Tạo
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' The order is employee ID, department ID, unit ID. All three are Integer, so a caller that
    ''' swaps them still compiles and silently loads the wrong records.
    ''' </summary>
    Public Sub New(ByVal m_ID_DT As Integer, ByVal mID_BP As Integer, ByVal mID_DV As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_ID_BP = mID_BP
        ' Me is required because the parameter has the same name as the field. Without it the
        ' parameter would be assigned to itself and the field would stay 0.
        Me.m_ID_DT = m_ID_DT
        m_ID_DV = mID_DV
    End Sub

    ''' <summary>
    ''' Khi Đóng Cửa Sổ Form
    ''' </summary>
    ''' <param name="disposing"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose, not when called from the
        ' finalizer.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' This runs whether or not disposing is True, so the base form always cleans up its own
        ' resources.
        MyBase.Dispose(disposing)

    End Sub

#End Region

#Region "Các Menu "

    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
#End Region

#Region "Windows Form Designer generated code "
    'Required by the Windows Form Designer
#End Region

End Class
