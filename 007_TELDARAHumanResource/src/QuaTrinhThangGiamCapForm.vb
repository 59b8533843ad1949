' Holds a form's state: record objects, ID filters and data tables, set by two constructors and
' released on Dispose.
Imports TELDARA.CoreLib
Imports TELDARA.OpenXML
Imports TELDARA.ExcelHelper
Imports C1.C1Excel

Partial Public Class QuaTrinhThangGiamCapForm
    Inherits TELDARA.CoreLib.FormBase16

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider

    Private m_ThongTinNhanSu As New ThongTinNhanSuClass
    Public HRM_QTrThangCap As New bit2QTrTangGiamLuong
    Public bit2QTrHDLD As New bit2QTrHDLD
    ''' <summary>
    ''' Field initializers run before either constructor body, so only the three-argument
    ''' constructor replaces the GetSysUserManagedLevel default.
    ''' </summary>
    Public m_ID_DV As Integer = 0, m_ID_BP As Integer = AdminCommon.GetSysUserManagedLevel, m_ID_DT As Integer = 0
    Public m_ID_DTs As String = ""
    Private m_BoPhan As New TELDARA.Dictionary.BoPhanClass
    Private m_Flag As Boolean
    Private m_dtList As DataTable
    Private m_DoiTuong As New TELDARA.Dictionary.DoiTuongClass
    Private m_dtData As DataTable

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal m_ID_DT As Integer, ByVal mID_BP As Integer, ByVal mID_DV As Integer)
        InitializeComponent()
        m_ID_BP = mID_BP
        ' The parameter shadows the field of the same name, so Me is required to assign the field.
        Me.m_ID_DT = m_ID_DT
        m_ID_DV = mID_DV
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on explicit disposal, and only if it exists.
        If disposing AndAlso Not Me.components Is Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class
