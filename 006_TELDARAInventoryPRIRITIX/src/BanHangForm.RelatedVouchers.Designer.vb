Partial Class BanHangForm
    Inherits TELDARA.CoreLib.FormBase16

    Private WithEvents ItemGrid As TELDARA.Controls.GridControl
    Friend WithEvents btnCreateChungTuThanhToan As System.Windows.Forms.ToolStripButton
    Friend WithEvents tpgChungTuLienQuan As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents c1gChungTuLienQuan As TELDARA.Controls.GridControl
    Friend WithEvents cmbRefTransType As TELDARA.Controls.ComboBoxControl
    Friend WithEvents LabelControl1 As TELDARA.Controls.LabelControl
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTEN_LOAI_CT As TELDARA.Controls.TextControl
    Friend WithEvents LabelLoaiChungTu As System.Windows.Forms.Label
    Friend WithEvents lnkOpenRef As System.Windows.Forms.LinkLabel
    Friend WithEvents txtGHI_CHU As TELDARA.Controls.TextControl
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents OptionTableLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents StatusTableLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lnkRefInvoiceNo As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkInvoiceNo As System.Windows.Forms.LinkLabel
    Friend WithEvents LabelControl2 As TELDARA.Controls.LabelControl
    Friend WithEvents cmbTransStatus As TELDARA.Controls.ComboBoxControl
    Friend WithEvents lblInvoiceStatus As TELDARA.Controls.LabelControl
    Friend WithEvents lblRefInvoiceStatus As TELDARA.Controls.LabelControl
    Friend WithEvents lnkAttachment As TELDARA.CoreSystem.AttachmentLinkLabel
    Friend WithEvents btnChonDichDanh As TELDARA.Controls.ButtonControl
    Friend WithEvents cmbPhuongThucThanhToan As TELDARA.Controls.ComboListControl
    Friend WithEvents cmbNghiepVu As TELDARA.Dictionary.NghiepVuComboList
    Friend WithEvents txtTEN_NVU As TELDARA.Controls.TextControl
End Class
