''' <summary>The program's push button: a standard Button (002 and 007 use it), with the designers' BeginInit/EndInit.</summary>
Public Class ButtonControl
    Inherits System.Windows.Forms.Button
    Implements System.ComponentModel.ISupportInitialize

    Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
    End Sub
End Class
