' Declares one part of a form class: its group boxes, label, combo box, grid and context menu, a
' set of helper objects created with each form instance, cached tables and state flags. The
' constructor runs InitializeComponent, and Dispose releases the component container before the
' base form cleans up.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Report
Imports TELDARA.Common
Imports TELDARA.Controls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmChitietphieuSPNhanvien
    Inherits TELDARA.CoreLib.FormBase16

    'Required by the Windows Form Designer

    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbBoPhan As TELDARA.Controls.BitsComboBox
    Friend WithEvents c1gPSCT_SP As TELDARA.Controls.GridControl

    ''' <summary>
    ''' These initializers run on each new instance, before the constructor body, so every form gets
    ''' its own helper objects.
    ''' </summary>
    Private m_bit2NhanSuHoSo As bit2NhanSuHoSo = New bit2NhanSuHoSo
    Private m_bit2PSSanXuatClass As bit2PSSanXuat_Class = New bit2PSSanXuat_Class
    Private m_bit2PSSanXuat2DTClass As bit2PSSanXuat2DT_Class = New bit2PSSanXuat2DT_Class
    Private m_bit2PSSanXuatSP_DT_ChitietClass As bit2PSSanXuatSP_DT_Chitiet_Class = New bit2PSSanXuatSP_DT_Chitiet_Class
    Private m_Bit1DongiaCongdoanClass As Bit1DongiaCongdoan_Class = New Bit1DongiaCongdoan_Class
    Private bit1cong_doan As bit1CongDoan = New bit1CongDoan
    Private m_NguonLuc As TELDARA.Dictionary.NguonLucClass = New TELDARA.Dictionary.NguonLucClass
    Private tbl_dcongdoan As DataTable
    Private tbl_cdoan As DataTable
    ''' <summary>
    ''' has_changed and IS_LOADED both start False for each new form.
    ''' </summary>
    Private has_changed As Boolean = False
    ''' <summary>
    ''' Public, so code outside this class can read or assign these two values directly.
    ''' </summary>
    Public m_PT_TINHLUONG As Integer
    Public m_ID_PS As Integer

    Private tbl_nguon As DataTable = Nothing
    Private tblbophan As DataTable = Nothing
    Private Def_ID_DON_VI As Integer
    Private IS_LOADED As Boolean = False
    Private m_LoaiPhieu As String = ""

    ''' <summary>
    ''' The control fields have no initializers and stay Nothing until assigned, so
    ''' InitializeComponent must run before any of them is used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is released only on an explicit Dispose (disposing True) and only when
            ' it exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This call sits in Finally, so the base form is still disposed even if releasing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
