' Partial class for a Windows Forms screen that keeps two grids, a date editor, action buttons and
' a copy/paste context menu, plus several data tables and three helper objects that the whole form
' shares. The helper objects are created with the form and disposed when it finally closes.
' Closing is guarded in two steps: FormClosing can veto the close while an insert or update is in
' progress, and FormClosed releases resources only after a close has gone through.
Imports TELDARA.CoreSystem
Imports TELDARA.Report
Imports TELDARA.ExcelHelper
Imports C1.C1Excel
Imports C1.Win.C1TrueDBGrid
Imports C1.Win.C1FlexGrid
Imports TELDARA.Controls
Imports TELDARA.Dictionary

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCongThuc_TinhLuong
    Inherits TELDARA.CoreLib.FormBase16

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents c1gCongThuc_CT As TELDARA.Controls.GridControl
    Friend WithEvents txtTen_CT As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents c1gCongThuc As TELDARA.Controls.GridControl
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnKet_Qua As System.Windows.Forms.Button
    Friend WithEvents btnCong_Thuc As System.Windows.Forms.Button
    Friend WithEvents c1dNGAY_LAP As C1.Win.C1Input.C1DateEdit
    Friend WithEvents btnThamSo As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    Friend WithEvents mnuSub_Tool As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Private IDCNV As Integer
    ''' <summary>
    ''' These three helper objects live for the form's whole lifetime and are disposed in
    ''' FormClosed, so nothing may use them after the form has closed.
    ''' </summary>
    Private clsCongThuc As clsHRM_CongThuc_TinhLuong_Main = New clsHRM_CongThuc_TinhLuong_Main
    Private clsCongThuc_Sub As clsHRM_CongThuc_TinhLuong_Sub = New clsHRM_CongThuc_TinhLuong_Sub
    Private bit_CongThuc As bit1CongThucTinhLuong = New bit1CongThucTinhLuong
    Private dtbCongThuc As DataTable = New DataTable
    Private dtbFrom_clsKiTinhLuong As DataTable = New DataTable
    Private dtbThamSo As DataTable = New DataTable
    ''' <summary>
    ''' Unlike the other tables, this one starts as Nothing, so any code reading it must check for
    ''' Nothing first.
    ''' </summary>
    Private dtbTempCopy As DataTable = Nothing
    Private vRowOrderCot As Integer


#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent builds the controls, and the WithEvents fields stay Nothing until it
    ''' returns.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The flag is true only for an explicit Dispose call, so the designer components are
        ' released then and not during finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region " Frm Events "


    Private Sub frmCongThuc_TinhLuong_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The prompt appears only in the Insert or Update state; in every other state the form
        ' closes without asking.
        If _trangthai = ButtonStatus.Insert Or _trangthai = ButtonStatus.Update Then
            If ShowMessage(_msgConfirmClose, MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = DialogResult.No Then
                ' Setting Cancel stops the close, so FormClosed does not run and no resources are
                ' released.
                e.Cancel = True
            End If
        End If
    End Sub



    ''' <summary>
    ''' This handler runs only after FormClosing has not cancelled the close.
    ''' </summary>
    Private Sub frmCongThuc_TinhLuong_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The help form is closed only if one was assigned.
        If Me.vHelpForm IsNot Nothing Then
            Me.vHelpForm.Close()
        End If
        clsCongThuc.Dispose()
        clsCongThuc_Sub.Dispose()
        bit_CongThuc.Dispose()
    End Sub

#End Region

End Class
