<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TextControl
	Inherits C1.Win.C1Input.C1TextBox

End Class
