''' <summary>The program's search text box (007 uses it).</summary>
Public Class SearchBox
    Inherits System.Windows.Forms.TextBox

    Public Enum enmBorderStyleControl As Integer
        None = 0
        FixedSingle = 1
        Fixed3D = 2
    End Enum

    Public Property BorderStyleControl As enmBorderStyleControl
        Get
            Return CType(CInt(BorderStyle), enmBorderStyleControl)
        End Get
        Set(value As enmBorderStyleControl)
            BorderStyle = CType(CInt(value), System.Windows.Forms.BorderStyle)
        End Set
    End Property
End Class
