' Declares the designer-side part of a detail form built on DetailFormBase, holding its toolbar
' buttons, header inputs, a grid and the grouping, sort and total text boxes. The constructor
' builds the designer controls first, then two business objects around a RegisterControls call.
' Dispose releases the component container before handing off to the base form.
Imports TELDARA.Common
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.CoreSystem.Enum
Imports TELDARA.Common.Extensions
Imports TELDARA.Common.Extends
Imports C1.Win.C1FlexGrid
Imports TELDARA.Controls
Imports TELDARA.Report

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class BangTinhThueThuNhapForm
    Inherits TELDARA.CoreLib.DetailFormBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnClose As ToolStripButton
    Friend WithEvents btnCancel As ToolStripButton
    Friend WithEvents btnSave As ToolStripButton
    Friend WithEvents btnDelete As ToolStripButton
    Friend WithEvents btnEdit As ToolStripButton
    Friend WithEvents btnAdd As ToolStripButton
    Friend WithEvents btnOption As ToolStripButton
    Friend WithEvents btnRefresh As ToolStripButton
    Friend WithEvents btnHelp As ToolStripButton
    Friend WithEvents btnCopy As ToolStripButton
    Friend WithEvents btnPrint As ToolStripButton
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents txtMA_BANG_TTN As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents dtmNGAY_BANG_TTN As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label3 As Label
    Friend WithEvents txtTEN_BANG_TTN As TextBox
    Friend WithEvents dtmTU_NGAY As C1.Win.C1Input.C1DateEdit
    Friend WithEvents cmbDonVi As TELDARA.Dictionary.DonViComboList
    Friend WithEvents cmbBoPhan As TELDARA.Dictionary.BoPhanComboList
    Friend WithEvents dtmDEN_NGAY As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents c1gBangTinhThueThuNhapNhomBangLuong As TELDARA.Controls.GridControl
    Friend WithEvents Label8 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents txtDIEN_GIAI As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents txtTOTAL_ON As TextBox
    Friend WithEvents txtGROUP_ON As TextBox
    Friend WithEvents txtSORT_BY As TextBox

    ''' <summary>
    ''' Assigned only after RegisterControls returns, so it is still Nothing while that call runs.
    ''' </summary>
    Private _bangTinhThueThuNhapClass As bit2NhanSuBangTinhThueThuNhap
    ''' <summary>
    ''' Assigned before RegisterControls, so it already exists if that call touches it.
    ''' </summary>
    Private _bangTinhThueThuNhapNhomBangLuongClass As bit2NhanSuBangTinhThueThuNhapNhomBangLuong

    Private _CoNhomBangLuong As DataTable
    Private _KhongNhomBangLuong As DataTable

    Public Sub New()
        InitializeComponent()
        _bangTinhThueThuNhapNhomBangLuongClass = New bit2NhanSuBangTinhThueThuNhapNhomBangLuong
        RegisterControls()
        _bangTinhThueThuNhapClass = New bit2NhanSuBangTinhThueThuNhap
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally guarantees the base form is disposed even if disposing the container throws.
        Try
            ' The container is Nothing when the designer added no components, and it is skipped
            ' when disposing is False, so managed objects are not touched on a finalizer call.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
