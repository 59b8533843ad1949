<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class NumericControl
	Inherits C1.Win.C1Input.C1NumericEdit

End Class
