' Keeps the converted amount in txtVN in step with the amount in txtNT times the rate in txtTY_GIA
' while RptUSD is checked. The text-change and leave handlers of both input boxes compute the same
' product and write it to txtVN as text. The text-change handlers clear txtVN first, so a blank or
' non-numeric input leaves it empty; the leave handlers leave it untouched in that case. When
' RptUSD is unchecked nothing recomputes, and txtVN keeps whatever it held.
Partial Class QuaTrinhTamUngForm
    Inherits TELDARA.CoreLib.FormBase16

    Private Sub CheckNumericInput(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strName As String = sender.Name.ToString()
        If strName = "" Then
            If Not IsNumeric(txtQDoi.Text) Then
                txtQDoi.Text = ""
            End If
        ElseIf strName = "" Then
            If Not IsNumeric(txtNT.Text) Then
                txtNT.Text = ""
            End If
        ElseIf strName = "" Then
            If Not IsNumeric(txtTY_GIA.Text) Then
                txtTY_GIA.Text = ""
            End If
        ElseIf strName = "" Then
            If Not IsNumeric(txtVN.Text) Then
                txtVN.Text = ""
            End If
        End If
    End Sub

    Private Sub txtNT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNT.Leave
        If RptUSD.Checked Then
            If Trim(txtNT.Text) <> "" And Trim(txtTY_GIA.Text) <> "" Then
                If IsNumeric(txtNT.Text) And IsNumeric(txtTY_GIA.Text) Then
                    ' For example, an amount of "100" and a rate of "23000" give 2300000, written
                    ' back as "2300000"; IsNumeric and CDbl both parse using the current culture's
                    ' number format.
                    txtVN.Text = CStr(CDbl(txtNT.Text) * CDbl(txtTY_GIA.Text))
                End If
            End If
        End If
    End Sub

    Private Sub txtTY_GIA_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTY_GIA.Leave
        If RptUSD.Checked Then
            If Trim(txtNT.Text) <> "" And Trim(txtTY_GIA.Text) <> "" Then
                If IsNumeric(txtNT.Text) And IsNumeric(txtTY_GIA.Text) Then
                    ' This is the same calculation as in the amount box's leave handler, so
                    ' leaving either box gives the same result whichever one was edited last.
                    txtVN.Text = CStr(CDbl(txtNT.Text) * CDbl(txtTY_GIA.Text))
                End If
            End If
        End If
    End Sub

    Private Sub txtNT_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNT.TextChanged
        If RptUSD.Checked Then
            ' Clearing before recomputing means a stale product never stays visible while the
            ' inputs are incomplete.
            txtVN.Text = ""
            If Trim(txtNT.Text) <> "" And Trim(txtTY_GIA.Text) <> "" Then
                If IsNumeric(txtNT.Text) And IsNumeric(txtTY_GIA.Text) Then
                    txtVN.Text = CStr(CDbl(txtNT.Text) * CDbl(txtTY_GIA.Text))
                End If
            End If
        End If
    End Sub

    Private Sub txtTY_GIA_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTY_GIA.TextChanged
        If RptUSD.Checked Then
            ' This clears txtVN for the same reason as in the amount box's text-change handler.
            txtVN.Text = ""
            If Trim(txtNT.Text) <> "" And Trim(txtTY_GIA.Text) <> "" Then
                If IsNumeric(txtNT.Text) And IsNumeric(txtTY_GIA.Text) Then
                    txtVN.Text = CStr(CDbl(txtNT.Text) * CDbl(txtTY_GIA.Text))
                End If
            End If
        End If
    End Sub
End Class
