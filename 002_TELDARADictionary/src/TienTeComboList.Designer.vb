<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TienTeComboList
    Inherits TELDARA.Controls.ComboListControl

End Class
