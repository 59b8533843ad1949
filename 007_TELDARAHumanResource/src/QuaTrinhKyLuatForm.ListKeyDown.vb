' Removes the current row of the list grid when F8 or Delete is pressed, but only while the grid
' allows both editing and deleting and neither Ctrl nor Shift is held. Unsaved rows go at once;
' saved rows go only after a Yes/No prompt. Any error is logged, not rethrown.
Imports TELDARA.CoreLib
Imports C1.Win.C1Command
Imports TELDARA.Controls
Imports TELDARA.CoreSystem
Imports TELDARA.ExcelHelper
Imports C1.C1Excel
Imports TELDARA.Report
Imports C1.Win.C1Report
Imports TELDARA.LogManager
Imports C1.Win.C1FlexGrid
Imports TELDARA.HumanResource.DanhMuc

Partial Public Class QuaTrinhKyLuatForm
    Inherits TELDARA.CoreLib.FormBase16

#Region " Các function sự kiện "


#End Region


    Private Sub gridNhanVien_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles c1gDanhSach.KeyDown
        Try
            If c1gDanhSach.AllowEditing Then
                If c1gDanhSach.AllowDelete Then
                    ' The Ctrl and Shift checks keep modified F8 or Delete presses from deleting
                    ' rows.
                    If Not e.Control Then
                        If Not e.Shift Then
                            If e.KeyCode = Keys.F8 Or e.KeyCode = Keys.Delete Then
                                ' OrElse matters here: a DBNull ID is never compared with 0. A
                                ' null or 0 ID (a row never saved) is removed at once; a saved
                                ' row's nonzero ID asks for confirmation.
                                If IsDBNull(c1gDanhSach(c1gDanhSach.Row, "ID")) OrElse c1gDanhSach(c1gDanhSach.Row, "ID") = 0 Then
                                    ' Only unsaved rows are cleared of all data and formatting
                                    ' before removal.
                                    c1gDanhSach.Rows(c1gDanhSach.Row).Clear(ClearFlags.All)
                                    c1gDanhSach.RemoveItem(c1gDanhSach.Row)
                                    ' After removal, Row refers to whichever row took the removed
                                    ' row's place, so focus moves to that row's HoTen cell.
                                    c1gDanhSach.Select(c1gDanhSach.Row, c1gDanhSach.Cols("HoTen").Index)
                                Else
                                    ' Button2 (No) is the default, so pressing Enter on the prompt
                                    ' keeps the row.
                                    If MessageBoxEx.Show(CStr("Bạn có muốn xóa " & c1gDanhSach(c1gDanhSach.Row, "HoTen") & " khỏi " & LblQT_Daotao.Text & " ?" & " " & LANG.Items("Message.DoYouWantToDeleteRecord") & ""), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
                                        c1gDanhSach.RemoveItem(c1gDanhSach.Row)
                                        c1gDanhSach.Select(c1gDanhSach.Row, c1gDanhSach.Cols("HoTen").Index)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' The exception is written to the log under this handler's name and then swallowed.
            TELDARA.LogManager.LogManager.WriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub

End Class
