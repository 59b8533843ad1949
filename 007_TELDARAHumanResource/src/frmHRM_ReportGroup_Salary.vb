' Designer-side part of a Windows Forms form derived from FormBase16: it declares the grid, group
' boxes, image lists and error provider, holds report-group state in DataTables and a current
' DataRow, and creates its controls in the constructor and releases them in Dispose.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHRM_ReportGroup_Salary
    Inherits TELDARA.CoreLib.FormBase16

    'Required by the Windows Form Designer

    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents imgTree As System.Windows.Forms.ImageList
    Friend WithEvents c1gListReport As TELDARA.Controls.GridControl
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' Field initializers run before the constructor's InitializeComponent call, so both report
    ''' objects exist before any control is created.
    ''' </summary>
    Dim m_objReportGroup As New bit9ReportGroups
    Dim m_objReport As New bit9ReportMain

    Private mdt_bit9HRMReportGroups As DataTable
    Private mdt_bit9HRMSubSystem As DataTable
    Private mdt_bit9HRMReports As DataTable
    Private mdt_bit9HRMSysHeaderMaster As DataTable
    Dim mdt_SysTreeFunction As DataTable

    Dim objBoPhan As New Dictionary.BoPhanClass


    Dim mdr_CurrentRow As DataRow
    Public m_ID_BP As Integer
    Dim API_BIT9HRM_REPORT_GROUPS_DELETE_NOT_SUCCESS2 As Boolean = False

    ''' <summary>
    ''' The WithEvents control fields stay Nothing until InitializeComponent assigns them, so it
    ''' must run before anything touches a control.
    ''' </summary>
    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are disposed only on the explicit path (disposing True), and only when the
        ' container was created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths, so the base form still releases its own resources.
        MyBase.Dispose(disposing)
    End Sub
End Class
