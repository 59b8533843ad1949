Imports TELDARA.Dictionary

Partial Public Class QuanHeMoRongForm
    Inherits TELDARA.CoreLib.FormBase16

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents btnQuit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnView As System.Windows.Forms.ToolStripButton

    Public bit2NhanSuQHMR As bit2NhanSuQHMR = New bit2NhanSuQHMR()

    Public m_ID_DV As Integer = 0
    ''' <summary>
    ''' Runs on every construction before the constructor body, so the parameterless constructor
    ''' keeps this setting value and the three-argument one overwrites it.
    ''' </summary>
    Public m_ID_BP As Integer = GetBoPhanIDFromSetting()
    Public m_ID_DT As Integer = 0
    Public m_ID_DTs As String = ""

    Private BoPhanClass As TELDARA.Dictionary.BoPhanClass = New BoPhanClass

    Private bIsLoad As Boolean
    Private dtData As DataTable

    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Sub New(ByVal m_ID_DT As Int32, ByVal mID_BP As Integer, ByVal mID_DV As Integer)
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        m_ID_BP = mID_BP
        ' The parameter shares the field's name, so Me is required; without it the value would be
        ' assigned back to the parameter and the field would stay 0.
        Me.m_ID_DT = m_ID_DT
        m_ID_DV = mID_DV
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Contained components are released only on explicit disposal, while the base call always
        ' runs.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
