Imports TELDARA.Dictionary
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports TELDARA.HumanResource.Utility
Imports TELDARA.Report.Common
Imports System.Math
Imports TELDARA.Extensions
Imports TELDARA.OpenXML

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmbangtinhluong
    Inherits CoreLib.FormBase16
#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent must run after MyBase.New, and before any code that touches the controls
    ''' declared below.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only when disposing is True. On a finalizer call, other managed
        ' objects may already be gone.
        If disposing Then
            ' The container stays Nothing when the designer created no components, so it is
            ' checked before disposing.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base class is disposed on both paths, so this call must stay outside the disposing
        ' check.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList

#End Region
    Public Field_Str As String
    Public Kieu_Nhap As Integer = 0
    Dim bMoiNhat As Boolean = False
    ''' <summary>
    ''' All four tables start as Nothing until they are assigned, so check them before reading rows.
    ''' </summary>
    Dim dtBangLuong, dtThamSo, dtNhanSuDuocChonTinhLuong, dtNhanSuGanThamSoTinhLuong As DataTable
    Dim bpClass As New BoPhanClass
    Dim bitQuyLuong As New bit2QuyLuong
    Dim bitBangLuong As New bit2NhanSuBangLuong_v1
    Dim bitTrStaGiamL As New bit2QTrTangGiamLuong
    Dim bitCongThucTinhLuong As New bit1CongThucTinhLuong
    Dim bitThamSoTinhLuong As New bit1ThamSoTinhLuong
    Dim objXoaNhanVienKhoiBangLuong As New clsHRM_CongThuc_TinhLuong_Sub
    ''' <summary>
    ''' This is a second, separate instance of the same type as bitBangLuong, so its fields are not
    ''' the same object's fields.
    ''' </summary>
    Dim bitBangLuongTam As New bit2NhanSuBangLuong_v1
    Dim bitPhepNamPHep As New bit2NhanSuNgayPhep
    ''' <summary>
    ''' The month and year are held as String, so compare them numerically only after converting. As
    ''' text, "10" sorts before "9".
    ''' </summary>
    Private iThang As String
    Private iNam As String
    ''' <summary>
    ''' This field is public and not initialised, so it is 0 until a caller or handler sets it.
    ''' </summary>
    Public m_ID_BP As Integer
    Dim m_BoPhan_dangchon As Integer
    Dim m_ID_BP_Truoc As Integer
    Public m_ID_DT As Integer = 0
    Public m_ID_DV As Integer = 0
    Dim m_ID_CT As Integer = 0
    Dim m_SelectedIdTT As Integer = 0
    Dim dtbc_LenhSanXuat, dtbc_LenhSanXuat_BP, dtbc_KH_DTTK, dtbc_BaoCaoSanXuat, dtbc_CongBo, dtbc_DinhMucHCN As DataTable
    ''' <summary>
    ''' These Doubles default to 0, the same starting value that bc_HSPL_KKL is given explicitly.
    ''' </summary>
    Dim bc_sl_cd, bc_sl_ng, dg_cd, bc_HSPL_SO As Double
    Dim bc_HSPL_KKL As Double = 0


End Class
