Option Strict On
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.HumanResource.BO
Imports TELDARA.CoreSystem
Imports C1.Win.C1FlexGrid

Partial Public Class QuaTrinhKhamSucKhoeForm
    Inherits FormBase16

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton

#Region "declare"
    Private m_ThongTinNhanSu As New ThongTinNhanSuClass
    Public HRM_QTrTTSK As New bit2QtrKhamSucKhoe
    Public bit2QTrHDLD As New bit2QTrHDLD
    Public m_ID_DV As Integer = 0
    Public m_ID_BP As Integer = 0
    Public m_ID_DT As Integer = 0
    Public m_ID_DTs As String = ""
    Private m_BoPhan As New BoPhanClass
    Private m_Flag As Boolean
    Private m_Data As DataTable
#End Region
#Region "new"
    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Arguments arrive in the order DT, BP, DV, the reverse of the field declarations. All three
    ''' are Integer, so swapping them at a call site compiles without warning.
    ''' </summary>
    Sub New(ByVal m_ID_DT As Integer, ByVal mID_BP As Integer, ByVal mID_DV As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_ID_BP = mID_BP
        ' The parameter shadows the field of the same name, so Me is required. Without it the
        ' parameter is assigned to itself and the field stays 0.
        Me.m_ID_DT = m_ID_DT
        m_ID_DV = mID_DV
    End Sub
#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose. The container is Nothing when the
        ' designer created no components.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base dispose runs on every path, whether disposing is True or False.
        MyBase.Dispose(disposing)
    End Sub
End Class
