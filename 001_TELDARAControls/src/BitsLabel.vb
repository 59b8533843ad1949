''' <summary>The program's label (007 uses it): a Label.</summary>
Public Class BitsLabel
    Inherits System.Windows.Forms.Label
End Class
