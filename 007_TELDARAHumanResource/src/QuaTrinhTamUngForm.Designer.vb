<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class QuaTrinhTamUngForm
    Inherits TELDARA.CoreLib.FormBase16

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents grpTGL As System.Windows.Forms.GroupBox
    Friend WithEvents RptUSD As System.Windows.Forms.RadioButton
    Friend WithEvents RptVND As System.Windows.Forms.RadioButton
    Friend WithEvents C1DateNGAY_TU As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TabView As System.Windows.Forms.TabPage
    Friend WithEvents GridTamUng As TELDARA.Controls.GridControl
    Friend WithEvents TabUpdate As System.Windows.Forms.TabPage
    Friend WithEvents lblNV As System.Windows.Forms.Label
    Friend WithEvents TabTGL As System.Windows.Forms.TabControl
    Friend WithEvents grNhanVien As TELDARA.Controls.GridControl
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents TreeViewControl1 As TELDARA.Controls.TreeViewControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblPBan As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtQDoi As System.Windows.Forms.TextBox
    Friend WithEvents txtVN As System.Windows.Forms.TextBox
    Friend WithEvents txtNT As System.Windows.Forms.TextBox
    Friend WithEvents txtTY_GIA As System.Windows.Forms.TextBox
    Friend WithEvents toolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents stButtonClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolItemSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolItemDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolItemNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolItemHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOption As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolItemRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripLabel1 As System.Windows.Forms.ToolStripLabel
End Class
