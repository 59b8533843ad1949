Imports C1.Win.C1List
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LoaiChungTuComboList
    Inherits TELDARA.Controls.ComboListControl

End Class
