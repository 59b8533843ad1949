' Routes key presses on the form: F12 and Escape call the two button click handlers directly, and
' every other key goes to the inherited ProcessKeyDown.
Partial Class frmTinh_Luong
    Inherits TELDARA.CoreLib.FormBase16

    Private Sub frmTinh_Luong_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F12 Then
            BtnTinh_Luong_Click(BtnTinh_Luong, e)
        ElseIf e.KeyCode = Keys.Escape Then
            BtnHuy_Bo_Click(BtnHuy_Bo, e)
        Else
            ' The cast holds because this handler is wired to MyBase.KeyDown, so the sender is the
            ' form itself.
            ProcessKeyDown(CType(sender, System.Windows.Forms.Form), e)
        End If
    End Sub
End Class
