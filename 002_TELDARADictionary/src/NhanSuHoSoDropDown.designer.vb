<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NhanSuHoSoDropDown
    Inherits TELDARA.Controls.DropDownControl

End Class
