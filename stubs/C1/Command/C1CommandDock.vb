' Stand-in for ComponentOne C1Command (C1.Win.C1Command): C1CommandDock, the strip that holds
' tool bars at a side of its container, and C1CommandLink, a link of a command in a menu or bar.
Imports System.ComponentModel

Namespace C1.Win.C1Command

    Public Class C1CommandDock
        Inherits Panel
        Implements ISupportInitialize

        ''' <summary>Number the designer gives the dock among the form's command objects.</summary>
        Public Property Id As Integer

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class C1CommandLink
        Inherits Component
    End Class

End Namespace
