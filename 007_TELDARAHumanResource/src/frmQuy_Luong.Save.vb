' Handles deleting, validating and saving rows of a fund grid on this form. The key handler
' removes the current row, asking for confirmation only when the row has an ID_Quy. The edit
' validator fills derived amount columns when He_So, Ty_Le or So_Nguoi change and checks Ma_Quy
' for duplicates. Saving commits the open edit, fills missing ID_BP values, and writes the table
' through Record_Save under "Quy_Luong".
Imports TELDARA.HumanResource.NoiTruResource
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.CoreLib.Common.DataHelper
Imports C1.Win.C1FlexGrid

Imports TELDARA.HumanResource.Common.HrmCommon

Partial Public Class frmQuy_Luong
    Inherits FormBase16
    ''' <summary>
    ''' Table whose changes drive saving: the save handler checks it with GetChanges, fills its
    ''' blank ID_BP cells and passes it to Record_Save.
    ''' </summary>
    Private DICdNCs0yjO As DataTable

    ''' <summary>
    ''' Acts on F8 or Delete only while the grid itself has focus.
    ''' </summary>
    Private Sub c1gDanhSach_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _Grid.KeyDown

        Try
            If _Grid.Focused And (e.KeyCode = Keys.F8 Or e.KeyCode = Keys.Delete) Then   'Xóa
                ' A row with no ID_Quy is removed at once; any other row needs a Yes, with No as
                ' the default button.
                If String.IsNullOrEmpty(Convert.ToString(_Grid(_Grid.Row, "ID_Quy"))) OrElse _Grid(_Grid.Row, "ID_Quy") Is Nothing Then
                    _Grid.RemoveItem(_Grid.Row)
                ElseIf UIMsg.Show("Quỹ [" & _Grid(_Grid.Row, "Ma_Quy") & "]" & " - " & Me.Language.Items("msg_Delete") & "?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    _Grid.RemoveItem(_Grid.Row)
                Else
                    ' Answering No keeps the row and reselects the current cell.
                    _Grid.Select(_Grid.Row, _Grid.Col)
                End If
            End If

        Catch ex As Exception
            ' Failures are only logged; the user sees no message.
            My.Application.Log.WriteException(ex)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsb_Save.Click
        Dim fMy As Integer
        Try
            ' Passing False commits the editor's typed value instead of discarding it, and
            ' EndCurrentEdit then ends the current row's edit so GetChanges can see it.
            _Grid.FinishEditing(False)
            Me.BindingContext(DICdNCs0yjO).EndCurrentEdit()
            ' With nothing changed, only the tree is reloaded.
            If DICdNCs0yjO.GetChanges() Is Nothing Then
                UIMsg.ShowInformation("Không có dữ liệu thay đổi!", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                LoadTreeData(TreeView1)
            Else
                ' CheckData returning False stops the save without writing anything.
                If Not CheckData() Then
                    Exit Sub
                End If
                For fMy = 0 To DICdNCs0yjO.Rows.Count - 1
                    ' Deleted rows are skipped because reading a field of a deleted DataRow
                    ' throws.
                    If DICdNCs0yjO.Rows(fMy).RowState <> DataRowState.Deleted Then
                        If String.IsNullOrEmpty(Convert.ToString(DICdNCs0yjO.Rows(fMy)("ID_BP"))) Then
                            DICdNCs0yjO.Rows(fMy)("ID_BP") = m_ID_BP
                        End If
                    End If
                Next

                ' A result above zero counts as success and reloads the grid; zero or less is
                ' reported as no change. Both paths reset the status and reload the tree.
                If Record_Save("Quy_Luong", DICdNCs0yjO, Nothing) > 0 Then
                    UIMsg.ShowInformation("Lưu dữ liệu thành công!", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                    c1gDanhSach_Load()
                Else
                    UIMsg.ShowInformation("Không có dữ liệu thay đổi!", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                End If
                SetStatus(0)
                LoadTreeData(TreeView1)
            End If
        Catch ex As Exception
            ' The error text is shown to the user as well as logged.
            UIMsg.ShowInformation(String.Format("Lỗi: {0}", ex.Message), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            My.Application.Log.WriteException(ex)
        End Try
    End Sub

    Private Sub btnChuyenDuPhong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Chuyen_Quy_Du_Phong()
    End Sub

    Private Sub c1gDanhSach_ValidateEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles _Grid.ValidateEdit
        Dim sColName As String
        ' The column being edited decides which derived cells are recomputed.
        sColName = DirectCast(_Grid.Cols(_Grid.Col).Name.Clone(), String)
        If _Grid.DataTable IsNot Nothing Then
            If sColName = "He_So" Then
                ' A blank Ty_Le becomes 0 before being used as the lookup value.
                If String.IsNullOrEmpty(Convert.ToString(_Grid(_Grid.Row, "Ty_Le"))) Then
                    _Grid(_Grid.Row, "Ty_Le") = 0
                End If
                ' The lookup uses the stored Ty_Le, not the typed He_So, and Thanh_Tien receives
                ' the result as text.
                _Grid(_Grid.Row, "Muc_Luong") = FieldValue(KeyValue(_Grid.DataTable.DefaultView, _Grid(_Grid.Row, "Ty_Le")), 100)
                _Grid(_Grid.Row, "Thanh_Tien") = Convert.ToString(_Grid(_Grid.Row, "Muc_Luong"))
            ElseIf sColName = "Ty_Le" Then
                If String.IsNullOrEmpty(Convert.ToString(_Grid(_Grid.Row, "He_So"))) Then
                    _Grid(_Grid.Row, "He_So") = 0
                End If
                ' Mirrors the He_So case, looking up by the stored He_So.
                _Grid(_Grid.Row, "Muc_Luong") = FieldValue(KeyValue(_Grid.DataTable.DefaultView, _Grid(_Grid.Row, "He_So")), 100)
                _Grid(_Grid.Row, "Thanh_Tien") = Convert.ToString(_Grid(_Grid.Row, "Muc_Luong"))
            ElseIf sColName = "So_Nguoi" Then
                If String.IsNullOrEmpty(Convert.ToString(_Grid(_Grid.Row, "Ty_Le"))) Then
                    _Grid(_Grid.Row, "Ty_Le") = 0
                End If
                ' Blank counts become 0 so the multiplication below has a number.
                If String.IsNullOrEmpty(Convert.ToString(_Grid(_Grid.Row, "So_Nguoi"))) Then
                    _Grid(_Grid.Row, "So_Nguoi") = 0
                End If
                _Grid(_Grid.Row, "Don_Gia") = FieldValue(KeyValue(_Grid.DataTable.DefaultView, _Grid(_Grid.Row, "Ty_Le")), 100)
                ' Thanh_Tien is the number of people being typed (the cell still holds the old one
                ' here) times the looked-up Don_Gia. For example, 2 × 150 gives 300.
                _Grid(_Grid.Row, "Thanh_Tien") = Val(_Grid.Editor.Text) * _Grid(_Grid.Row, "Don_Gia")
            ElseIf sColName = "Ma_Quy" Then
                ' Only Ma_Quy edits are checked for duplicates, using the event's row and column.
                CheckDuplicate(e.Row, e.Col, _Grid.DataTable.DefaultView)
            End If
        End If
    End Sub

End Class
