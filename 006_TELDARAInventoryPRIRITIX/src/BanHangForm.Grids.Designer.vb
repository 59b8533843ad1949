Partial Public Class BanHangForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnCheckCongNo As System.Windows.Forms.Button
    Friend WithEvents btnCheckUngTruoc As System.Windows.Forms.Button
    Friend WithEvents c1nUngTruoc As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents c1nChiPhiKhac As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblMAYTP As System.Windows.Forms.Label
    Friend WithEvents c1ddMA_YTP As TELDARA.Dictionary.YeuToPhiDropDown

    Private WithEvents cmbID_TT As TELDARA.Dictionary.TienTeComboList
    Private WithEvents cmbTen_tinh As TELDARA.Controls.ComboListControl
    Private WithEvents c1gPSCT As TELDARA.Controls.GridControl
    Private WithEvents c1gPSCK As TELDARA.Controls.GridControl
    Private WithEvents c1gPSVAT As TELDARA.Controls.GridControl
    Private WithEvents c1gSubtotal As TELDARA.Controls.GridControl
    Private WithEvents cmbCachTinhGia As TELDARA.Controls.ComboListControl
End Class
