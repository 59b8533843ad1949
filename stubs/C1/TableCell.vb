' Part of the ComponentOne stand-ins (stubs/C1): the text boxes (C1TextBox and its subclasses, C1Combo)
' in a TableLayoutPanel cell under Mono.
Namespace C1

    Friend Module TableCell
        ''' <summary>
        ''' A box that fills a table cell spanning several columns leaves its width to them. Mono's TableLayout
        ''' sizes a panel's Percent columns only after its AutoSize ones, and a text box by its own width (not by
        ''' its text), so such a box put its whole width into the AutoSize columns it spans and left little to the
        ''' Percent columns beside it; Mono's autoscale then took the widths so laid out as the boxes' own.
        ''' </summary>
        Friend Sub LeaveWidth(box As Control)
            Dim table As TableLayoutPanel = TryCast(box.Parent, TableLayoutPanel)
            If box.Dock = DockStyle.Fill AndAlso table IsNot Nothing AndAlso table.GetColumnSpan(box) > 1 Then box.SetBounds(0, 0, 0, 0, BoundsSpecified.Width)
        End Sub
    End Module

End Namespace
