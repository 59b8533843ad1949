''' <summary>Settings the HR part's (007) designers give the text box, and members its code calls.</summary>
Partial Public Class BitsTextBox

    ' Kept as the designers set them; the control's drawing and loading do not depend on them.
    Public Property Filter As Object
    Public Property ScreenId As String
    Public Property SuppressCheck As Boolean

End Class
