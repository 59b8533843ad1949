' Deletes the grid's current row when F8 or Delete is pressed while the grid has focus, asking for
' confirmation only when the row's checked cell holds a value; any exception goes to
' frmErrorAddNew with the module label.
Imports TELDARA.CoreLib
Partial Public Class frmDonGiaLuongMem
    Inherits FormBase16

    Private Sub frmDonGiaLuongMem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            If c1gDanhSach.Focused And (e.KeyCode = Keys.F8 Or e.KeyCode = Keys.Delete) Then

                Dim i As Integer = 0
                ' A null or DBNull cell means the row is removed without asking.
                If Not IsDBNull(c1gDanhSach(c1gDanhSach.Row, "")) AndAlso c1gDanhSach(c1gDanhSach.Row, "") IsNot Nothing Then
                    If CoreLib.CoreSystem.MsgBox("" & c1gDanhSach(c1gDanhSach.Row, "") & "" & "" & objLanguage("") & "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
                        c1gDanhSach.RemoveItem(c1gDanhSach.Row)
                    Else
                        ' Declining keeps the row and reselects the current cell.
                        c1gDanhSach.Select(c1gDanhSach.Row, c1gDanhSach.Col)
                    End If
                Else
                    c1gDanhSach.RemoveItem(c1gDanhSach.Row)
                End If
            End If
        Catch ex As Exception
            frmErrorAddNew.AddNewError(lblModule_Name, ex)
        End Try
    End Sub
End Class
