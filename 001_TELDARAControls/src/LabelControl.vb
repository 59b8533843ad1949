''' <summary>
''' A Label subclass that adds no members of its own.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class LabelControl
    Inherits Label
End Class
