Partial Class HoSoForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents tabCtrlMain As C1.Win.C1Command.C1DockingTab
    Friend WithEvents c1tpgDanhSach As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents grpFilter As System.Windows.Forms.GroupBox
    Friend WithEvents grpF1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents dtpToDateTK As C1.Win.C1Input.C1DateEdit
    Friend WithEvents dtpFromDateTK As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents grpF4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents cmbFNgoai_ngu As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents cmbFChuyen_mon As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents cmbFVan_hoa As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents grpF3 As System.Windows.Forms.GroupBox
    Friend WithEvents cboLiveWardTK As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents cboLiveDistrictTK As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label59 As System.Windows.Forms.Label

End Class
