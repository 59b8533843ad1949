<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NguonLucDropDown

End Class
