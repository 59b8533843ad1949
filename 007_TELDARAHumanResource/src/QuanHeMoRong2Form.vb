' Declares the form's two grids, toolbar with refresh button and count label, and its shared ID
' and cache fields, and frees the designer component container on disposal.
Partial Public Class QuanHeMoRong2Form
    Inherits TELDARA.CoreLib.FormBase16

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents c1gQHMR As TELDARA.Controls.GridControl
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblCount As System.Windows.Forms.ToolStripLabel
    Friend WithEvents c1gDanhSach As TELDARA.Controls.GridControl

    Private m_ThongTinNhanSu As New ThongTinNhanSuClass

    Public bit2NhanSuQHMR As New bit2NhanSuQHMR_Class

    Public m_ID_DV, m_ID_BP, m_ID_DT As Integer

    Public m_ID_DTs As String = ""

    Private objBoPhan As New TELDARA.Dictionary.BoPhanClass

    Private isLoadDanhSachEnd As Boolean

    Private dtCache As DataTable

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose call; when called from finalization
        ' other managed objects may already be collected, so only the base cleanup runs.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs on both paths so the base form always frees its own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
