' Declares the child controls of a detail form built on DetailFormBase, builds the form in its
' constructor and releases its component container on disposal. The form keeps a helper object and
' two DataTable fields as form-level state. The constructor fixes the call order: the designer
' layout comes first, then the helper, then InitCommonControls.
#Region "Imports"

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1TrueDBGrid
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.BusinessLogic
Imports TELDARA.Dictionary
Imports TELDARA.Extensions

#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class BangLuongConfigForm
    Inherits TELDARA.CoreLib.DetailFormBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents c1nTY_GIA As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents c1dNgayThangNam As C1.Win.C1Input.C1DateEdit
    Friend WithEvents c1dTU_NGAY As C1.Win.C1Input.C1DateEdit
    Friend WithEvents cmbTienTe As Dictionary.TienTeComboList
    Friend WithEvents cmbDonVi As Dictionary.DonViComboList
    Friend WithEvents cmbID_BP As Dictionary.BoPhanComboList
    Friend WithEvents c1dDEN_NGAY As C1.Win.C1Input.C1DateEdit
    Friend WithEvents c1nCONG_CHUAN As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents grpLeft As System.Windows.Forms.GroupBox
    Friend WithEvents trvList As C1.Win.TreeView.C1TreeView
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents c1gBangLuong As Controls.GridControl
    Friend WithEvents btnAddBoPhanToBangLuong As Controls.ButtonControl
    Friend WithEvents drdID_SP As Dictionary.NguonLucDropDown
    Friend WithEvents drdID_KM As Dictionary.KhoanMucDropDown
    Friend WithEvents drdID_VV As Dictionary.VuViecDropDown
    Friend WithEvents drdID_YTP As Dictionary.YeuToPhiDropDown
    Friend WithEvents numSTT As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents grdNhanSuBoPhan As Controls.GridControl
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkSelectAll As System.Windows.Forms.CheckBox

#Region "Private declarations"

    ''' <summary>
    ''' Created once in the constructor and kept for the lifetime of the form instance.
    ''' </summary>
    Private pHelper As bit2NhanSuBangLuong
    Private pDataTableBP As DataTable

    Private pDataTableBangLuong As DataTable

#End Region

#Region "Constructors and Destructors"

    ''' <summary>
    ''' InitializeComponent must run first, because the later calls work on control fields that are
    ''' Nothing until it creates them.
    ''' </summary>
    Public Sub New()
        Me.InitializeComponent()
        ' Assigned before InitCommonControls runs, so anything that method reads from pHelper is
        ' already set.
        pHelper = New bit2NhanSuBangLuong
        Me.InitCommonControls()
    End Sub

#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base class still disposes even if disposing the
        ' component container throws.
        Try
            ' Skips the container when called with disposing False, or when no container was ever
            ' created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class 'BangLuongConfigForm
