<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RadioOptionControl
    Inherits System.Windows.Forms.RadioButton

End Class
