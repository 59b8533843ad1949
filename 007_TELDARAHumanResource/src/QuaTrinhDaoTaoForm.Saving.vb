' Saves the training-record grid back to the database and lets the user delete rows or open a
' report design. The save handler commits pending grid edits into moTraCuuTable and fills in any
' missing training id. It then writes the table through UpdateTable and reloads after a successful
' write. The key handler removes grid rows, asking for confirmation only when the row has a
' nonzero key.
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Imaging


Partial Public Class QuaTrinhDaoTaoForm
    Inherits FormBase16
    ''' <summary>
    ''' Table whose pending changes the save handler checks with GetChanges and writes back; grid
    ''' edits must be committed into it first.
    ''' </summary>
    Private moTraCuuTable As DataTable

    Private Sub btnLuu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' Without these two calls, a cell still being edited would not count as a change and
            ' would be missed by GetChanges.
            c1gChiTiet.FinishEditing(False)
            Me.BindingContext(moTraCuuTable).EndCurrentEdit()
            If moTraCuuTable.GetChanges() Is Nothing Then
                MessageBoxShow("NoChangeMessage", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                SetButtonState(Me.FormMode)
            Else
                If Not IsFromConfirm() Then Exit Sub
                For index As Integer = 0 To moTraCuuTable.Rows.Count - 1
                    ' Deleted rows are skipped because reading a field of a deleted DataRow
                    ' throws.
                    If moTraCuuTable.Rows(index).RowState <> DataRowState.Deleted Then
                        ' Only rows with an empty training id get m_ID_DT, so existing ids are
                        ' kept.
                        If String.IsNullOrEmpty(moTraCuuTable.Rows(index)("TrainingIdColumn").ToString()) Then
                            moTraCuuTable.Rows(index)("TrainingIdColumn") = m_ID_DT
                        End If
                    End If
                Next

                ' A positive return means rows were written, so the grid is reloaded; zero is
                ' reported as no change.
                If UpdateTable("TrainingTable", moTraCuuTable, Nothing) > 0 Then
                    MessageBoxShow("SavedMessage", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                    LoadData()
                Else
                    MessageBoxShow("NoChangeMessage", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                End If
                ' The edit mode is reset whether or not anything was written.
                Me.EditMode = 0
                SetButtonState(Me.FormMode)
            End If
        Catch ex As Exception
            MessageBoxShow("ErrorMessage: " & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            LogException(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub
    '============
    Private Sub QuaTrinhDaoTaoGrid_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles c1gChiTiet.KeyDown
        Try
            If Not mControlGotFocus(c1gChiTiet) Then Exit Sub
            If Not c1gChiTiet.AllowDelete Then Exit Sub
            If e.Control Then Exit Sub
            If e.Alt Then Exit Sub
            If e.KeyCode = Keys.F8 Or e.KeyCode = Keys.Delete Then
                ' A nonempty, nonzero key triggers a Yes/No prompt naming the row and employee,
                ' with the second button as default; a zero or empty key skips the prompt.
                If Not String.IsNullOrEmpty(c1gChiTiet(c1gChiTiet.Row, "KeyColumn").ToString()) AndAlso c1gChiTiet(c1gChiTiet.Row, "KeyColumn") <> 0 Then
                    If MessageBoxShow(CStr("ConfirmText1" & c1gChiTiet(c1gChiTiet.Row, "NameColumn") & "ConfirmText2" & c1gChiTiet(c1gChiTiet.Row, "DetailColumn") & "ConfirmText3" & lblNhanVien.Text & "ConfirmText4" & "ConfirmText5" & Me.CurrentEmployee.Data("EmployeeKey") & "ConfirmText6"), Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Question, System.Drawing.ContentAlignment.MiddleLeft, "", eDefaultButton.Second) = Windows.Forms.DialogResult.Yes Then
                        c1gChiTiet.RemoveItem(c1gChiTiet.Row)
                        c1gChiTiet.Select(c1gChiTiet.Row, c1gChiTiet.Cols("NameColumn").Index)
                    End If
                Else
                    ' The row is cleared before removal, and afterwards the selection moves to the
                    ' name cell of whichever row now holds the cursor.
                    c1gChiTiet.Rows(c1gChiTiet.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.All)
                    c1gChiTiet.RemoveItem(c1gChiTiet.Row)
                    c1gChiTiet.Select(c1gChiTiet.Row, c1gChiTiet.Cols("NameColumn").Index)
                End If
            End If
        Catch ex As Exception
            LogException(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub
    '============
    Private Sub QuaTrinhDaoTaoGrid_ValidateEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs)
    End Sub




    Private Sub btnInMau_Click(sender As Object, e As EventArgs)
        ' Passes the form's full type name and m_ID_DT, with both remaining arguments zero.
        _UTILS.ExportUtils.OpenReportDesign(GetType(QuaTrinhDaoTaoForm).FullName, m_ID_DT, 0, 0)
    End Sub



End Class
