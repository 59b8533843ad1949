<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class KhoDropDown

End Class
