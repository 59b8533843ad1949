' Lets the user delete the current row of GridChiTiet with F8 or Delete, asking for confirmation
' only when the row already has an ID.
Imports TELDARA.CoreSystem
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.Report
Imports C1.Win.C1FlexGrid

Partial Public Class QuaTrinhKhamSucKhoeForm
    Inherits FormBase16

    Private Sub QuaTrinhKhamSucKhoeForm_PreviewKeyDown(sender As Object, e As KeyEventArgs) Handles GridChiTiet.KeyDown
        Try
            If GridChiTiet.AllowDelete Then
                ' Only plain key presses count; Ctrl or Alt combinations, and presses while
                ' another control has focus, do nothing.
                If GridChiTiet.Focused AndAlso Not e.Control AndAlso Not e.Alt Then
                    If e.KeyCode = Keys.F8 Or e.KeyCode = Keys.Delete Then
                        If GridChiTiet.AllowDelete And (e.KeyCode = Keys.F8 Or e.KeyCode = Keys.Delete) Then
                            ' A row whose ID is DBNull or Nothing is removed at once, and OrElse
                            ' skips the second test when the first holds.
                            If IsDBNull(GridChiTiet(GridChiTiet.Row, "ID")) OrElse GridChiTiet(GridChiTiet.Row, "ID") Is Nothing Then
                                GridChiTiet.RemoveItem(GridChiTiet.Row)
                            ElseIf ShowMessageBox("Ngày khám: " & GridChiTiet(GridChiTiet.Row, "NgayKham") & " - Nhân viên: " & txtHoTen.Text & "." & vbCrLf & "Có chắc xóa dòng chọn?" & " (Y/N)", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                                ' Removed only on Yes; the dialog's default is its second button,
                                ' No.
                                GridChiTiet.RemoveItem(GridChiTiet.Row)
                            Else
                                ' Declining keeps the same cell selected.
                                GridChiTiet.Select(GridChiTiet.Row, GridChiTiet.Col)
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Errors are logged under this handler's name and not rethrown.
            LogException(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub

End Class
