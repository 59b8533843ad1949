' Partial form class that declares the toolbar buttons and the integer IDs the form works with,
' fills those IDs through its constructor, and frees its designer components on dispose.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid
Imports TELDARA.Dictionary
Imports TELDARA.Report.Common

Imports TELDARA.CoreSystem.FileUtility
Imports TELDARA.OpenXML

Partial Public Class QuaTrinhHopDongForm
    Inherits TELDARA.CoreLib.FormBase16

    Private components As System.ComponentModel.IContainer
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton

    Private m_ThongTinNhanSu As New ThongTinNhanSuClass
    Public bit2QTrHDLD As New bit2QTrHDLD
    Public m_ID_DV As Integer = 0
    ''' <summary>
    ''' Field initializers run before either constructor body, so BoPhanInfo() is called even when
    ''' the three-argument constructor then replaces this value.
    ''' </summary>
    Public m_ID_BP As Integer = BoPhanInfo()
    Public m_ID_DT As Integer = 0
    Public m_ID_DTs As String = ""

    Public faction As Integer = 0

    Private m_BoPhan As BoPhanClass = New BoPhanClass()
    Private m_Flag As Boolean
    Private m_Table As DataTable
    ''' <summary>
    ''' Shared, so every instance of this form uses the same m_PrintHD.
    ''' </summary>
    Private Shared m_PrintHD As PrintHD

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    Public Sub New(ByVal m_ID_DT As Integer, ByVal mID_BP As Integer, ByVal mID_DV As Integer)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_ID_BP = mID_BP
        ' The parameter shadows the field of the same name, so Me. is needed to assign the field.
        Me.m_ID_DT = m_ID_DT
        m_ID_DV = mID_DV
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit dispose, while the base class cleanup always
        ' runs.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
