' Builds a list form with a unit combo box, a department tree and a grid. The constructors create
' its two business objects, set the ID fields and call dtDanhSach. The three-argument constructor
' runs the parameterless one first, so handler wiring and dtDanhSach finish before its own values
' are stored.
Imports TELDARA.CoreSystem
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input
Imports TELDARA.ExcelHelper
Imports TELDARA.OpenXML
Imports C1.C1Excel
Imports System.Data.SqlClient
Imports TELDARA.Report.Common

Partial Public Class DanhSachTuyenDungForm
    Inherits TELDARA.CoreLib.FormBase16

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tvBoPhan As TELDARA.Controls.TreeViewControl
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnHuy As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents c1gDanhSach As TELDARA.Controls.GridControl
    Friend WithEvents cboDonVi As TELDARA.Controls.BitsComboBox
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoTatCa As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTheoBoPhan As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' Both objects are created in the parameterless constructor, and every constructor path passes
    ''' through it.
    ''' </summary>
    Public HRM_DSTrangThai As bit2NhanSuTuyenDung
    Public bit2NhanSuDanhSach As bit2NhanSuHoSo

    Public m_ID_DV As Int32
    Public m_ID_BP, m_ID_DT As Int32
    Public m_ID_DTs As String
#Region "Varialbles"

    Dim m_Changed As Boolean

    Private dvNhanVien As DataView
    Private dvDanhSach As DataView
#End Region

#Region "Constructor and Destructor"
    Public Sub New()
        MyBase.New()
        InitializeComponent()

        ' Handlers are attached in code, once per instance, because each constructor runs this one
        ' exactly once.
        AddHandler Load, AddressOf LoadForm
        AddHandler KeyDown, AddressOf e_KeyDown
        AddHandler FormClosing, AddressOf Me.DanhSachTuyenDungForm_Closing
        AddHandler Activated, AddressOf Me.DanhSachTuyenDungForm_Activated

        HRM_DSTrangThai = New bit2NhanSuTuyenDung
        bit2NhanSuDanhSach = New bit2NhanSuHoSo

        m_ID_DV = 0
        m_ID_BP = TLN_BP
        m_ID_DT = 0
        m_ID_DTs = ""
        ' dtDanhSach runs while m_ID_BP is TLN_BP and m_ID_DT and m_ID_DV are zero. This holds
        ' even when the three-argument constructor is used.
        dtDanhSach()

    End Sub

    Public Sub New(ByVal m_ID_DT As Int32, ByVal mID_BP As Int32, ByVal mID_DV As Int32)

        Me.New()
        m_ID_BP = mID_BP
        ' Me is needed because the parameter m_ID_DT hides the field with the same name.
        Me.m_ID_DT = m_ID_DT
        m_ID_DV = mID_DV

    End Sub

    ''' <summary>
    ''' Designer components are released only when disposing is True, and then the base form cleans
    ''' up.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (Me.components Is Nothing) Then
                Me.components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
#End Region

    ''' <summary>
    ''' This field is Shared, so a value set here applies to every instance of the form. It starts
    ''' as TB.
    ''' </summary>
    Private Shared LoaiBaoCaoInQD_TB As frmPrint_Options_QD_TB.LOAI_BAO_CAO = frmPrint_Options_QD_TB.LOAI_BAO_CAO.TB
End Class
