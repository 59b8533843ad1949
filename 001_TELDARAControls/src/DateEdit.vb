''' <summary>The program's date editor under its short name (007 uses it): a C1DateEdit.</summary>
Public Class DateEdit
    Inherits C1.Win.C1Input.C1DateEdit
End Class
