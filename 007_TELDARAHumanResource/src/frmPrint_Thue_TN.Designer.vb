Partial Class frmPrint_Thue_TN
    Inherits TELDARA.CoreLib.FormBase16

    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlPeriod As Panel
    Friend WithEvents lblMonth As Label
    Friend WithEvents cboMonth As TELDARA.Controls.BitsComboBox
    Friend WithEvents lblYear As Label
    Friend WithEvents cboYear As TELDARA.Controls.BitsComboBox
    Friend WithEvents grpOptions As GroupBox
    Friend WithEvents rdoOption1 As RadioButton
    Friend WithEvents rdoOption2 As RadioButton
    Friend WithEvents rdoOption3 As RadioButton
    Friend WithEvents rdoOption4 As RadioButton
    Friend WithEvents rdoOption5 As RadioButton
    Friend WithEvents rdoOption6 As RadioButton
    Friend WithEvents rdoOption7 As RadioButton
    Friend WithEvents lblCaption As Label
    Friend WithEvents grdData As TELDARA.Controls.GridControl
    Friend WithEvents imglListButtonGrid As ImageList
    Friend WithEvents cmdAction1 As Button
    Friend WithEvents cmdAction2 As Button
    Friend WithEvents cmdAction3 As Button
    Friend WithEvents cmdAction4 As Button

End Class
