''' <summary>The program's push button: a standard Button (added with the base libraries; 002 and 007 use it).</summary>
Public Class ButtonControl
    Inherits System.Windows.Forms.Button
End Class
