''' <summary>Settings the HR part's (007) designers give the date picker, and members its code calls.</summary>
Partial Public Class DateTimePicker

    ' Kept as the designers set them; the control's drawing and loading do not depend on them.
    Public Property CalendarAlign As HorizontalAlignment
    Public Property CalendarFromTodayOfset As Integer
    Public Property CalenderOffset As Size
    Public Property CalenderShowAnimate As Boolean
    Public Property CalenderShowCloseButton As Boolean
    Public Property IncreaseDayChangingSpeedFactor As Integer
    Public Property MaxLength As Integer
    Public Property MaximumDatePicker As Object
    Public Property MinimumDatePicker As Object
    Public Property NullText As String
    Public Property Required As Boolean
    Public Property SuppressCheck As Boolean
    Public Property TextValue As String
    Public Property ValueDay As Integer
    Public Property ValueDayOfWeek As Integer
    Public Property ValueMonth As Integer
    Public Property ValueYear As Integer

End Class
