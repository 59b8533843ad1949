<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BangTinhThueThuNhapChiTietForm
    Inherits TELDARA.CoreLib.DetailFormBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents txtMA_BANG_TTN As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents dtmNGAY_BANG_TTN As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label3 As Label
    Friend WithEvents txtTEN_BANG_TTN As TextBox
    Friend WithEvents c1dTU_NGAY As C1.Win.C1Input.C1DateEdit
    Friend WithEvents cmbID_DV As TELDARA.Dictionary.DonViComboList
    Friend WithEvents c1dDEN_NGAY As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents c1gBangTinhThueThuNhapChiTiet As TELDARA.Controls.GridControl
    Friend WithEvents Label15 As Label
    Friend WithEvents txtDIEN_GIAI As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents btnTinhThueThuNhap As TELDARA.Controls.ButtonControl
    Friend WithEvents chkShowSubTotals As TELDARA.Controls.CheckBoxControl
    Friend WithEvents btnExportExcel As TELDARA.Controls.ButtonControl
    Friend WithEvents Panel1 As Panel
    Friend WithEvents optLuongCongTrinh As TELDARA.Controls.RadioOptionControl
    Friend WithEvents optLuongSanXuat As TELDARA.Controls.RadioOptionControl
End Class
