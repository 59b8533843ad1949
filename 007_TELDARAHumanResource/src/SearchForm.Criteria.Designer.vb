Partial Class SearchForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnRegister As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents lstCondition As System.Windows.Forms.ListBox
    Friend WithEvents txtValue2 As System.Windows.Forms.TextBox
    Friend WithEvents txtValue1 As System.Windows.Forms.TextBox
    Friend WithEvents cmbAddConditional As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbFOprName As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbFName As TELDARA.Controls.BitsComboBox
    Friend WithEvents btnAddLst As System.Windows.Forms.Button
    Friend WithEvents btnClearAll As System.Windows.Forms.Button
    Friend WithEvents btnRemoveLst As System.Windows.Forms.Button
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtkeysearch As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents tolt1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkChinhXac_Sau As System.Windows.Forms.CheckBox
    Friend WithEvents chkChinhXac_Truoc As System.Windows.Forms.CheckBox
End Class
