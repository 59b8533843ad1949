' Stand-in for ComponentOne C1SuperTooltip (C1.Win.C1SuperTooltip): tool tips for controls, shown
' by a standard ToolTip with the text given to SetToolTip.
Imports System.ComponentModel

Namespace C1.Win.C1SuperTooltip

    Public Class C1SuperTooltip
        Inherits Component

        Private ReadOnly _tip As New ToolTip()

        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            Me.New()
            container?.Add(Me)
        End Sub

        Public Property Font As Font
        Public Property RightToLeft As RightToLeft = RightToLeft.Inherit

        Public Sub SetToolTip(control As Control, text As String)
            _tip.SetToolTip(control, text)
        End Sub
        Public Function GetToolTip(control As Control) As String
            Return _tip.GetToolTip(control)
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _tip.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
