''' <summary>The program's check box with its own border setting (007 uses it).</summary>
Public Class BitsCheckBox
    Inherits System.Windows.Forms.CheckBox

    Public Enum enmBorderStyle As Integer
        None = 0
        FixedSingle = 1
    End Enum

    Private _borderStyle As enmBorderStyle = enmBorderStyle.None

    ''' <summary>FixedSingle draws a one-pixel frame round the box.</summary>
    Public Property BorderStyle As enmBorderStyle
        Get
            Return _borderStyle
        End Get
        Set(value As enmBorderStyle)
            _borderStyle = value
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        If _borderStyle = enmBorderStyle.FixedSingle Then ControlPaint.DrawBorder(e.Graphics, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
    End Sub
End Class
