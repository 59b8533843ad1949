<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DanhSachHetHanHopDongForm
  Inherits TELDARA.CoreLib.FormBase16

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
  Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
  Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
  Friend WithEvents grdHSNS As TELDARA.Controls.GridControl
  Friend WithEvents btnClose As System.Windows.Forms.Button
  Friend WithEvents btnEdit As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
  Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
  Friend WithEvents imgTree As System.Windows.Forms.ImageList
  Friend WithEvents btnSave As System.Windows.Forms.Button
  Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
  Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
  Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
  Friend WithEvents lnkQTKSK As System.Windows.Forms.LinkLabel
  Friend WithEvents lnkQTPC As System.Windows.Forms.LinkLabel
  Friend WithEvents lnkQTDT As System.Windows.Forms.LinkLabel
  Friend WithEvents lnkQTKL As System.Windows.Forms.LinkLabel
  Friend WithEvents lnkQTNP As System.Windows.Forms.LinkLabel
  Friend WithEvents lnkQTTCap As System.Windows.Forms.LinkLabel
  Friend WithEvents lnkQTTC As System.Windows.Forms.LinkLabel
  Friend WithEvents lnkQTHDLD As System.Windows.Forms.LinkLabel
  Friend WithEvents lnkQuatrinhTanggiamLuong As System.Windows.Forms.LinkLabel
  Friend WithEvents lnkQuaTrinhCongTac As System.Windows.Forms.LinkLabel
  Friend WithEvents chkCacQuaTrinh As System.Windows.Forms.CheckBox
  Friend WithEvents lblCount As System.Windows.Forms.Label
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents lnkQHMR As System.Windows.Forms.LinkLabel
  Friend WithEvents lnkQTBHXH As System.Windows.Forms.LinkLabel
  Friend WithEvents dNgay_HD As System.Windows.Forms.MonthCalendar
  Friend WithEvents btnDuyet As System.Windows.Forms.Button
  Friend WithEvents lblDenNgay As System.Windows.Forms.Label
  Friend WithEvents lblTuNgay As System.Windows.Forms.Label
  Friend WithEvents c1d_KT As C1.Win.C1Input.C1DateEdit
  Friend WithEvents c1d_BD As C1.Win.C1Input.C1DateEdit
  Friend WithEvents btnIn As System.Windows.Forms.Button

  Private mIsLoaded As Boolean
  Private mSelectedRow As Integer
  Private mSelectedCol As Integer
  Private mDepartmentId As Integer
  Private mEmployeeId As Integer
  Private mRecordCount As Integer
  Private mDtEmployees As System.Data.DataTable
  Private mDtDepartments As System.Data.DataTable
  Private mDtContracts As System.Data.DataTable
  Private mIsChanged As Boolean
End Class
