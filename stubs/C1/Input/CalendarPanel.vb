' Part of the ComponentOne C1Input stand-in (stubs/C1): the month calendar that C1DateEdit drops
' down. Drawn here because Mono's MonthCalendar leaves the day numbers out.
Imports System.Globalization

Namespace C1.Win.C1Input

    Friend Class CalendarPanel
        Inherits Control

        Private _month As DateTime
        Private _selected As DateTime
        Private Const CellW As Integer = 26, CellH As Integer = 18, HeadH As Integer = 40

        Friend Property DayNameLength As Integer
        Friend Event DatePicked(d As DateTime)
        Friend Event Cancelled()

        Friend Sub New(selected As DateTime)
            _selected = selected.Date
            _month = New DateTime(selected.Year, selected.Month, 1)
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.Selectable, True)
            BackColor = SystemColors.Window
            Size = New Size(CellW * 7 + 2, HeadH + CellH * 6 + 2)
        End Sub

        Private Function FirstShown() As DateTime
            Dim off As Integer = (7 + (_month.DayOfWeek - CultureInfo.CurrentCulture.DateTimeFormat.FirstDayOfWeek)) Mod 7
            Return _month.AddDays(-off)
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            Dim dtf As DateTimeFormatInfo = CultureInfo.CurrentCulture.DateTimeFormat
            g.FillRectangle(SystemBrushes.ActiveCaption, 0, 0, Width, 20)
            Using sf As New StringFormat() With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                g.DrawString("◀", Font, SystemBrushes.ActiveCaptionText, New RectangleF(0, 0, 20, 20), sf)
                g.DrawString("▶", Font, SystemBrushes.ActiveCaptionText, New RectangleF(Width - 20, 0, 20, 20), sf)
                g.DrawString(_month.ToString("MMMM yyyy", CultureInfo.CurrentCulture), Font, SystemBrushes.ActiveCaptionText, New RectangleF(20, 0, Width - 40, 20), sf)
                For i As Integer = 0 To 6
                    Dim dn As String = dtf.AbbreviatedDayNames((i + dtf.FirstDayOfWeek) Mod 7)
                    If DayNameLength > 0 AndAlso dn.Length > DayNameLength Then dn = dn.Substring(0, DayNameLength)
                    g.DrawString(dn, Font, SystemBrushes.GrayText, New RectangleF(1 + i * CellW, 20, CellW, 20), sf)
                Next
                Dim d As DateTime = FirstShown()
                For k As Integer = 0 To 41
                    Dim rc As New Rectangle(1 + (k Mod 7) * CellW, HeadH + (k \ 7) * CellH, CellW, CellH)
                    Dim fore As Color = If(d.Month = _month.Month, SystemColors.WindowText, SystemColors.GrayText)
                    If d = _selected Then
                        g.FillRectangle(SystemBrushes.Highlight, rc)
                        fore = SystemColors.HighlightText
                    End If
                    If d = DateTime.Today Then g.DrawRectangle(Pens.Red, rc.X, rc.Y, rc.Width - 1, rc.Height - 1)
                    Using b As New SolidBrush(fore)
                        g.DrawString(d.Day.ToString(), Font, b, rc, sf)
                    End Using
                    d = d.AddDays(1)
                Next
            End Using
            ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Y < 20 Then
                If e.X < 20 Then _month = _month.AddMonths(-1) : Invalidate()
                If e.X > Width - 20 Then _month = _month.AddMonths(1) : Invalidate()
            ElseIf e.Y >= HeadH Then
                Dim k As Integer = ((e.Y - HeadH) \ CellH) * 7 + Math.Min(6, (e.X - 1) \ CellW)
                If k >= 0 AndAlso k < 42 Then RaiseEvent DatePicked(FirstShown().AddDays(k))
            End If
        End Sub

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Return keyData = Keys.Left OrElse keyData = Keys.Right OrElse keyData = Keys.Up OrElse keyData = Keys.Down OrElse keyData = Keys.Enter OrElse keyData = Keys.Escape OrElse MyBase.IsInputKey(keyData)
        End Function
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            Dim delta As Integer = 0
            Select Case e.KeyCode
                Case Keys.Left : delta = -1
                Case Keys.Right : delta = 1
                Case Keys.Up : delta = -7
                Case Keys.Down : delta = 7
                Case Keys.Enter : RaiseEvent DatePicked(_selected) : Return
                Case Keys.Escape : RaiseEvent Cancelled() : Return
                Case Else : Return
            End Select
            _selected = _selected.AddDays(delta)
            _month = New DateTime(_selected.Year, _selected.Month, 1)
            Invalidate()
        End Sub
    End Class

End Namespace
