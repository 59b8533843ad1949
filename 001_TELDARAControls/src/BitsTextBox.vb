''' <summary>The program's plain text box with its own border setting (007 uses it).</summary>
Public Class BitsTextBox
    Inherits System.Windows.Forms.TextBox

    Public Enum enmBorderStyle As Integer
        None = 0
        FixedSingle = 1
        Fixed3D = 2
    End Enum

    ''' <summary>The text box's border under the program's names.</summary>
    Public Shadows Property BorderStyle As enmBorderStyle
        Get
            Return CType(CInt(MyBase.BorderStyle), enmBorderStyle)
        End Get
        Set(value As enmBorderStyle)
            MyBase.BorderStyle = CType(CInt(value), System.Windows.Forms.BorderStyle)
        End Set
    End Property

    Public Property TextBoxBorderStyle As enmBorderStyle
        Get
            Return BorderStyle
        End Get
        Set(value As enmBorderStyle)
            BorderStyle = value
        End Set
    End Property
End Class
