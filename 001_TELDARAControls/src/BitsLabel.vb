''' <summary>The program's label (added with the base libraries; 007 uses it): a Label.</summary>
Public Class BitsLabel
    Inherits System.Windows.Forms.Label
End Class
