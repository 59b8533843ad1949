Namespace CoreLib

    ''' <summary>A prompt for one line of text (masked for passwords); Ask returns Nothing when cancelled.</summary>
    Friend Class InputForm
        Inherits Form

        Private ReadOnly m_Text As New TextBox()

        Private Sub New(ByVal prompt As String, ByVal value As String, ByVal isPassword As Boolean)
            Text = App.ProductName
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            MaximizeBox = False
            MinimizeBox = False
            ClientSize = New Size(380, 130)
            Dim lbl As New Label With {.Text = prompt, .Location = New Point(10, 8), .Size = New Size(360, 48)}
            m_Text.Location = New Point(10, 60)
            m_Text.Width = 360
            m_Text.Text = value
            m_Text.UseSystemPasswordChar = isPassword
            Dim ok As New Button With {.Text = "Đồng ý", .DialogResult = DialogResult.OK, .Location = New Point(210, 95)}
            Dim cancel As New Button With {.Text = "Hủy", .DialogResult = DialogResult.Cancel, .Location = New Point(295, 95)}
            Controls.AddRange(New Control() {lbl, m_Text, ok, cancel})
            AcceptButton = ok
            CancelButton = cancel
        End Sub

        Public Shared Function Ask(ByVal prompt As String, ByVal value As String, ByVal isPassword As Boolean) As String
            Using f As New InputForm(prompt, value, isPassword)
                If f.ShowDialog(Form.ActiveForm) <> DialogResult.OK Then Return Nothing
                Return f.m_Text.Text
            End Using
        End Function

    End Class

End Namespace
