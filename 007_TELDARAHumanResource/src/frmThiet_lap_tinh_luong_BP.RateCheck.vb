' Keeps a fixed set of txtC text boxes on this form numeric: when focus leaves one, its text is
' blanked if IsNumeric rejects it.
Partial Public Class frmThiet_lap_tinh_luong_BP
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Takes the control that lost focus as sender, so one method serves every listed box; a sender
    ''' whose Name matches no Case is left unchanged.
    ''' </summary>
    Private Sub txtC_Leave(sender As Object, e As EventArgs)
        ' Name is read late-bound from the Object sender, so sender must expose a Name member.
        Dim ID_Column As String = sender.Name.ToString
        Select Case ID_Column
            Case txtC1.Name
                ' IsNumeric keeps text such as "12.5" or " 3 ", while "12a" fails and the box is
                ' emptied.
                If Not IsNumeric(txtC1.Text) Then txtC1.Text = ""
            Case txtC2.Name
                If Not IsNumeric(txtC2.Text) Then txtC2.Text = ""
            Case txtC3.Name
                If Not IsNumeric(txtC3.Text) Then txtC3.Text = ""
            Case txtC4.Name
                If Not IsNumeric(txtC4.Text) Then txtC4.Text = ""
            Case txtc6.Name
                If Not IsNumeric(txtc6.Text) Then txtc6.Text = ""
            Case txtC7.Name
                If Not IsNumeric(txtC7.Text) Then txtC7.Text = ""
            Case txtC8.Name
                If Not IsNumeric(txtC8.Text) Then txtC8.Text = ""
            Case txtC9.Name
                If Not IsNumeric(txtC9.Text) Then txtC9.Text = ""
            Case txtC10.Name
                If Not IsNumeric(txtC10.Text) Then txtC10.Text = ""
            Case txtC11.Name
                If Not IsNumeric(txtC11.Text) Then txtC11.Text = ""
            Case txtC12.Name
                If Not IsNumeric(txtC12.Text) Then txtC12.Text = ""
            Case txtC13.Name
                If Not IsNumeric(txtC13.Text) Then txtC13.Text = ""
            Case txtC14.Name
                If Not IsNumeric(txtC14.Text) Then txtC14.Text = ""
            Case txtC15.Name
                If Not IsNumeric(txtC15.Text) Then txtC15.Text = ""
            Case txtC16.Name
                If Not IsNumeric(txtC16.Text) Then txtC16.Text = ""
            Case txtC17.Name
                If Not IsNumeric(txtC17.Text) Then txtC17.Text = ""
            Case txtC18.Name
                ' The box is cleared rather than reverted, so any earlier valid value in it is
                ' lost.
                If Not IsNumeric(txtC18.Text) Then txtC18.Text = ""
        End Select

    End Sub

End Class
