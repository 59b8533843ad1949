<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TaiKhoanComboList
    Inherits TELDARA.Controls.ComboListControl

End Class
