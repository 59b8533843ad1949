' Declares the controls, business-object fields, data tables and flags for this form, and defines
' its construction and disposal. The constructor builds the designer controls. Dispose releases
' the component container before the base form cleans up.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input

Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmChitietphieuSPTrungbinh
  Inherits FormBase16

  'Required by the Windows Form Designer

  Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
  Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
  Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
  Friend WithEvents ToolDelete As ToolStripMenuItem
  Friend WithEvents cmbBoPhan As TELDARA.Controls.BitsComboBox
  Friend WithEvents c1gPSCT_SP As TELDARA.Controls.GridControl

#Region "----Attributes----"

#Region "----BIT----"
  ''' <summary>
  ''' These field initializers run before the constructor body, so each business object already
  ''' exists when InitializeComponent runs.
  ''' </summary>
  Private cls1 As bit2NhanSuHoSo = New bit2NhanSuHoSo
  Private cls2 As bit2PSSanXuat_Class = New bit2PSSanXuat_Class
  Private cls3 As bit2PSSanXuat2DT_Class = New bit2PSSanXuat2DT_Class
  Private cls4 As bit2PSSanXuat2SP_Class = New bit2PSSanXuat2SP_Class
  Private cls5 As Bit1DongiaCongdoan_Class = New Bit1DongiaCongdoan_Class
  Private cls6 As bit1CongDoan = New bit1CongDoan
#End Region

#Region "----CLASS----"
  Private cls7 As NguonLucClass = New NguonLucClass

#End Region
#Region "----DataTable----"
  Private dtDept As DataTable
  Private dtCongDoan As DataTable
  Private e_mode As Boolean = False ' Trang thai la add hoac edit
  Public m_PT_TINHLUONG As Integer
  Public m_ID_PS As Integer
#End Region

#Region "----DataView----"
  ''' <summary>
  ''' Both tables start as Nothing, so code reading them must check before use.
  ''' </summary>
  Private dtDetail_DT As DataTable = Nothing
  Private dtDetail_SP As DataTable = Nothing
  Private ms_id As String
#End Region

#End Region

  Public Sub New()
    InitializeComponent()
  End Sub

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    Try
      ' The disposing flag limits releasing the component container to explicit Dispose calls, not
      ' finalization.
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      ' In Finally, the base form is disposed even if releasing the components throws.
      MyBase.Dispose(disposing)
    End Try
  End Sub

End Class
