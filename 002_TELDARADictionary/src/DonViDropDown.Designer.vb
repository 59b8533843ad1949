Imports TELDARA.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DonViDropDown
    Inherits DropDownControl

End Class
