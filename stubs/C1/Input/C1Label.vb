' Stand-in for ComponentOne C1Input (C1.Win.C1Input): C1Label, a plain label, and RadioButton, a
' radio button with the look settings the forms' designers set.
Namespace C1.Win.C1Input

    Public Class C1Label
        Inherits Label
    End Class

    Public Enum RadioButtonStyle
        System = 0
        Office2007Blue = 1
        Office2010Blue = 2
    End Enum

    Public Class RadioButton
        Inherits System.Windows.Forms.RadioButton
        Implements System.ComponentModel.ISupportInitialize

        ''' <summary>The designers' BeginInit/EndInit: nothing to defer.</summary>
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
        ''' <summary>Look settings kept for the designer; the button draws as a standard one.</summary>
        Public Property FillColor As Color = Color.Transparent
        Public Property ShowFocusRectangle As Boolean = True
        Public Property StateCycling As Boolean
        Public Property StyleEx As RadioButtonStyle = RadioButtonStyle.System
    End Class

End Namespace
