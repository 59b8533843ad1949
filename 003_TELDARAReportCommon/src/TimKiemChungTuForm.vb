' Designer-side part of a form class based on FormBase16: it declares the form's controls and
' private state, and supplies the constructor and the Dispose override. The constructor runs
' InitializeComponent, so the controls exist only after construction. Dispose releases the
' components container before handing off to the base form.
Imports System.ComponentModel

Imports TELDARA.CoreSystem
Imports TELDARA.Controls
Imports TELDARA.Controls.MessageForm
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Report.Converter

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports C1.C1Excel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class TimKiemChungTuForm
    Inherits TELDARA.CoreLib.FormBase16

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Controls declared WithEvents so handlers elsewhere in the class can attach to them through
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents optDetailView As System.Windows.Forms.RadioButton
    Friend WithEvents optSummaryView As System.Windows.Forms.RadioButton
    Friend WithEvents C1SuperTooltip1 As C1.Win.C1SuperTooltip.C1SuperTooltip
    Friend WithEvents TableLayoutPanelErrorConditional As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkBIT_TKDU As System.Windows.Forms.CheckBox
    Friend WithEvents chkBIT_KHAC As System.Windows.Forms.CheckBox
    Friend WithEvents chkBIT_DT As System.Windows.Forms.CheckBox
    Friend WithEvents chkBIT_SP As System.Windows.Forms.CheckBox
    Friend WithEvents chkBIT_CT As System.Windows.Forms.CheckBox
    Friend WithEvents chkBIT_KM As System.Windows.Forms.CheckBox
    Friend WithEvents chkBIT_VV As System.Windows.Forms.CheckBox
    Friend WithEvents chkBIT_YTP As System.Windows.Forms.CheckBox
    Friend WithEvents drdLoHang As C1.Win.C1Input.C1DropDownControl

    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents cmbKhoanMuc As TELDARA.Dictionary.KhoanMucComboList
    Friend WithEvents cmbVuViec As TELDARA.Dictionary.VuViecComboList
    Friend WithEvents cmbYeuToPhi As TELDARA.Dictionary.YeuToPhiComboList
    Friend WithEvents cmbKho As TELDARA.Dictionary.KhoComboList
    Friend WithEvents cmbNhomDoiTuong As TELDARA.Dictionary.NhomDoiTuongComboList
    Friend WithEvents cmbNhomNguonLuc As TELDARA.Dictionary.NhomNguonLucComboList
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents cmbLoaiChungTu As TELDARA.Dictionary.LoaiChungTuComboList
    Friend WithEvents cmbTaiKhoan As TELDARA.Dictionary.TaiKhoanComboList
    ''' <summary>
    ''' Same combo type as cmbTaiKhoan, but a separate instance with its own selection.
    ''' </summary>
    Friend WithEvents cmbTaiKhoanDoiUng As TELDARA.Dictionary.TaiKhoanComboList
    Friend WithEvents drdDoiTuong As TELDARA.Dictionary.DoiTuongDropDown
    Friend WithEvents drdNguonLuc As TELDARA.Dictionary.NguonLucDropDown
    ''' <summary>
    ''' Declared with the same drop-down type as drdNguonLuc, not a type of its own.
    ''' </summary>
    Friend WithEvents drdSanPham As TELDARA.Dictionary.NguonLucDropDown

    Private m_ParentCall As Boolean = False
    ''' <summary>
    ''' Nothing until assigned, so readers must check for Nothing before use.
    ''' </summary>
    Private m_DataSource As DataTable = Nothing
    Private m_ColumnInfoString As String = String.Empty
    ''' <summary>
    ''' Unlike m_ColumnInfoString, which starts empty, this list is Nothing until assigned.
    ''' </summary>
    Private m_ColumnInfo As List(Of DataField)

    Private m_dtLO As DataTable

    ''' <summary>
    ''' Starts at -1 rather than the Integer default of 0.
    ''' </summary>
    Private m_LoHangModeEnum As Integer = -1

    ''' <summary>
    ''' InitializeComponent must run first, because every control field stays Nothing until it does.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the container
        ' throws.
        Try
            ' Components are disposed only on an explicit Dispose call, and only when a container
            ' was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
