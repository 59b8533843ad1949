''' <summary>Settings the HR part's (007) designers give the check box, and members its code calls.</summary>
Partial Public Class BitsCheckBox

    ' Kept as the designers set them; the control's drawing and loading do not depend on them.
    Public Property CheckedBackColor As Color
    Public Property FormattingEnabled As Boolean
    Public Property SumValue As Integer

End Class
