' Part of the ComponentOne stand-ins (stubs/C1): the small button drawn at the right edge of the
' drop-down editors (C1DropDownControl and its subclasses, C1Combo).
Namespace C1

    Friend Enum EditButtonKind
        DropDown
        Up
        Down
        Modal
    End Enum

    Friend Class EditButton
        Inherits Control
        Private ReadOnly _kind As EditButtonKind
        Private _pressed As Boolean

        Friend Sub New(kind As EditButtonKind)
            _kind = kind
            SetStyle(ControlStyles.Selectable, False)
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
            BackColor = SystemColors.Control
            Cursor = Cursors.Default
            Width = 17
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            _pressed = True : Invalidate()
        End Sub
        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            _pressed = False : Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim r As Rectangle = ClientRectangle
            Dim st As ButtonState = If(_pressed, ButtonState.Pushed, ButtonState.Normal)
            Select Case _kind
                Case EditButtonKind.DropDown
                    ControlPaint.DrawComboButton(e.Graphics, r, st)
                Case EditButtonKind.Up
                    ControlPaint.DrawScrollButton(e.Graphics, r, ScrollButton.Up, st)
                Case EditButtonKind.Down
                    ControlPaint.DrawScrollButton(e.Graphics, r, ScrollButton.Down, st)
                Case Else
                    ControlPaint.DrawButton(e.Graphics, r, st)
                    TextRenderer.DrawText(e.Graphics, "...", Font, r, SystemColors.ControlText,
                                          TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            End Select
        End Sub
    End Class

End Namespace
