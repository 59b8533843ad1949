' Stand-in for ComponentOne C1Input (C1.Win.C1Input.C1Button): a plain button.
Namespace C1.Win.C1Input

    Public Class C1Button
        Inherits Button
    End Class

End Namespace
