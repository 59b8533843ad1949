Imports TELDARA.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DonViComboList
    Inherits ComboListControl

End Class
