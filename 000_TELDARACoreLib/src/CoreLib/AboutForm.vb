Namespace CoreLib

    ''' <summary>The "about" window the controls' designer verbs open: product name and version.</summary>
    Public Class AboutForm
        Inherits Form

        Public Sub New()
            Text = App.ProductName
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterScreen
            MaximizeBox = False
            MinimizeBox = False
            ClientSize = New Size(320, 110)
            Dim asm As Reflection.Assembly = GetType(AboutForm).Assembly
            Controls.Add(New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter,
                                         .Text = App.ProductName & vbCrLf & asm.GetName().Version.ToString()})
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
            Controls.Add(ok)
            AcceptButton = ok
        End Sub

    End Class

End Namespace
