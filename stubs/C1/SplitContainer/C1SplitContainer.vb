' Stand-in for ComponentOne C1SplitContainer (C1.Win.C1SplitContainer): a container of panels
' (C1SplitterPanel); the forms declare them and place controls in them.
Imports System.ComponentModel

Namespace C1.Win.C1SplitContainer

    Public Class C1SplitterPanel
        Inherits Panel
    End Class

    Public Class C1SplitContainer
        Inherits Panel
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
