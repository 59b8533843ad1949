' Declares part of a Windows form: control fields, data tables, and helper objects that are
' created along with each form instance. The constructor sets up the designer controls, and
' Dispose releases the component container before the base form does its own cleanup.
Imports TELDARA.Controls
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input
Imports TELDARA.CoreLib

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class BangLuongForm
    Inherits TELDARA.CoreLib.FormBase16

    Private components As System.ComponentModel.IContainer
    Friend WithEvents c1nCONG_CHUAN As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents tpgThamSoTinhLuong As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents grdThamSoTinhLuong As TELDARA.Controls.GridControl
    Friend WithEvents btnPrintPhieuLuong As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrintPhieuLuongAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents chkFilterBoPhan As System.Windows.Forms.CheckBox

    Private cnNhanSu As bit2NhanSuBangLuong = New bit2NhanSuBangLuong
    Private dtNhom As DataTable
    Private dtColumns As DataTable
    Private dtLuongNhanSu As DataTable
    Private cnBHXH As bit2NhanSuBHXH = New bit2NhanSuBHXH

    Dim cnMathEngine As TELDARA.CoreLib.MathEngine.Caculator = New TELDARA.CoreLib.MathEngine.Caculator
    ''' <summary>
    ''' Field initializers run before the constructor body, so this path is fixed for each instance:
    ''' it selects the Formula node under the Form element whose name attribute equals this class's
    ''' full type name.
    ''' </summary>
    Dim formula As String = strFileSettings & "/Forms/Form[@name = '" & Me.GetType.FullName & "']/Formula"
    ''' <summary>
    ''' Starts as Nothing.
    ''' </summary>
    Dim dtPhuCap As DataTable = Nothing
    Dim cnHRM As bit2PSSanXuat2DT_Class = New bit2PSSanXuat2DT_Class
    Dim dtDaTinhLuong As DataTable
    Dim cnLuongNhanVien As bit2NhanSuBangTinhThueThuNhap = New bit2NhanSuBangTinhThueThuNhap
#Region "Form Event"
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private isHistony As Boolean = False
    Private isLoaded As Boolean = False

#End Region
    Private dtTienBHXH As DataTable

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is released only on an explicit Dispose (disposing True), and is
            ' skipped when components is Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally ensures the base form is still disposed even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
