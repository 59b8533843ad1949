Imports System.Data
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.CoreSystem
Imports TELDARA.LogManager
Imports TELDARA.ObjectExtensions
Imports System.ComponentModel
Imports TELDARA.Report

Partial Public Class QuaTrinhNghiPhepForm

    Inherits FormBase16

#Region " Form Designer "

    ''' <summary>
    ''' This leaves m_ID_DV and m_ID_DT at 0 and m_ID_BP at CustomDBC.Get_Default_ID_BP.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' The three IDs are stored after InitializeComponent, so they replace the field initializer
    ''' values. Field initializers run right after MyBase.New, before this body.
    ''' </summary>
    Public Sub New(m_ID_DT As Integer, mID_BP As Integer, mID_DV As Integer)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        m_ID_DV = mID_DV
        m_ID_BP = mID_BP
        ' The parameter has the same name as the field, so Me is required; without it the
        ' parameter would be assigned to itself and the field would stay 0.
        Me.m_ID_DT = m_ID_DT
    End Sub


    'Required by the Windows Form Designer
    Private components As IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(disposing As Boolean)
        ' When disposing is False the call comes from finalization, so other managed objects are
        ' not touched.
        If disposing Then
            If (Not (components Is Nothing)) Then
                components.Dispose()
            End If
        End If
        ' The base class is always disposed, whichever branch ran above.
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents LblQT_Daotao As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Private m_ThongTinNhanSu As New ThongTinNhanSuClass()
    Private m_NhanSuNgayPhep As New bit2NhanSuNgayPhep()
    Private m_QTrNghiPhep As New bit2QTrNghiPhep()
    Public bit2QTrHDLD As New bit2QTrHDLD()
    Public m_ID_DV As Integer = 0
    ''' <summary>
    ''' This is evaluated once for each form instance, during construction. The three-argument
    ''' constructor overwrites it.
    ''' </summary>
    Public m_ID_BP As Integer = CustomDBC.Get_Default_ID_BP
    Public m_ID_DT As Integer = 0
    Public flag As Boolean = False
    Public fstr As String = ""
    Private dtData1 As DataTable
    Private dtData2 As DataTable
    Private dtData3 As DataTable
    Private dtData4 As DataTable
    Private m_Text As String
    Private dtData5 As DataTable
    Private m_Flag1 As Boolean = False
    Private m_Flag2 As Boolean = False
    Private m_Flag3 As Boolean = False
    Private dtData6 As DataTable
    Private m_BoPhan As New TELDARA.Dictionary.BoPhanClass()

#End Region

End Class
